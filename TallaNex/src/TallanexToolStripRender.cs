/*
 * Gives Windows Forms tool strips a flat look: the renderer draws no border and no rounded edges,
 * and its colour table fills checked buttons with one solid colour.
 */
namespace TallaNex
{
    public class NiceTSRender : System.Windows.Forms.ToolStripProfessionalRenderer
    {
        public NiceTSRender() : base(new CheckedColorTable())
        {
            RoundedEdges = false;
        }

        /// <summary>
        /// Leaving the body empty and not calling the base method is what stops the border from
        /// being drawn.
        /// </summary>
        protected override void OnRenderToolStripBorder(System.Windows.Forms.ToolStripRenderEventArgs e)
        {
        }
    }

    public class CheckedColorTable : System.Windows.Forms.ProfessionalColorTable
    {
        /// <summary>
        /// All three checked-button gradient stops return this one colour, so the gradient renders
        /// as a flat fill.
        /// </summary>
        private readonly System.Drawing.Color buttonCheckedColor = System.Drawing.Color.FromArgb(193, 210, 238);

        public override System.Drawing.Color ButtonCheckedGradientBegin
        {
            get { return this.buttonCheckedColor; }
        }

        public override System.Drawing.Color ButtonCheckedGradientMiddle
        {
            get { return this.buttonCheckedColor; }
        }

        public override System.Drawing.Color ButtonCheckedGradientEnd
        {
            get { return this.buttonCheckedColor; }
        }
    }
}
