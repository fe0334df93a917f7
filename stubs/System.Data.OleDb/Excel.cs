// The stand-in's reading of spreadsheets: a connection whose Extended Properties name Excel (as the
// ACE provider takes them) opens the workbook through ExcelDataReader (NuGet) into an in-memory
// SQLite database, one table per sheet named "<sheet>$" as ACE names them; with HDR=YES (the
// default) the first row gives the column names, otherwise they are F1, F2 … A sheet name left
// empty ([$]) reads the first sheet.
using System.Collections.Generic;
using System.IO;
using System.Linq;
using ExcelDataReader;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
    internal static class Excel
    {
        internal static bool IsExcel(OleDbConnection connection)
        {
            return connection.Setting("Extended Properties").IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0;
        }

        /// <summary>An open in-memory database holding the workbook's sheets.</summary>
        internal static SqliteConnection Open(string file, bool header)
        {
            var db = new SqliteConnection("Data Source=:memory:");
            db.Open();
            string first = null;
            using (var stream = File.Open(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            using (var reader = ExcelReaderFactory.CreateReader(stream))
            {
                do
                {
                    var rows = new List<object[]>();
                    while (reader.Read())
                    {
                        var row = new object[reader.FieldCount];
                        for (int i = 0; i < row.Length; i++) row[i] = reader.GetValue(i);
                        rows.Add(row);
                    }
                    string table = reader.Name + "$";
                    Load(db, table, rows, header);
                    if (first == null) first = table;
                } while (reader.NextResult());
            }
            if (first != null)
                Run(db, "CREATE VIEW \"$\" AS SELECT * FROM " + Quote(first));
            return db;
        }

        private static void Load(SqliteConnection db, string table, List<object[]> rows, bool header)
        {
            int width = rows.Count == 0 ? 0 : rows.Max(r => r.Length);
            var names = new List<string>();
            for (int i = 0; i < width; i++)
            {
                string name = header && rows.Count > 0 && i < rows[0].Length && rows[0][i] != null ? rows[0][i].ToString().Trim() : "";
                if (name.Length == 0 || names.Contains(name, StringComparer.OrdinalIgnoreCase)) name = "F" + (i + 1);
                names.Add(name);
            }
            var data = header && rows.Count > 0 ? rows.Skip(1).ToList() : rows;
            var columns = names.Select((n, i) => Quote(n) + " " + TypeOf(data, i));
            Run(db, "CREATE TABLE " + Quote(table) + " (" + (width == 0 ? "F1" : string.Join(", ", columns)) + ")");
            if (width == 0) return;
            string insert = "INSERT INTO " + Quote(table) + " VALUES (" + string.Join(", ", names.Select((n, i) => "@p" + i)) + ")";
            foreach (object[] row in data)
            {
                using (var cmd = new SqliteCommand(insert, db))
                {
                    for (int i = 0; i < width; i++)
                        cmd.Parameters.Add(new SqliteParameter("@p" + i, i < row.Length && row[i] != null ? AccessSql.ToSqliteValue(row[i]) : DBNull.Value));
                    cmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>The Access type of a column, from its first value: number, date, yes/no or text.</summary>
        private static string TypeOf(List<object[]> rows, int column)
        {
            object value = rows.Select(r => column < r.Length ? r[column] : null).FirstOrDefault(v => v != null);
            if (value is double || value is int || value is decimal) return "DOUBLE";
            if (value is DateTime) return "DATETIME";
            if (value is bool) return "BIT";
            return "TEXT";
        }

        private static void Run(SqliteConnection db, string sql)
        {
            using (var cmd = new SqliteCommand(sql, db))
                cmd.ExecuteNonQuery();
        }

        private static string Quote(string name)
        {
            return "\"" + name.Replace("\"", "\"\"") + "\"";
        }
    }
}
