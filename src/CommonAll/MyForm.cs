/*
 * Base forms for list and pick-list screens, built in code and extended by subclasses through
 * virtual hooks. FrmV1_List stacks a tool bar, a top panel, a grid and a paging panel.
 * FrmV1_Select_More shows candidates above and picked rows below. Double-clicks move rows into or
 * out of a private picked table, whose columns copy those of the candidate table, and each change
 * rebinds the lower grid and lets the subclass style it.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevComponents.DotNetBar;

namespace CommonAll.MyForm
{
    /// <summary>
    /// The shared list layout: tool bar, filter panel, grid and the bottom panel with the page
    /// number and page count. The tool bar is built once by InitButton before the first load;
    /// with UAutoDataLoad the data is loaded when the form loads.
    /// </summary>
    public class FrmV1_List : Office2007Form
    {
        protected Bar barMain = new Bar();
        protected PanelEx panTop = new PanelEx { Dock = DockStyle.Top, Height = 40 };
        protected DataGridView grdList = new DataGridView { Dock = DockStyle.Fill, AllowUserToAddRows = false, AllowUserToDeleteRows = false };
        protected PanelEx panBt = new PanelEx { Dock = DockStyle.Bottom, Height = 29 };
        protected NumericUpDown nPageNum = new NumericUpDown { Left = 8, Top = 4, Width = 60, Minimum = 1 };
        /// <summary>
        /// nPageNum starts at 1 and the page size at 100.
        /// </summary>
        protected NumericUpDown numPageCount = new NumericUpDown { Left = 76, Top = 4, Width = 60, Minimum = 1, Maximum = 100000, Value = 100 };

        /// <summary>
        /// Hides or shows the whole bottom panel, both paging boxes with it.
        /// </summary>
        public bool UIsPage { get { return panBt.Visible; } set { panBt.Visible = value; } }
        public bool UAutoDataLoad { get; set; }
        public DataTable DataSource { get; set; }

        public FrmV1_List()
        {
            panBt.Controls.Add(nPageNum);
            panBt.Controls.Add(numPageCount);
            // The fill grid is added first, so the bars and panels added after it claim their
            // edges before it takes the rest.
            Controls.Add(grdList);
            Controls.Add(panBt);
            Controls.Add(panTop);
            Controls.Add(barMain);
        }

        protected override void OnLoad(EventArgs e)
        {
            if (!DesignMode)
            {
                // Runs before base.OnLoad, so the buttons and data are in place before any Load
                // handler runs; the designer skips both.
                InitButton();
                if (UAutoDataLoad) DataLoad();
            }
            base.OnLoad(e);
        }

        protected virtual void InitButton() { }

        protected virtual void DataLoad() { }
    }

    /// <summary>
    /// The shared pick list: candidates in grdList1 (DataLoad_1, on load and on 查询), picked rows
    /// in grdList2. A double-click picks a candidate, once per FlagID, or drops a picked row.
    /// 确定 closes with OK.
    /// </summary>
    public class FrmV1_Select_More : Office2007Form
    {
        protected Bar barMain = new Bar();
        protected PanelEx panTop = new PanelEx { Dock = DockStyle.Top, Height = 64 };
        protected PanelEx pan1 = new PanelEx { Dock = DockStyle.Top, Height = 300 };
        protected PanelEx pan2 = new PanelEx { Dock = DockStyle.Fill };
        protected DataGridView grdList1 = new DataGridView { Dock = DockStyle.Fill, AllowUserToAddRows = false, ReadOnly = true };
        protected DataGridView grdList2 = new DataGridView { Dock = DockStyle.Fill, AllowUserToAddRows = false, ReadOnly = true };
        protected LabelX labelX1 = new LabelX { Dock = DockStyle.Top, Text = "待选" };
        protected LabelX labelX2 = new LabelX { Dock = DockStyle.Top, Text = "已选" };
        protected LabelX lbCount = new LabelX { Dock = DockStyle.Bottom, Text = "0" };
        protected NumericUpDown nPageNum = new NumericUpDown { Minimum = 1, Visible = false };
        /// <summary>
        /// Stays null until the first pick; after that it copies the candidate table's columns but
        /// holds only picked rows.
        /// </summary>
        DataTable picked;

        public DataTable DataSource { get; set; }

        public FrmV1_Select_More()
        {
            pan1.Controls.Add(grdList1);
            pan1.Controls.Add(labelX1);
            pan2.Controls.Add(grdList2);
            pan2.Controls.Add(lbCount);
            pan2.Controls.Add(labelX2);
            Controls.Add(pan2);
            Controls.Add(pan1);
            Controls.Add(panTop);
            Controls.Add(barMain);
            Controls.Add(nPageNum);
            AddButton("查询", (s, e) => DataLoad_1());
            AddButton("确定", (s, e) => { DialogResult = DialogResult.OK; Close(); });
            AddButton("退出", (s, e) => Close());
            // A header double-click has RowIndex −1 and is ignored.
            grdList1.CellDoubleClick += (s, e) => { if (e.RowIndex >= 0) Pick(grdList1.Rows[e.RowIndex]); };
            grdList2.CellDoubleClick += (s, e) => { if (e.RowIndex >= 0) Drop(grdList2.Rows[e.RowIndex]); };
        }

        void AddButton(string text, EventHandler click)
        {
            CommonFun.BizToolBar.AddButton(barMain, null, text).Click += click;
        }

        protected override void OnLoad(EventArgs e)
        {
            if (!DesignMode) DataLoad_1();
            base.OnLoad(e);
        }

        void Pick(DataGridViewRow gridRow)
        {
            DataRow row = ((DataRowView)gridRow.DataBoundItem).Row;
            if (picked == null) picked = row.Table.Clone();
            // The candidate table needs a FlagID column; a row whose FlagID is already picked is
            // ignored.
            if (picked.Rows.Cast<DataRow>().Any(r => Equals(r["FlagID"], row["FlagID"]))) return;
            // ImportRow copies the row's values, so the candidate stays in grdList1 as a separate
            // row.
            picked.ImportRow(row);
            Rebind();
        }

        void Drop(DataGridViewRow gridRow)
        {
            // Removes the DataRow behind the clicked row from picked; the candidate list is
            // untouched.
            picked.Rows.Remove(((DataRowView)gridRow.DataBoundItem).Row);
            Rebind();
        }

        void Rebind()
        {
            // Clears DataSource first because picked.DefaultView is the same view each time. The
            // grid then binds afresh and rebuilds its columns, ready for DataLoad_2_ColumnSet to
            // restyle.
            grdList2.DataSource = null;
            grdList2.DataSource = picked.DefaultView;
            // lbCount shows how many rows are picked.
            lbCount.Text = picked.Rows.Count.ToString();
            DataLoad_2_ColumnSet();
        }

        protected virtual void DataLoad_1() { }

        /// <summary>
        /// Runs after every pick or drop, once grdList2 has been rebound.
        /// </summary>
        protected virtual void DataLoad_2_ColumnSet() { }
    }
}
