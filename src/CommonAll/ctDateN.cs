/*
 * A user control that lays out a caption, a begin date picker, a "-" label and an end date picker
 * in one row, and passes its properties straight through to those child controls.
 */
using System;
using System.Windows.Forms;

namespace CommonAll
{
    /// <summary>A date range: caption, begin and end date; IsEnable switches the pickers on.</summary>
    public class ctDateN : UserControl
    {
        readonly Label lblText = new Label { Dock = DockStyle.Left, Width = 60, TextAlign = System.Drawing.ContentAlignment.MiddleLeft };
        readonly DateTimePicker dtBegin = new DateTimePicker { Dock = DockStyle.Left, Width = 115, Format = DateTimePickerFormat.Short };
        readonly Label lblTo = new Label { Dock = DockStyle.Left, Width = 16, Text = "-", TextAlign = System.Drawing.ContentAlignment.MiddleCenter };
        readonly DateTimePicker dtEnd = new DateTimePicker { Dock = DockStyle.Left, Width = 115, Format = DateTimePickerFormat.Short };

        public ctDateN()
        {
            // Docked controls are laid out from the last one added, so adding them in reverse puts
            // caption, begin, "-" and end left to right.
            Controls.Add(dtEnd);
            Controls.Add(lblTo);
            Controls.Add(dtBegin);
            Controls.Add(lblText);
        }

        public string m_Text { get { return lblText.Text; } set { lblText.Text = value; } }
        /// <summary>
        /// Values go straight to the pickers, so a date outside a picker's MinDate..MaxDate throws
        /// as DateTimePicker does, and nothing keeps begin at or before end.
        /// </summary>
        public DateTime m_dtBegin { get { return dtBegin.Value; } set { dtBegin.Value = value; } }
        public DateTime m_dtEnd { get { return dtEnd.Value; } set { dtEnd.Value = value; } }

        public bool IsEnable
        {
            // The getter reads only the begin picker, and the caption label is never disabled.
            get { return dtBegin.Enabled; }
            set { dtBegin.Enabled = dtEnd.Enabled = value; }
        }
    }
}
