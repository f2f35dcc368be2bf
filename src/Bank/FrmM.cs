/*
 * Launcher window whose two buttons each open a form modally: the person list or the payment form.
 */
using System;
using System.Windows.Forms;

namespace Bank
{
    public partial class FrmM :DevComponents.DotNetBar.Office2007Form
    {

        public FrmM()
        {
            InitializeComponent();
            btnSZ.Click += new EventHandler(btnSZ_Click);
            btnFK.Click += new EventHandler(btnFK_Click);
        }

        void btnFK_Click(object sender, EventArgs e)
        {
            // ShowDialog does not dispose the form when it closes, so it is disposed here after
            // the dialog returns.
            Form temp = new FrmPZ();
            temp.ShowDialog();
            temp.Dispose();
        }

        void btnSZ_Click(object sender, EventArgs e)
        {
            Frm_RY_List temp = new Frm_RY_List();
            temp.ShowDialog();
            temp.Dispose();
        }
    }
}
