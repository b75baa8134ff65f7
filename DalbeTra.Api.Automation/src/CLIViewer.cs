/*
 * A DalbeTraViewer subclass whose only added behavior is reporting its Name as "CLI".
 */
using DalbeTra.Api.Gui;
using System.Windows.Forms;

namespace DalbeTra.Api.Automation
{
    public class CLIViewer : DalbeTraViewer
    {
        public override string Name => "CLI";

        // Constructor
        public CLIViewer()
        {
        }
    }
}
