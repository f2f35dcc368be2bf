/*
 * A person list, read from B_Info_RY and filtered by name, that also lets the user add and delete
 * entries. The data is loaded once the form is first shown and again after each refresh, new or
 * delete action. InitButton wires the toolbar buttons to handlers that each end by calling
 * DataLoad, so the grid always shows the table's state after the action. The delete handler relies
 * on the hidden ID column that DataLoad keeps in the grid.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using CommonAll.MyForm;
using CommonAll.CommonFun;
using xx;

namespace Bank
{
    public class Frm_RY_List : FrmV1_List
    {
        private CommonAll.MyControl.CtData_Txt txtRY;
        private System.ComponentModel.IContainer components = null;

        public Frm_RY_List()
        {
            // The base settings are applied after InitializeComponent so the designer layout
            // exists first; the grid Tag doubles as the key StyleLoad uses to find saved column
            // styles.
            InitializeComponent();
            base.UAutoDataLoad = true;
            this.UIsPage = false;
            this.grdList.Tag = "Bank.Frm_RY_List";
            grdList.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None;
            grdList.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect;

            // Loading waits for Shown, so the form and the filter box exist before the query runs.
            this.Shown += new EventHandler(Frm_RY_List_Shown);
        }

        private void Frm_RY_List_Shown(object sender, EventArgs e)
        {
            DataLoad();
        }

        protected override void InitButton()
        {
            ButtonItem btn = null;

            // 刷新
            btn = CommonAll.CommonFun.BizToolBar.AddButton(
                this.barMain, MyRes.刷新, "刷新");
            btn.Click += new EventHandler(btnRef_Click);

            // 输出excel
            btn = CommonAll.CommonFun.BizToolBar.AddButton(
                this.barMain, CommonAll.CommonFun.ToolBarButtons.输出excel, this.grdList);

            // 列表设置
            btn = CommonAll.CommonFun.BizToolBar.AddButton(
                barMain, CommonAll.CommonFun.ToolBarButtons.列表设置, this.grdList);

            // 打印预览
            btn = CommonAll.CommonFun.BizToolBar.AddButton(
                barMain, CommonAll.CommonFun.ToolBarButtons.打印预览, this.grdList);

            // 打印
            btn = CommonAll.CommonFun.BizToolBar.AddButton(
                barMain, CommonAll.CommonFun.ToolBarButtons.打印, this.grdList);

            // 新建
            btn = CommonAll.CommonFun.BizToolBar.AddButton(
                barMain, MyRes.s新建, "新建");
            btn.Click += new EventHandler(btnNew_Click);



            // 删除
            btn = CommonAll.CommonFun.BizToolBar.AddButton(
                this.barMain, MyRes.s删除, "删除");
            btn.Click += new EventHandler(btnDel_Click);

            // 退出
            btn = CommonAll.CommonFun.BizToolBar.AddButton(
                this.barMain, MyRes.退出, "退出");
            btn.Click += new EventHandler(btnExit_Click);

            this.barMain.Refresh();
            this.barMain.EndInit();
        }

        protected override void DataLoad()
        {
            try
            {
                // When the filter is empty the first test is true and every row is returned. For
                // example, the filter Li gives WHERE 'Li' = '' OR c_Name LIKE '%Li%', which
                // matches names containing Li.
                string sql = @"
SELECT 
ID
,c_Name
,c_Code
FROM B_Info_RY
WHERE '{0}' = '' OR c_Name LIKE '%{0}%'
";
                sql = string.Format
                    (
                    sql
                    , this.txtRY.CtValue.ToString().Replace("'", "''")
                    );

                this.DataSource
                    = xx.SqlData.SqlHelper.getds(sql).Tables[0];

                this.grdList.DataSource = this.DataSource.DefaultView;

                // Only c_Name and c_Code stay visible, with display headers; ID is hidden but kept
                // because the delete handler reads it from the selected row.
                foreach (DataGridViewColumn c in this.grdList.Columns)
                {
                    c.ReadOnly = true;

                    switch (c.Name)
                    {
                        case "c_Name":
                            {
                                c.HeaderText = "人员";
                                break;
                            }
                        case "c_Code":
                            {
                                c.HeaderText = "账号";
                                break;
                            }

                        default:
                            {
                                c.Visible = false;
                                break;
                            }
                    }
                }

                FunCommon.HJ_C(this.grdList, DataSource);
                FunCommon.RefreshColumns(this.grdList);
                CommonAll.GridTools.BizCommon.StyleLoad(grdList, grdList.Tag.ToString());
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }


        // 刷新按钮
        private void btnRef_Click(object sender, EventArgs e)
        {
            DataLoad();
        }



        // 新建按钮
        private void btnNew_Click(object sender, EventArgs e)
        {
            Frm_Set frm_Set = new Frm_Set();
            // ShowDialog blocks until Frm_Set closes, and the list is reloaded whatever the
            // dialog's result.
            frm_Set.ShowDialog();
            DataLoad();
        }


        // 删除按钮
        private void btnDel_Click(object sender, EventArgs e)
        {
            // The prompt comes before the selection check, so with no row selected, OK simply
            // returns.
            DialogResult dr =  MessageBoxEx.Show("是否确认删除?", "提示", MessageBoxButtons.OKCancel);
            if (dr == DialogResult.Cancel) return;

            DataRow dr_1 = CommonAll.GridTools.BizCommon.GridSelectRow(grdList);
            if (dr_1 == null) return;

            string sql = "DELETE FROM B_Info_RY WHERE ID = {0}";
            // ID is converted to a 64-bit integer, so only a number is put into the statement.
            sql = string.Format(sql, Convert.ToInt64(dr_1["ID"]));
            xx.SqlData.SqlHelper.getno(sql);
            
            // The reload comes before the confirmation message, so the row is already gone from
            // the grid when the message appears.
            DataLoad();

            MessageBox.Show("操作完成!");
        }

        // 退出按钮
        private void btnExit_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region // 窗口设计器生成的代码

        private void InitializeComponent()
        {
            this.txtRY = new CommonAll.MyControl.CtData_Txt();
            base.panBt.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nPageNum)).BeginInit();
            base.panTop.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numPageCount)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.barMain)).BeginInit();
            base.SuspendLayout();
            // 
            // panBt
            // 
            base.panBt.Location = new System.Drawing.Point(0, 414);
            base.panBt.Size = new System.Drawing.Size(1277, 29);
            base.panBt.Style.Alignment = System.Drawing.StringAlignment.Center;
            base.panBt.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            base.panBt.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            base.panBt.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            base.panBt.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            base.panBt.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            base.panBt.Style.GradientAngle = 90;
            // 
            // panTop
            // 
            base.panTop.Controls.Add(this.txtRY);
            base.panTop.Location = new System.Drawing.Point(0, 29);
            base.panTop.Size = new System.Drawing.Size(1277, 40);
            base.panTop.Style.Alignment = System.Drawing.StringAlignment.Center;
            base.panTop.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            base.panTop.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            base.panTop.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            base.panTop.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            base.panTop.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            base.panTop.Style.GradientAngle = 90;
            // 
            // barMain
            // 
            this.barMain.Size = new System.Drawing.Size(1277, 29);
            // 
            // txtRY
            // 
            this.txtRY.CtColumnCode = "c_Code";
            this.txtRY.CtColumnName = "c_Name";
            this.txtRY.CtEnable = true;
            this.txtRY.CtOrderIndex = 1;
            this.txtRY.CtReadOnly = false;
            this.txtRY.CtText = "";
            this.txtRY.CtTextColor = System.Drawing.SystemColors.WindowText;
            this.txtRY.CtTitle = "人    员";
            this.txtRY.CtValue = "";
            this.txtRY.CtValueType = CommonAll.CommonFun.DataValueType.String;
            this.txtRY.Location = new System.Drawing.Point(12, 6);
            this.txtRY.Name = "txtRY";
            this.txtRY.Size = new System.Drawing.Size(190, 30);
            this.txtRY.TabIndex = 34;
            this.txtRY.UStyle = false;
            this.txtRY.UStyle_1_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtRY.UStyle_1_Width = 53;
            this.txtRY.UStyle_2_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtRY.UStyleStatus = CommonAll.MyControl.CtDataStatus.Normal;
            this.txtRY.UStyleVersion = CommonAll.CommonFun.StyleVersion.V3;
            this.txtRY.UTableColumn = "c_Code";
            this.txtRY.UTableName = "";
            this.txtRY.UWhereFormat = " AND c_Code LIKE '%{0}%'";
            // 
            // Frm_RY_List
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1277, 443);
            this.DoubleBuffered = true;
            this.Name = "Frm_RY_List";
            this.Text = "人员列表";
            base.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            base.panBt.ResumeLayout(false);
            base.panBt.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nPageNum)).EndInit();
            base.panTop.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.numPageCount)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.barMain)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
