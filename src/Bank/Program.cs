/*
 * The entry point turns on visual styles and runs FrmM as the main form until it closes.
 */
using System;
using System.Windows.Forms;

namespace Bank
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.Run(new FrmM());
        }
    }
}
