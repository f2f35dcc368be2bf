/*
 * Shows audited general-ledger voucher lines in a grid, filtered by date range, voucher number
 * range, creator and account, and writes the selected vouchers to Excel files. The constructor
 * sets the filter defaults and wires the input-finished events, so that leaving the second number
 * box or the account box calls DataLoad. DataLoad builds the query from the filter controls,
 * rebinds the grid to the result table and sets the column headers and visibility. The export
 * button reads the rows ticked in the grid's check column and passes each distinct DocNo, together
 * with the direction, account and summary dropdown values, to BizPrint_Excel.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using CommonAll;
using CommonAll.GridTools;

namespace Bank
{
    public class FrmPZ : CommonAll.MyForm.FrmV1_List
    {
        private ctDateN ctDate;
        private CommonAll.MyControl.CtData_Txt txtPZH1;
        private CommonAll.MyControl.CtData_Txt txtKM;
        private CommonAll.MyControl.CtData_Txt txtZDR;
        /// <summary>
        /// Read-only dropdown limited to the two items set in InitializeComponent; its value goes
        /// only to the Excel export, not to the query.
        /// </summary>
        private CommonAll.MyControl.CtData_Drp ctQS;
        private CommonAll.MyControl.CtData_Drp ctZY;
        private CommonAll.MyControl.CtData_Txt txtDF;
        /// <summary>
        /// Export folder; when empty at export time it is filled from a folder dialog and then kept
        /// for later exports.
        /// </summary>
        private CommonAll.MyControl.CtData_Txt txtDCDZ;
        private System.ComponentModel.IContainer components = null;
        /// <summary>
        /// Upper bound of the voucher number range; txtPZH1 holds the lower bound.
        /// </summary>
        private CommonAll.MyControl.CtData_Txt txtPZH2;

        public FrmPZ()
        {
            InitializeComponent();

            this.UIsPage = false;
            this.UAutoDataLoad = true;
            this.grdList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.None;
            this.grdList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.RowHeaderSelect;

            #region [初始化]
            // These run after InitializeComponent, so they replace the designer's disabled 1753 to
            // 9998 range. End date example: on 14 March, the first of next month is 1 April, minus
            // one day gives 31 March.
            ctDate.IsEnable = true;
            ctDate.m_dtBegin = new DateTime(DateTime.Now.Year, DateTime.Now.Month, 1);
            ctDate.m_dtEnd = new DateTime(DateTime.Now.AddMonths(1).Year, DateTime.Now.AddMonths(1).Month, 1).AddDays(-1);
            grdList.Tag = "FrmPZ_Print";
            ctQS.CtValue = "贷";
            txtKM.CtValue = "1002201040720380";
            txtDF.CtValue = "1002201040720380";
            ctZY.CtValue = "费用报销";
            this.grdList.AllowUserToResizeRows = false;
            // Finishing the first number only moves focus to the second box; the reload happens
            // when the second number or the account is finished.
            txtPZH1.u_InputFinsh += txtPZH1_u_InputFinsh;
            txtPZH2.u_InputFinsh += txtPZH2_u_InputFinsh;
            txtKM.u_InputFinsh += txtKM_u_InputFinsh;
            #endregion
        }

        private void txtKM_u_InputFinsh(CommonAll.MyControl.CtData obj)
        {
            DataLoad();
        }

        private void txtPZH2_u_InputFinsh(CommonAll.MyControl.CtData obj)
        {
            DataLoad();
        }

        private void txtPZH1_u_InputFinsh(CommonAll.MyControl.CtData obj)
        {
            txtPZH2.CtFocus();
        }

        protected override void InitButton()
        {
            #region  [初始化按扭]
            DevComponents.DotNetBar.ButtonItem item2 = CommonAll.CommonFun.BizToolBar.AddButton(this.barMain, MyRes.刷新, "刷新");
            item2.Click += new System.EventHandler(this.btnRef_Click);
            // The list tool buttons receive grdList so they act on this grid directly; only
            // refresh, export and exit need handlers here.
            item2 = CommonAll.CommonFun.BizToolBar.AddButton(this.barMain, CommonAll.CommonFun.ToolBarButtons.SelectAll_List, this.grdList);
            item2 = CommonAll.CommonFun.BizToolBar.AddButton(this.barMain, CommonAll.CommonFun.ToolBarButtons.ExcelDrp_List, this.grdList);
            item2 = CommonAll.CommonFun.BizToolBar.AddButton(this.barMain, CommonAll.CommonFun.ToolBarButtons.Filter_List, this.grdList);
            item2 = CommonAll.CommonFun.BizToolBar.AddButton(this.barMain, CommonAll.CommonFun.ToolBarButtons.Print_List, this.grdList);
            item2 = CommonAll.CommonFun.BizToolBar.AddButton(this.barMain, CommonAll.CommonFun.ToolBarButtons.PageChange_List, this.grdList);
            item2 = CommonAll.CommonFun.BizToolBar.AddButton(this.barMain, CommonAll.CommonFun.ToolBarButtons.PageSize_List, this.grdList);
            item2 = CommonAll.CommonFun.BizToolBar.AddButton(this.barMain, CommonAll.CommonFun.ToolBarButtons.PageSet_List, this.grdList);

            item2 = CommonAll.CommonFun.BizToolBar.AddButton(this.barMain, MyRes.s导出, "生成Excel");
            item2.Click += new System.EventHandler(this.btnDC_Click);

            item2 = CommonAll.CommonFun.BizToolBar.AddButton(this.barMain, MyRes.退出, "退出");
            item2.Click += new System.EventHandler(this.btnExit_Click);

            this.barMain.Refresh();
            this.barMain.EndInit();
            #endregion
        }

        private void btnDC_Click(object sender, EventArgs e)
        {
            // Asks for a folder only when none is set. Cancelling stops the export before any rows
            // are read.
            if(txtDCDZ.CtValue.ToString() == "")
            {
                System.Windows.Forms.FolderBrowserDialog fbd = new FolderBrowserDialog();
                System.Windows.Forms.DialogResult result = fbd.ShowDialog();
                if(result == DialogResult.Cancel)
                {
                    return;
                }
                txtDCDZ.CtValue = fbd.SelectedPath;
            }

            List<string> lstNO = new List<string>();
            List<DataRow> lstSelectRow = CommonAll.GridTools.BizCommon.GetSelectRowList(grdList);
            // With no ticked rows the method returns silently, but a folder picked above stays in
            // txtDCDZ.
            if(lstSelectRow == null || lstSelectRow.Count == 0)
            {
                return;
            }

            // One voucher spans several entry rows, so DocNo values are de-duplicated and each
            // voucher is exported once, in the order first seen.
            foreach(var r in lstSelectRow)
            {
                if(!lstNO.Contains(r["DocNo"].ToString()))
                {
                    lstNO.Add(r["DocNo"].ToString());
                }
            }

            string msg = "";
            foreach(var m in lstNO)
            {
                var biz = new BizPrint_Excel();
                string err = biz.Create_Excel(txtDCDZ.CtValue.ToString(), m, ctQS.CtValue.ToString(), txtDF.CtValue.ToString(), ctZY.CtValue.ToString());
                // Create_Excel reports failure as a non-empty string. Errors are gathered so that
                // one failed voucher does not stop the rest, and they are shown together at the
                // end.
                if(err != "")
                {
                    msg = msg + "\r\n" + err;
                }
            }

            if(msg == "")
            {
                DevComponents.DotNetBar.MessageBoxEx.Show("操作完成!");
            }
            else
            {
                DevComponents.DotNetBar.MessageBoxEx.Show(msg);
            }
        }
        
        protected override void DataLoad()
        {
            // DATEDIFF by day compares calendar days, so every time on the end date is included.
            // Number filter, using the last four DocNo characters as an integer: 0 and 0 keeps
            // all; 5 and 0 keeps only number 5; 5 and 12 keeps 5 to 12 inclusive. A zero lower
            // bound with a non-zero upper bound matches none of the three branches and returns no
            // rows.
            string sql = @"
SELECT A.CreateDate
,A.DocNo
,B.SerialNo
--,CAST(RIGHT(A.DocNo,4) AS INT)
,A.CreatedBy
,B.Account
,C.AccountDisplayName
,B.AccountedDr
,B.AccountedCr
,C.Abstracts
FROM [10.100.21.180].U9ZS.dbo.GL_Voucher AS A WITH(NOLOCK) 
INNER JOIN [10.100.21.180].U9ZS.dbo.GL_Entry  AS B WITH(NOLOCK) ON A.ID = B.Voucher
INNER JOIN [10.100.21.180].U9ZS.dbo.GL_Entry_Trl AS C WITH(NOLOCK) ON B.ID=C.ID
WHERE A.AuditDate IS NOT NULL
AND DATEDIFF(day,'{0}',A.CreateDate) >= 0
AND DATEDIFF(day,A.CreateDate,'{1}') >= 0
AND (
                ({2} = 0 AND {3} =0)
                OR ({2} <> 0 AND {3} = 0 AND CAST(RIGHT(A.DocNo,4) AS INT) = {2})
                OR ({2} <> 0 AND {3} <> 0 AND CAST(RIGHT(A.DocNo,4) AS INT)>={2} AND CAST(RIGHT(A.DocNo,4) AS INT)<={3})
)
            AND CAST(A.CreatedBy AS VARCHAR(50)) LIKE '%{4}%' 
            AND (B.Account LIKE '%{5}%' OR C.AccountDisplayName LIKE '%{5}%')
ORDER BY A.DocNo,B.SerialNo
";
            // Single quotes in the creator and account text are doubled so the value stays inside
            // its LIKE string literal. An empty value gives '%%', which matches every non-null
            // value.
            sql = string.Format(sql, ctDate.m_dtBegin, ctDate.m_dtEnd,xx.O.ObjectConvert.ToInt(txtPZH1.CtValue), xx.O.ObjectConvert.ToInt(txtPZH2.CtValue), Convert.ToString(txtZDR.CtValue).Replace("'", "''"),Convert.ToString(txtKM.CtValue).Replace("'", "''"));

            this.DataSource = xx.SqlData.SqlHelper.getds(sql).Tables[0];

            // Clearing the binding before rebinding drops the old columns, so the check column and
            // the headers below are rebuilt from the new table each time.
            this.grdList.DataSource = null;
            this.grdList.Rows.Clear();
            this.grdList.DataSource = this.DataSource.DefaultView;
            // Adds the IsSelect check column that GetSelectRowList reads during export.
            CommonAll.GridTools.BizCommon.AddColumnChk_IsSelect(this.grdList);

            #region [初始化列]
            foreach(DataGridViewColumn c in this.grdList.Columns)
            {
                // Every column is read-only except IsSelect, so a user can only tick rows. Any
                // column not named in the switch is hidden.
                c.ReadOnly = true;
                switch(c.Name)
				{
                    case "IsSelect":
                        {
                            c.HeaderText = "选择";
                            c.ReadOnly = false;
                            break;
                        }
                    case "CreateDate":
                        {
                            c.HeaderText = "凭证日期";
                            c.DefaultCellStyle.Format = "yyyy-MM-dd";
                            break;
                        }
                    case "DocNo":
                        {
                            c.HeaderText = "凭证号";
                            break;
                        }
                    case "SerialNo":
                        {
                            c.HeaderText = "行号";
                            break;
                        }
                    case "CreatedBy":
                        {
                            c.HeaderText = "制单人";
                            break;
                        }
                    case "Account":
                        {
                            c.HeaderText = "科目编号";
                            break;
                        }
                    case "AccountDisplayName":
                        {
                            c.HeaderText = "科目";
                            break;
                        }
                    case "AccountedDr":
                        {
                            c.HeaderText = "借方";
                            // The N2 tag is left on the debit and credit columns for
                            // RefreshColumns and StyleLoad to read.
                            c.Tag = "N2";
                            break;
                        }
                    case "AccountedCr":
                        {
                            c.HeaderText = "贷方";
                            c.Tag = "N2";
                            break;
                        }
                    case "Abstracts":
                        {
                            c.HeaderText = "摘要";
                            break;
                        }
                    default:
                        {
                            c.Visible = false;
                            break;
                        }
                }
            }
            FunCommon.RefreshColumns(grdList);

            // The grid Tag set in the constructor is the key under which the saved grid style is
            // loaded.
            CommonAll.GridTools.BizCommon.StyleLoad(this.grdList,this.grdList.Tag.ToString());
            #endregion
        }

        private void btnRef_Click(object sender, System.EventArgs e)
        {
            DataLoad();
        }
        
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

        /// <summary>
        /// Designer layout for the filter panel and its controls; the date range, dropdown defaults
        /// and account defaults set here are replaced by the constructor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmPZ));
            this.txtPZH1 = new CommonAll.MyControl.CtData_Txt();
            this.txtZDR = new CommonAll.MyControl.CtData_Txt();
            this.txtKM = new CommonAll.MyControl.CtData_Txt();
            this.ctQS = new CommonAll.MyControl.CtData_Drp();
            this.ctZY = new CommonAll.MyControl.CtData_Drp();
            this.txtDF = new CommonAll.MyControl.CtData_Txt();
            this.txtDCDZ = new CommonAll.MyControl.CtData_Txt();
            this.txtPZH2 = new CommonAll.MyControl.CtData_Txt();
            this.ctDate = new ctDateN();
            this.panBt.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nPageNum)).BeginInit();
            this.panTop.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numPageCount)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.barMain)).BeginInit();
            this.SuspendLayout();
            // 
            // panBt
            // 
            this.panBt.Size = new System.Drawing.Size(1364, 29);
            this.panBt.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.panBt.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.panBt.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.panBt.Style.Border = DevComponents.DotNetBar.eBorderType.Etched;
            this.panBt.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.panBt.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.panBt.Style.GradientAngle = 90;
            this.panBt.TabIndex = 0;
            // 
            // nPageNum
            // 
            this.nPageNum.TabIndex = 0;
            // 
            // panTop
            // 
            this.panTop.Controls.Add(this.txtPZH2);
            this.panTop.Controls.Add(this.txtDCDZ);
            this.panTop.Controls.Add(this.txtDF);
            this.panTop.Controls.Add(this.ctZY);
            this.panTop.Controls.Add(this.ctQS);
            this.panTop.Controls.Add(this.txtKM);
            this.panTop.Controls.Add(this.txtZDR);
            this.panTop.Controls.Add(this.txtPZH1);
            this.panTop.Controls.Add(this.ctDate);
            this.panTop.Location = new System.Drawing.Point(0, 29);
            this.panTop.Size = new System.Drawing.Size(1364, 77);
            this.panTop.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.panTop.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.panTop.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.panTop.Style.Border = DevComponents.DotNetBar.eBorderType.Etched;
            this.panTop.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.panTop.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.panTop.Style.GradientAngle = 90;
            this.panTop.TabIndex = 0;
            // 
            // numPageCount
            // 
            this.numPageCount.TabIndex = 0;
            // 
            // barMain
            // 
            this.barMain.Size = new System.Drawing.Size(1364, 29);
            // 
            // txtPZH1
            // 
            this.txtPZH1.CtColumnCode = "c_Code";
            this.txtPZH1.CtColumnName = "c_Name";
            this.txtPZH1.CtEnable = true;
            this.txtPZH1.CtOrderIndex = 1;
            this.txtPZH1.CtReadOnly = false;
            this.txtPZH1.CtText = "";
            this.txtPZH1.CtTextColor = System.Drawing.SystemColors.WindowText;
            this.txtPZH1.CtTitle = "凭 证 号";
            this.txtPZH1.CtValue = "";
            this.txtPZH1.CtValueType = CommonAll.CommonFun.DataValueType.sTring;
            this.txtPZH1.Location = new System.Drawing.Point(329, 6);
            this.txtPZH1.Name = "txtPZH1";
            this.txtPZH1.Size = new System.Drawing.Size(113, 30);
            this.txtPZH1.TabIndex = 0;
            this.txtPZH1.UStyle = false;
            this.txtPZH1.UStyle_1_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtPZH1.UStyle_1_Width = 53;
            this.txtPZH1.UStyle_2_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtPZH1.UStyleStatus = CommonAll.MyControl.CtDataStatus.如果值为空则全部显示;
            this.txtPZH1.UStyleVersion = CommonAll.CommonFun.StyleVersion.Single;
            this.txtPZH1.UTableColumn = "c_Code";
            this.txtPZH1.UTableName = "";
            this.txtPZH1.UWhereFormat = " AND c_Code LIKE \'%{0}%\'";
            // 
            // txtZDR
            // 
            this.txtZDR.CtColumnCode = "c_Code";
            this.txtZDR.CtColumnName = "c_Name";
            this.txtZDR.CtEnable = true;
            this.txtZDR.CtOrderIndex = 1;
            this.txtZDR.CtReadOnly = false;
            this.txtZDR.CtText = "";
            this.txtZDR.CtTextColor = System.Drawing.SystemColors.WindowText;
            this.txtZDR.CtTitle = "制 单 人";
            this.txtZDR.CtValue = "";
            this.txtZDR.CtValueType = CommonAll.CommonFun.DataValueType.sTring;
            this.txtZDR.Location = new System.Drawing.Point(724, 6);
            this.txtZDR.Name = "txtZDR";
            this.txtZDR.Size = new System.Drawing.Size(190, 30);
            this.txtZDR.TabIndex = 2;
            this.txtZDR.UStyle = false;
            this.txtZDR.UStyle_1_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtZDR.UStyle_1_Width = 53;
            this.txtZDR.UStyle_2_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtZDR.UStyleStatus = CommonAll.MyControl.CtDataStatus.如果值为空则全部显示;
            this.txtZDR.UStyleVersion = CommonAll.CommonFun.StyleVersion.Single;
            this.txtZDR.UTableColumn = "c_Code";
            this.txtZDR.UTableName = "";
            this.txtZDR.UWhereFormat = " AND c_Code LIKE \'%{0}%\'";
            // 
            // txtKM
            // 
            this.txtKM.CtColumnCode = "c_Code";
            this.txtKM.CtColumnName = "c_Name";
            this.txtKM.CtEnable = true;
            this.txtKM.CtOrderIndex = 1;
            this.txtKM.CtReadOnly = false;
            this.txtKM.CtText = "";
            this.txtKM.CtTextColor = System.Drawing.SystemColors.WindowText;
            this.txtKM.CtTitle = "科    目";
            this.txtKM.CtValue = "";
            this.txtKM.CtValueType = CommonAll.CommonFun.DataValueType.sTring;
            this.txtKM.Location = new System.Drawing.Point(525, 6);
            this.txtKM.Name = "txtKM";
            this.txtKM.Size = new System.Drawing.Size(190, 30);
            this.txtKM.TabIndex = 3;
            this.txtKM.UStyle = false;
            this.txtKM.UStyle_1_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtKM.UStyle_1_Width = 53;
            this.txtKM.UStyle_2_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtKM.UStyleStatus = CommonAll.MyControl.CtDataStatus.如果值为空则全部显示;
            this.txtKM.UStyleVersion = CommonAll.CommonFun.StyleVersion.Single;
            this.txtKM.UTableColumn = "c_Code";
            this.txtKM.UTableName = "";
            this.txtKM.UWhereFormat = " AND c_Code LIKE \'%{0}%\'";
            // 
            // ctQS
            // 
            this.ctQS.CtColumnCode = "c_Code";
            this.ctQS.CtColumnName = "c_Name";
            this.ctQS.CtEnable = true;
            this.ctQS.CtOrderIndex = 1;
            this.ctQS.CtReadOnly = true;
            this.ctQS.CtText = "";
            this.ctQS.CtTitle = "取数方向";
            this.ctQS.CtValue = "";
            this.ctQS.CtValueType = CommonAll.CommonFun.DataValueType.sTring;
            this.ctQS.Location = new System.Drawing.Point(329, 42);
            this.ctQS.Name = "ctQS";
            this.ctQS.Size = new System.Drawing.Size(190, 30);
            this.ctQS.TabIndex = 6;
            this.ctQS.UItems = new string[] {
        "借",
        "贷"};
            this.ctQS.UStyle = false;
            this.ctQS.UStyle_1_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.ctQS.UStyle_1_Width = 53;
            this.ctQS.UStyle_2_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.ctQS.UStyleStatus = CommonAll.MyControl.CtDataStatus.如果值为空则全部显示;
            this.ctQS.UStyleVersion = CommonAll.CommonFun.StyleVersion.Single;
            // 
            // ctZY
            // 
            this.ctZY.CtColumnCode = "c_Code";
            this.ctZY.CtColumnName = "c_Name";
            this.ctZY.CtEnable = true;
            this.ctZY.CtOrderIndex = 1;
            this.ctZY.CtReadOnly = true;
            this.ctZY.CtText = "";
            this.ctZY.CtTitle = "摘    要";
            this.ctZY.CtValue = "";
            this.ctZY.CtValueType = CommonAll.CommonFun.DataValueType.sTring;
            this.ctZY.Location = new System.Drawing.Point(724, 42);
            this.ctZY.Name = "ctZY";
            this.ctZY.Size = new System.Drawing.Size(190, 30);
            this.ctZY.TabIndex = 7;
            this.ctZY.UItems = new string[] {
        "费用报销",
        "货款",
        "运费"};
            this.ctZY.UStyle = false;
            this.ctZY.UStyle_1_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.ctZY.UStyle_1_Width = 53;
            this.ctZY.UStyle_2_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.ctZY.UStyleStatus = CommonAll.MyControl.CtDataStatus.如果值为空则全部显示;
            this.ctZY.UStyleVersion = CommonAll.CommonFun.StyleVersion.Single;
            // 
            // txtDF
            // 
            this.txtDF.CtColumnCode = "c_Code";
            this.txtDF.CtColumnName = "c_Name";
            this.txtDF.CtEnable = true;
            this.txtDF.CtOrderIndex = 1;
            this.txtDF.CtReadOnly = false;
            this.txtDF.CtText = "";
            this.txtDF.CtTextColor = System.Drawing.SystemColors.WindowText;
            this.txtDF.CtTitle = "贷方科目";
            this.txtDF.CtValue = "";
            this.txtDF.CtValueType = CommonAll.CommonFun.DataValueType.sTring;
            this.txtDF.Location = new System.Drawing.Point(525, 41);
            this.txtDF.Name = "txtDF";
            this.txtDF.Size = new System.Drawing.Size(190, 30);
            this.txtDF.TabIndex = 8;
            this.txtDF.UStyle = false;
            this.txtDF.UStyle_1_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtDF.UStyle_1_Width = 53;
            this.txtDF.UStyle_2_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtDF.UStyleStatus = CommonAll.MyControl.CtDataStatus.如果值为空则全部显示;
            this.txtDF.UStyleVersion = CommonAll.CommonFun.StyleVersion.Single;
            this.txtDF.UTableColumn = "c_Code";
            this.txtDF.UTableName = "";
            this.txtDF.UWhereFormat = " AND c_Code LIKE \'%{0}%\'";
            // 
            // txtDCDZ
            // 
            this.txtDCDZ.CtColumnCode = "c_Code";
            this.txtDCDZ.CtColumnName = "c_Name";
            this.txtDCDZ.CtEnable = true;
            this.txtDCDZ.CtOrderIndex = 1;
            this.txtDCDZ.CtReadOnly = false;
            this.txtDCDZ.CtText = "";
            this.txtDCDZ.CtTextColor = System.Drawing.SystemColors.WindowText;
            this.txtDCDZ.CtTitle = "导出地址";
            this.txtDCDZ.CtValue = "";
            this.txtDCDZ.CtValueType = CommonAll.CommonFun.DataValueType.sTring;
            this.txtDCDZ.Location = new System.Drawing.Point(917, 42);
            this.txtDCDZ.Name = "txtDCDZ";
            this.txtDCDZ.Size = new System.Drawing.Size(383, 30);
            this.txtDCDZ.TabIndex = 9;
            this.txtDCDZ.UStyle = false;
            this.txtDCDZ.UStyle_1_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtDCDZ.UStyle_1_Width = 53;
            this.txtDCDZ.UStyle_2_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtDCDZ.UStyleStatus = CommonAll.MyControl.CtDataStatus.如果值为空则全部显示;
            this.txtDCDZ.UStyleVersion = CommonAll.CommonFun.StyleVersion.Single;
            this.txtDCDZ.UTableColumn = "c_Code";
            this.txtDCDZ.UTableName = "";
            this.txtDCDZ.UWhereFormat = " AND c_Code LIKE \'%{0}%\'";
            // 
            // txtPZH2
            // 
            this.txtPZH2.CtColumnCode = "c_Code";
            this.txtPZH2.CtColumnName = "c_Name";
            this.txtPZH2.CtEnable = true;
            this.txtPZH2.CtOrderIndex = 1;
            this.txtPZH2.CtReadOnly = false;
            this.txtPZH2.CtText = "";
            this.txtPZH2.CtTextColor = System.Drawing.SystemColors.WindowText;
            this.txtPZH2.CtTitle = "-";
            this.txtPZH2.CtValue = "";
            this.txtPZH2.CtValueType = CommonAll.CommonFun.DataValueType.sTring;
            this.txtPZH2.Location = new System.Drawing.Point(448, 6);
            this.txtPZH2.Name = "txtPZH2";
            this.txtPZH2.Size = new System.Drawing.Size(71, 30);
            this.txtPZH2.TabIndex = 1;
            this.txtPZH2.UStyle = false;
            this.txtPZH2.UStyle_1_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtPZH2.UStyle_1_Width = 11;
            this.txtPZH2.UStyle_2_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtPZH2.UStyleStatus = CommonAll.MyControl.CtDataStatus.如果值为空则全部显示;
            this.txtPZH2.UStyleVersion = CommonAll.CommonFun.StyleVersion.Single;
            this.txtPZH2.UTableColumn = "c_Code";
            this.txtPZH2.UTableName = "";
            this.txtPZH2.UWhereFormat = " AND c_Code LIKE \'%{0}%\'";
            // 
            // ctDate
            // 
            this.ctDate.IsEnable = false;
            this.ctDate.Location = new System.Drawing.Point(12, 6);
            this.ctDate.m_dtBegin = new System.DateTime(1753, 1, 1, 0, 0, 0, 0);
            this.ctDate.m_dtEnd = new System.DateTime(9998, 12, 31, 0, 0, 0, 0);
            this.ctDate.m_Text = "单据日期";
            this.ctDate.Name = "ctDate";
            this.ctDate.Size = new System.Drawing.Size(311, 30);
            this.ctDate.TabIndex = 0;
            // 
            // FrmPZ
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1364, 566);
            this.DoubleBuffered = true;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "FrmPZ";
            this.Text = "凭证导出";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.panBt.ResumeLayout(false);
            this.panBt.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nPageNum)).EndInit();
            this.panTop.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.numPageCount)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.barMain)).EndInit();
            this.ResumeLayout(false);

        }
    }
}
