namespace Bank
{
    partial class FrmM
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmM));
            this.btnSZ = new DevComponents.DotNetBar.ButtonX();
            this.btnFK = new DevComponents.DotNetBar.ButtonX();
            this.SuspendLayout();
            // 
            // btnSZ
            // 
            this.btnSZ.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.btnSZ.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground;
            this.btnSZ.Location = new System.Drawing.Point(105, 82);
            this.btnSZ.Name = "btnSZ";
            this.btnSZ.Size = new System.Drawing.Size(75, 23);
            this.btnSZ.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled;
            this.btnSZ.TabIndex = 0;
            this.btnSZ.Text = "人员";
            // 
            // btnFK
            // 
            this.btnFK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.btnFK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground;
            this.btnFK.Location = new System.Drawing.Point(105, 156);
            this.btnFK.Name = "btnFK";
            this.btnFK.Size = new System.Drawing.Size(75, 23);
            this.btnFK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled;
            this.btnFK.TabIndex = 1;
            this.btnFK.Text = "付款";
            // 
            // FrmM
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackgroundImage = MyRes.bj;
            this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.ClientSize = new System.Drawing.Size(284, 261);
            this.Controls.Add(this.btnFK);
            this.Controls.Add(this.btnSZ);
            this.DoubleBuffered = true;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "FrmM";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "付款";
            this.ResumeLayout(false);
        }

        private DevComponents.DotNetBar.ButtonX btnSZ;
        private DevComponents.DotNetBar.ButtonX btnFK;
    }
}
