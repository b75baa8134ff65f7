/*
 * Confirmation dialog whose delete button is enabled only while the typed text matches the schema
 * name given to the constructor.
 */
using System.Windows.Forms;

#nullable enable

namespace TallaNex.UI.Config
{

    public partial class DeleteConfirmUF : Form
    {
        private string _SchemaName;

        public DeleteConfirmUF(string schemaName)
        {
            InitializeComponent();

            _SchemaName = schemaName;
        }

        private void SchemaTB_TextChanged(object sender, System.EventArgs e)
        {
            // Exact, case-sensitive comparison, re-evaluated on every keystroke.
            DeleteBtn.Enabled = object.Equals(_SchemaName, SchemaTB.Text);
        }
    }
}
