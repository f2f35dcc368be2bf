using System;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using ClosedXML.Excel;

namespace Bank
{
    /// <summary>
    /// Writes one payment workbook per voucher: a row for each entry line on the given account,
    /// with the payee found by name in the line's Abstracts.
    /// </summary>
    public class BizPrint_Excel
    {
        /// <summary>"" when the workbook was written, else a text naming the voucher and the fault.</summary>
        public string Create_Excel(string folder, string docNo, string direction, string account, string summary)
        {
            string erp = ConfigurationManager.AppSettings["ErpTables"];
            // Only the lines with an amount on the chosen side are paid.
            string side = direction == "借" ? "AccountedDr" : "AccountedCr";
            DataTable lines = Fill(@"
SELECT B.SerialNo, B.AccountedDr, B.AccountedCr, C.Abstracts
FROM " + erp + @".GL_Voucher AS A
INNER JOIN " + erp + @".GL_Entry AS B ON A.ID = B.Voucher
INNER JOIN " + erp + @".GL_Entry_Trl AS C ON B.ID = C.ID
WHERE A.DocNo = @DocNo AND B.Account = @Account AND B." + side + @" <> 0
ORDER BY B.SerialNo", new SqlParameter("@DocNo", docNo), new SqlParameter("@Account", account));
            if (lines.Rows.Count == 0)
            {
                return "凭证" + docNo + ": 没有科目" + account + "的分录";
            }
            // The longest name that the abstract holds is the payee, so 王小明 wins over 王小.
            DataRow[] people = Fill("SELECT c_Name, c_Code FROM B_Info_RY WHERE c_Name <> ''")
                .Rows.Cast<DataRow>().OrderByDescending(p => p["c_Name"].ToString().Length).ToArray();

            using (var book = new XLWorkbook())
            {
                IXLWorksheet sheet = book.AddWorksheet("Sheet1");
                string[] titles = { "户名", "账号", "金额", "摘要" };
                for (int c = 0; c < titles.Length; c++) sheet.Cell(1, c + 1).Value = titles[c];
                int r = 2;
                foreach (DataRow line in lines.Rows)
                {
                    string text = line["Abstracts"].ToString();
                    DataRow person = people.FirstOrDefault(p => text.Contains(p["c_Name"].ToString()));
                    if (person == null)
                    {
                        return "凭证" + docNo + " 行" + line["SerialNo"] + ": 摘要\"" + text + "\"中没有已知人员";
                    }
                    sheet.Cell(r, 1).Value = person["c_Name"].ToString();
                    sheet.Cell(r, 2).Value = person["c_Code"].ToString();
                    sheet.Cell(r, 3).Value = Convert.ToDouble(line[side]);
                    sheet.Cell(r, 4).Value = summary;
                    r++;
                }
                book.SaveAs(Path.Combine(folder, docNo + ".xlsx"));
            }
            return "";
        }

        private static DataTable Fill(string sql, params SqlParameter[] parameters)
        {
            var table = new DataTable();
            using (var adapter = new SqlDataAdapter(sql, xx.SqlData.SqlHelper.ConnectionString))
            {
                adapter.SelectCommand.Parameters.AddRange(parameters);
                adapter.Fill(table);
            }
            return table;
        }
    }
}
