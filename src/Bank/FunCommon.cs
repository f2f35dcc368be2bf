using System.Data;
using System.Windows.Forms;

namespace Bank
{
    public static class FunCommon
    {
        /// <summary>Each column whose Tag holds a number format ("N2") gets it, right-aligned.</summary>
        public static void RefreshColumns(DataGridView grid)
        {
            foreach (DataGridViewColumn c in grid.Columns)
            {
                string format = c.Tag as string;
                if (string.IsNullOrEmpty(format)) continue;
                c.DefaultCellStyle.Format = format;
                c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            }
        }

        /// <summary>Shows the table's row count in the grid's top-left header cell.</summary>
        public static void HJ_C(DataGridView grid, DataTable table)
        {
            grid.TopLeftHeaderCell.Value = table.Rows.Count.ToString();
        }
    }
}
