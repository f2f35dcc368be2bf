namespace Bank.BaseInfo
{
    partial class FrmS_PZ
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.txtCode = new CommonAll.MyControl.CtData_Txt();
            this.txtDep = new CommonAll.MyControl.CtData_Txt();
            this.panTop.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nPageNum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.barMain)).BeginInit();
            this.SuspendLayout();
            // 
            // panTop
            // 
            this.panTop.Controls.Add(this.txtDep);
            this.panTop.Controls.Add(this.txtCode);
            this.panTop.Location = new System.Drawing.Point(0, 29);
            this.panTop.Size = new System.Drawing.Size(904, 64);
            this.panTop.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.panTop.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.panTop.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.panTop.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            this.panTop.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.panTop.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.panTop.Style.GradientAngle = 90;
            // 
            // pan2
            // 
            this.pan2.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.pan2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.pan2.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.pan2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            this.pan2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.pan2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.pan2.Style.GradientAngle = 90;
            // 
            // pan1
            // 
            this.pan1.Location = new System.Drawing.Point(0, 93);
            this.pan1.Size = new System.Drawing.Size(904, 324);
            this.pan1.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.pan1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.pan1.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.pan1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            this.pan1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.pan1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.pan1.Style.GradientAngle = 90;
            // 
            // lbCount
            // 
            this.lbCount.BackgroundStyle.Class = "";
            this.lbCount.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
            // 
            // labelX2
            // 
            this.labelX2.BackgroundStyle.Class = "";
            this.labelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
            // 
            // labelX1
            // 
            this.labelX1.BackgroundStyle.Class = "";
            this.labelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square;
            // 
            // barMain
            // 
            this.barMain.Size = new System.Drawing.Size(904, 29);
            // 
            // txtCode
            // 
            this.txtCode.CtColumnCode = "c_Code";
            this.txtCode.CtColumnName = "";
            this.txtCode.CtEnable = true;
            this.txtCode.CtOrderIndex = 1;
            this.txtCode.CtReadOnly = false;
            this.txtCode.CtText = "";
            this.txtCode.CtTextColor = System.Drawing.SystemColors.WindowText;
            this.txtCode.CtTitle = "查    询";
            this.txtCode.CtValue = "";
            this.txtCode.CtValueType = CommonAll.CommonFun.DataValueType.String;
            this.txtCode.Location = new System.Drawing.Point(12, 15);
            this.txtCode.Name = "txtCode";
            this.txtCode.Size = new System.Drawing.Size(190, 30);
            this.txtCode.TabIndex = 1;
            this.txtCode.UStyle = false;
            this.txtCode.UStyle_1_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtCode.UStyle_1_Width = 53;
            this.txtCode.UStyle_2_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtCode.UStyleStatus = CommonAll.MyControl.CtDataStatus.Normal;
            this.txtCode.UStyleVersion = CommonAll.CommonFun.StyleVersion.V3;
            this.txtCode.UTableColumn = "c_Code";
            this.txtCode.UTableName = "";
            this.txtCode.UWhereFormat = " AND c_Code LIKE \'%{0}%\'";
            // 
            // txtDep
            // 
            this.txtDep.CtColumnCode = "c_Code";
            this.txtDep.CtColumnName = "";
            this.txtDep.CtEnable = true;
            this.txtDep.CtOrderIndex = 1;
            this.txtDep.CtReadOnly = false;
            this.txtDep.CtText = "";
            this.txtDep.CtTextColor = System.Drawing.SystemColors.WindowText;
            this.txtDep.CtTitle = "部    门";
            this.txtDep.CtValue = "";
            this.txtDep.CtValueType = CommonAll.CommonFun.DataValueType.String;
            this.txtDep.Location = new System.Drawing.Point(219, 15);
            this.txtDep.Name = "txtDep";
            this.txtDep.Size = new System.Drawing.Size(190, 30);
            this.txtDep.TabIndex = 2;
            this.txtDep.UStyle = false;
            this.txtDep.UStyle_1_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtDep.UStyle_1_Width = 53;
            this.txtDep.UStyle_2_Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(134)));
            this.txtDep.UStyleStatus = CommonAll.MyControl.CtDataStatus.Normal;
            this.txtDep.UStyleVersion = CommonAll.CommonFun.StyleVersion.V3;
            this.txtDep.UTableColumn = "c_Code";
            this.txtDep.UTableName = "";
            this.txtDep.UWhereFormat = " AND c_Code LIKE \'%{0}%\'";
            // 
            // FrmS_PZ
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(904, 674);
            this.DoubleBuffered = true;
            this.Name = "FrmS_Per";
            this.Text = "人员选择";
            this.panTop.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.nPageNum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.barMain)).EndInit();
            this.ResumeLayout(false);
        }

        private CommonAll.MyControl.CtData_Txt txtCode;
        private CommonAll.MyControl.CtData_Txt txtDep;
    }
}
