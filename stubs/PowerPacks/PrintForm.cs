/*
 * Stands for Microsoft.VisualBasic.PowerPacks.Printing.PrintForm, an outside component that is
 * not to be had here. Only what the program's form designers set: the constructor that adds it to
 * the form's components, and the DocumentName, Form, PrintAction, PrinterSettings and
 * PrintFileName properties. The program never asks it to print.
 */
using System.ComponentModel;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks.Printing
{
    public class PrintForm : Component
    {
        public PrintForm(IContainer container)
        {
            container.Add(this);
        }

        public string DocumentName { get; set; }

        public Form Form { get; set; }

        public PrintAction PrintAction { get; set; }

        public PrinterSettings PrinterSettings { get; set; }

        public string PrintFileName { get; set; }
    }
}
