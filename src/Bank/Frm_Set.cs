/*
 * A modal dialog that adds one person, a name with an account, to B_Info_RY, the table
 * BizPrint_Excel searches for payees. It closes with OK only after a row is written.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Forms;
using DevComponents.DotNetBar;

namespace Bank
{
    /// <summary>New person: name and account, inserted into B_Info_RY. An empty name saves nothing.</summary>
    public class Frm_Set : Office2007Form
    {
        internal CommonAll.MyControl.CtData_Txt txtName = new CommonAll.MyControl.CtData_Txt { CtTitle = "人员", Left = 12, Top = 12, Width = 260, Height = 26 };
        /// <summary>
        /// The account may be left empty; only the name is checked.
        /// </summary>
        internal CommonAll.MyControl.CtData_Txt txtCode = new CommonAll.MyControl.CtData_Txt { CtTitle = "账号", Left = 12, Top = 44, Width = 260, Height = 26 };
        internal ButtonX btnSave = new ButtonX { Text = "保存", Left = 116, Top = 82, Width = 75 };
        internal ButtonX btnExit = new ButtonX { Text = "退出", Left = 197, Top = 82, Width = 75 };

        public Frm_Set()
        {
            Text = "人员";
            ClientSize = new System.Drawing.Size(284, 118);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            Controls.AddRange(new Control[] { txtName, txtCode, btnSave, btnExit });
            btnSave.Click += btnSave_Click;
            btnExit.Click += (s, e) => Close();
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            // Both values are trimmed, so a name of only spaces counts as empty and is refused
            // with the dialog left open.
            string name = txtName.CtValue.ToString().Trim();
            if (name == "")
            {
                MessageBoxEx.Show("人员不能为空!");
                return;
            }
            using (var conn = new SqlConnection(xx.SqlData.SqlHelper.ConnectionString))
            using (var cmd = new SqlCommand("INSERT INTO B_Info_RY (c_Name, c_Code) VALUES (@c_Name, @c_Code)", conn))
            {
                // The values travel as parameters, so quotes in a name are stored exactly as
                // typed.
                cmd.Parameters.AddWithValue("@c_Name", name);
                cmd.Parameters.AddWithValue("@c_Code", txtCode.CtValue.ToString().Trim());
                conn.Open();
                cmd.ExecuteNonQuery();
            }
            // An OK result is what tells the caller of ShowDialog that a row was added; 退出 closes
            // without it.
            DialogResult = DialogResult.OK;
            Close();
        }
    }
}
