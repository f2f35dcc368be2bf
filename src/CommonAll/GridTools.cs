using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace CommonAll.GridTools
{
    public static class BizCommon
    {
        /// <summary>Adds the unbound check-box column IsSelect in front, once.</summary>
        public static void AddColumnChk_IsSelect(DataGridView grid)
        {
            if (grid.Columns.Contains("IsSelect")) return;
            grid.Columns.Insert(0, new DataGridViewCheckBoxColumn { Name = "IsSelect", HeaderText = "选择", Width = 40 });
        }

        /// <summary>The data rows of the grid rows whose IsSelect box is ticked.</summary>
        public static List<DataRow> GetSelectRowList(DataGridView grid)
        {
            grid.EndEdit();
            return grid.Rows.Cast<DataGridViewRow>()
                .Where(r => !r.IsNewRow && Equals(r.Cells["IsSelect"].Value, true))
                .Select(r => ((DataRowView)r.DataBoundItem).Row)
                .ToList();
        }

        /// <summary>The selected row's data row, else the current row's, or null when there is none.</summary>
        public static DataRow GridSelectRow(DataGridView grid)
        {
            // A row picked by its header is selected without always becoming the current row.
            DataGridViewRow row = grid.SelectedRows.Count > 0 ? grid.SelectedRows[0] : grid.CurrentRow;
            DataRowView view = row == null ? null : row.DataBoundItem as DataRowView;
            return view == null ? null : view.Row;
        }

        /// <summary>Applies the column layout that 列表设置 saved under the key, if any.</summary>
        public static void StyleLoad(DataGridView grid, string key)
        {
            string file = StyleFile(key);
            if (!File.Exists(file)) return;
            foreach (string line in File.ReadAllLines(file))
            {
                string[] part = line.Split('\t');
                if (part.Length != 4 || !grid.Columns.Contains(part[0])) continue;
                DataGridViewColumn column = grid.Columns[part[0]];
                column.HeaderText = part[1];
                column.Visible = part[2] == "1";
                column.Width = int.Parse(part[3]);
            }
        }

        /// <summary>Saves each column's header, visibility and width under the key.</summary>
        internal static void StyleSave(DataGridView grid, string key)
        {
            string file = StyleFile(key);
            Directory.CreateDirectory(Path.GetDirectoryName(file));
            File.WriteAllLines(file, grid.Columns.Cast<DataGridViewColumn>()
                .Select(c => string.Join("\t", c.Name, c.HeaderText, c.Visible ? "1" : "0", c.Width.ToString())));
        }

        static string StyleFile(string key)
        {
            return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Bank", "GridStyle", key + ".txt");
        }
    }
}
