// Stand-in for DevComponents.DotNetBar, a commercial UI library (not the real product): only the
// members the payment program's forms use, on plain Windows Forms controls. Styling values are
// kept and otherwise ignored.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    public enum eColorSchemePart { PanelBackground, PanelBackground2, PanelBorder, PanelText }
    public enum eBorderType { SingleLine, Etched }
    public enum eCornerType { Square }
    public enum eButtonColor { OrangeWithBackground }
    public enum eDotNetBarStyle { StyleManagerControlled }

    public class Office2007Form : Form { }

    public class ButtonX : Button
    {
        public eButtonColor ColorTable { get; set; }
        public eDotNetBarStyle Style { get; set; }
    }

    /// <summary>A tool bar button; its Click is the tool strip item's.</summary>
    public class ButtonItem : ToolStripButton
    {
        public ButtonItem(string text, Image image) : base(text, image)
        {
            TextImageRelation = TextImageRelation.ImageAboveText;
        }
    }

    /// <summary>The tool bar: a tool strip that takes part in the designer's initialisation.</summary>
    public class Bar : ToolStrip, ISupportInitialize
    {
        public void BeginInit() => SuspendLayout();
        public void EndInit() => ResumeLayout(true);
    }

    public class ColorPart
    {
        public eColorSchemePart ColorSchemePart { get; set; }
    }

    public class PanelStyle
    {
        public StringAlignment Alignment { get; set; }
        public ColorPart BackColor1 { get; } = new ColorPart();
        public ColorPart BackColor2 { get; } = new ColorPart();
        public eBorderType Border { get; set; }
        public ColorPart BorderColor { get; } = new ColorPart();
        public ColorPart ForeColor { get; } = new ColorPart();
        public int GradientAngle { get; set; }
    }

    public class PanelEx : Panel
    {
        public PanelStyle Style { get; } = new PanelStyle();
    }

    public class BackgroundStyle
    {
        public string Class { get; set; }
        public eCornerType CornerType { get; set; }
    }

    public class LabelX : Label
    {
        public BackgroundStyle BackgroundStyle { get; } = new BackgroundStyle();
    }

    public static class MessageBoxEx
    {
        public static DialogResult Show(string text) => MessageBox.Show(text);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons) => MessageBox.Show(text, caption, buttons);
    }
}
