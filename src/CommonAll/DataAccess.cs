using System;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;

namespace xx.SqlData
{
    /// <summary>Runs SQL against the program's database, named in the program's settings.</summary>
    public static class SqlHelper
    {
        public static readonly string ConnectionString = ConfigurationManager.ConnectionStrings["Bank"].ConnectionString;

        public static DataSet getds(string sql)
        {
            var ds = new DataSet();
            using (var adapter = new SqlDataAdapter(sql, ConnectionString))
            {
                adapter.Fill(ds);
            }
            return ds;
        }

        /// <summary>Runs a statement and returns the number of rows it affected.</summary>
        public static int getno(string sql)
        {
            using (var conn = new SqlConnection(ConnectionString))
            using (var cmd = new SqlCommand(sql, conn))
            {
                conn.Open();
                return cmd.ExecuteNonQuery();
            }
        }
    }
}

namespace xx.O
{
    public static class ObjectConvert
    {
        /// <summary>The value as a whole number: 0 when it is empty or not a number.</summary>
        public static int ToInt(object value)
        {
            int result;
            return int.TryParse(Convert.ToString(value), out result) ? result : 0;
        }
    }
}

namespace CommonAll.DataDB
{
    public static class BizCommon
    {
        public static DataSet SQLSearch(string sql)
        {
            return xx.SqlData.SqlHelper.getds(sql);
        }
    }
}
