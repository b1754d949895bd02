// Stand-in for Chilkat's Csv component (Chilkat.Csv), with only the members the program calls:
// reads a delimited file (quoted fields, doubled quotes) into rows of cells.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace Chilkat
{
    public class Csv
    {
        private List<List<string>> rows = new List<List<string>>();

        public string Delimiter { get; set; } = ",";
        /// <summary>When set before LoadFile, the first line is the header, not a row.</summary>
        public bool HasColumnNames { get; set; }
        public string LastErrorText { get; private set; } = "";
        public int NumRows { get { return rows.Count; } }

        /// <summary>Zero-based; "" outside the rows or cells read.</summary>
        public string GetCell(int row, int col)
        {
            return row >= 0 && row < rows.Count && col >= 0 && col < rows[row].Count ? rows[row][col] : "";
        }

        public bool LoadFile(string path)
        {
            string text;
            try
            {
                byte[] b = File.ReadAllBytes(path);
                try { text = new UTF8Encoding(false, true).GetString(b); }
                catch (DecoderFallbackException) { text = Encoding.GetEncoding(1252).GetString(b); }
            }
            catch (Exception ex) { LastErrorText = "LoadFile: " + path + ": " + ex.Message; return false; }
            rows = Parse(text.TrimStart('\uFEFF'), string.IsNullOrEmpty(Delimiter) ? "," : Delimiter);
            if (HasColumnNames && rows.Count > 0) rows.RemoveAt(0);
            // A successful load leaves LastErrorText empty here. Chilkat fills it with a log of
            // the last call, whether that call succeeded or failed.
            LastErrorText = "";
            return true;
        }

        private static List<List<string>> Parse(string t, string d)
        {
            var result = new List<List<string>>();
            var row = new List<string>();
            var cell = new StringBuilder();
            bool quoted = false, wasQuoted = false;
            for (int i = 0; i <= t.Length; i++)
            {
                char c = i < t.Length ? t[i] : '\n';
                if (quoted && i < t.Length)
                {
                    if (c != '"') cell.Append(c);
                    else if (i + 1 < t.Length && t[i + 1] == '"') { cell.Append('"'); i++; }
                    else quoted = false;
                }
                else if (c == '"' && cell.Length == 0 && !wasQuoted) quoted = wasQuoted = true;
                else if (string.CompareOrdinal(t, i, d, 0, d.Length) == 0)
                {
                    row.Add(cell.ToString()); cell.Clear(); wasQuoted = false; i += d.Length - 1;
                }
                else if (c == '\r' || c == '\n')
                {
                    if (c == '\r' && i + 1 < t.Length && t[i + 1] == '\n') i++;
                    if (row.Count > 0 || cell.Length > 0 || wasQuoted) { row.Add(cell.ToString()); result.Add(row); }
                    row = new List<string>(); cell.Clear(); wasQuoted = false;
                }
                else cell.Append(c);
            }
            return result;
        }
    }
}
