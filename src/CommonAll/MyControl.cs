/*
 * Provides captioned input controls: CtData docks a caption label on the left and an editor
 * filling the rest, and its subclasses supply a TextBox or a ComboBox as that editor. CtTitle,
 * CtValue, CtEnable, CtTextColor and the font and width settings read and write the label or
 * editor directly. CtReadOnly is a stored flag in CtData, overridden by each subclass to drive its
 * own editor.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using CommonAll.CommonFun;

namespace CommonAll.MyControl
{
    /// <summary>
    /// CtData keeps this value in UStyleStatus.
    /// </summary>
    public enum CtDataStatus { Normal, 如果值为空则全部显示 }

    /// <summary>
    /// A captioned input: the caption on the left, the editor on the right. Enter in the editor
    /// raises u_InputFinsh. The query properties the designers set are kept as stored values.
    /// </summary>
    public class CtData : UserControl
    {
        protected readonly Label lblTitle = new Label { Dock = DockStyle.Left, TextAlign = ContentAlignment.MiddleLeft, Width = 53 };
        protected readonly Control editor;

        public event Action<CtData> u_InputFinsh;

        /// <summary>
        /// Subclasses pass in their editor; the docking and the Enter handler are set here for all
        /// of them.
        /// </summary>
        protected CtData(Control editor)
        {
            this.editor = editor;
            editor.Dock = DockStyle.Fill;
            editor.KeyDown += (s, e) =>
            {
                if (e.KeyCode == Keys.Enter)
                {
                    // Enter is swallowed, so the editor neither beeps nor inserts it, and the
                    // event fires once per press.
                    e.SuppressKeyPress = true;
                    u_InputFinsh?.Invoke(this);
                }
            };
            // The editor is added before the label. WinForms docks the most recently added control
            // first, so the label takes its left strip and the editor fills what remains.
            Controls.Add(editor);
            Controls.Add(lblTitle);
        }

        public string CtTitle { get { return lblTitle.Text; } set { lblTitle.Text = value; } }
        /// <summary>
        /// Stores values through Convert.ToString, so null becomes an empty text and the getter
        /// always returns a string.
        /// </summary>
        public virtual object CtValue { get { return editor.Text; } set { editor.Text = Convert.ToString(value); } }
        public string CtText { get; set; }
        public bool CtEnable { get { return editor.Enabled; } set { editor.Enabled = value; } }
        /// <summary>
        /// Here it is only a stored flag; the subclasses tie it to their editor.
        /// </summary>
        public virtual bool CtReadOnly { get; set; }
        public Color CtTextColor { get { return editor.ForeColor; } set { editor.ForeColor = value; } }
        public string CtColumnCode { get; set; }
        public string CtColumnName { get; set; }
        public int CtOrderIndex { get; set; }
        public DataValueType CtValueType { get; set; }
        public bool UStyle { get; set; }
        public Font UStyle_1_Font { get { return lblTitle.Font; } set { lblTitle.Font = value; } }
        public int UStyle_1_Width { get { return lblTitle.Width; } set { lblTitle.Width = value; } }
        public Font UStyle_2_Font { get { return editor.Font; } set { editor.Font = value; } }
        public CtDataStatus UStyleStatus { get; set; }
        public StyleVersion UStyleVersion { get; set; }
        public string UTableColumn { get; set; }
        public string UTableName { get; set; }
        public string UWhereFormat { get; set; }

        public void CtFocus()
        {
            editor.Focus();
        }
    }

    public class CtData_Txt : CtData
    {
        public CtData_Txt() : base(new TextBox()) { }

        public override bool CtReadOnly
        {
            get { return ((TextBox)editor).ReadOnly; }
            set { ((TextBox)editor).ReadOnly = value; }
        }
    }

    /// <summary>A drop-down list; read-only means the value is picked from UItems only.</summary>
    public class CtData_Drp : CtData
    {
        public CtData_Drp() : base(new ComboBox()) { }

        ComboBox Combo { get { return (ComboBox)editor; } }

        public string[] UItems
        {
            get { return Combo.Items.Cast<object>().Select(Convert.ToString).ToArray(); }
            // Replaces all items; the getter lists them again as strings on each call.
            set { Combo.Items.Clear(); Combo.Items.AddRange(value); }
        }

        public override bool CtReadOnly
        {
            get { return Combo.DropDownStyle == ComboBoxStyle.DropDownList; }
            // Read-only switches the combo to DropDownList, which blocks typing; turning it off
            // allows free text.
            set { Combo.DropDownStyle = value ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown; }
        }

        public override object CtValue
        {
            get { return Combo.Text; }
            set
            {
                string text = Convert.ToString(value);
                // In list mode a value is chosen only when it is one of the items; an unknown
                // value gives IndexOf −1, which clears the selection. Otherwise the text is set as
                // given.
                if (CtReadOnly) Combo.SelectedIndex = Combo.Items.IndexOf(text);
                else Combo.Text = text;
            }
        }
    }
}
