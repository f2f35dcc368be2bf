/*
 * Department picker built on the multi-select base form. It lists departments that match the
 * search box text in the first grid, and shows only the read-only code and name columns in both
 * grids.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using CommonAll.DataDB;

namespace Bank.BaseInfo
{
    public partial class FrmS_PZ : CommonAll.MyForm.FrmV1_Select_More
    {
        public FrmS_PZ()
        {
            InitializeComponent();
        }
        /// <summary>
        /// 请重写SQL并在下面调用，默认查询共同必须字段。SELECT '' AS FlagID,'' AS c_FlagID，... 
        /// 列名第一个，默认为编号，第二个为名称，隐藏其他列。
        /// </summary>
        protected override void DataLoad_1()
        {
            // An empty filter makes the first test true, so every department is returned. Indexed
            // rows sort first by i_Index and unindexed rows come last; for example, indices 2, 1
            // and none give 1, 2, none.
            string SQLcmd = @"
SELECT  
A.c_Code
,A.c_Name
,A.c_Code AS FlagID
,A.c_Code AS c_FlagID
FROM    V_UF_Dep AS A
LEFT JOIN B_Info_DepIndex AS B ON A.c_Code = B.c_Code
WHERE  ('{0}'='' OR A.c_Code LIKE '%{0}%' OR A.c_Name LIKE '%{0}%')
ORDER BY CASE WHEN B.i_Index IS NULL THEN 'B' ELSE 'A'END ,B.i_Index
";
            // Doubling single quotes keeps the search text inside each quoted {0}, so O'Neil
            // becomes O''Neil.
            SQLcmd = string.Format(SQLcmd, txtCode.CtValue.ToString().Replace("'", "''"));
            this.DataSource = BizCommon.SQLSearch(SQLcmd).Tables[0];
            // The grid is cleared first so that it rebinds to the newly loaded table.
            grdList1.DataSource = null;
            grdList1.DataSource = DataSource.DefaultView;


            //限制列只读，列名
            foreach (DataGridViewColumn item in this.grdList1.Columns)
            {
                item.ReadOnly = true;
                // FlagID and c_FlagID fall to the default case and are hidden.
                switch (item.Name)
                {
                    case "c_Code":
                        item.HeaderText = "编号";
                        break;
                    case "c_Name":
                        item.HeaderText = "名称";
                        break;
                    default:
                        item.Visible = false;
                        break;
                }
            }
        }
        protected override void DataLoad_2_ColumnSet()
        {
            //限制列只读，列名
            foreach (DataGridViewColumn item in this.grdList2.Columns)
            {
                item.ReadOnly = true;
                switch (item.Name)
                {
                    case "c_Code":
                        item.HeaderText = "编号";
                        break;
                    case "c_Name":
                        item.HeaderText = "名称";
                        break;
                    default:
                        item.Visible = false;
                        break;
                }
            }
        }
    }
}
