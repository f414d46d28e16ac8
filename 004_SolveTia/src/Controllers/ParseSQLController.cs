using System;
using System.Collections.Generic;
using System.Linq;
using SolveTia.DataAccessLayer;
using SolveTia.Models;
using SolveTia.Helpers;

namespace SolveTia.Controllers
{
    public class ParseSQLController
    {
        /// <summary>
        /// Returns the table and alias named after the last FROM, plus one entry for each JOIN that
        /// follows it. Comma-separated tables after FROM are not listed.
        /// </summary>
        public static List<TableAliasPairModel> ExtractTablesFromSQL(string SQL)
        {
            List<TableAliasPairModel> Tables = new List<TableAliasPairModel>();    //Holds a list of tables and their aliases
           
            //Reverse search the SQL for the FROM clause (there might be a subquery before it)
            int StartIndex = SQL.Length - 1;
            // Scans backwards so that a FROM inside an earlier subquery is passed over in favour
            // of the last one. The match is case-insensitive, and index 0 is never tested.
            while (StartIndex > 0)
            {
                // Positions within the last four characters are skipped so that
                // Substring(StartIndex, 4) stays in range.
                if (StartIndex < (SQL.Length - 4))
                {
                    if (SQL.ToUpper().Substring(StartIndex, 4).Equals("FROM"))
                    {
                        break;
                    }
                }
                StartIndex--;
            }

            //If found, start from there
            if (StartIndex > 0)
            {
                // Skips the keyword and the one character after it.
                StartIndex = StartIndex + 5;

                // Leading spaces and opening parentheses are skipped before the table name starts.
                while ((StartIndex < SQL.Length - 1) &&
                     ((SQL.Substring(StartIndex, 1).Equals("(")) || SQL.Substring(StartIndex, 1).Equals(" ")))
                {
                    StartIndex++;
                }

                int EndIndex = FindEndOfTable(SQL, StartIndex);
                string szTable = SQL.Substring(StartIndex, EndIndex - StartIndex);  //szTable holds the name of a table and possible alias, or just the name

                TableAliasPairModel TablePair = TableAliasPair(szTable);
                if (TablePair != null)
                {
                    Tables.Add(TablePair);
                }
            }

            //Search onward for any JOINS
            while (!(StartIndex == -1))
            {
                // This is a plain text match, so "JOIN" inside any other word or name also counts.
                StartIndex = SQL.ToUpper().IndexOf("JOIN", StartIndex);

                if (!(StartIndex == -1))
                {
                    StartIndex = StartIndex + 5;

                    int EndIndex = FindEndOfTable(SQL, StartIndex);
                    string szTable = SQL.Substring(StartIndex, EndIndex - StartIndex);  //szTable holds the name of a table and possible alias, or just the name

                    TableAliasPairModel TablePair = TableAliasPair(szTable);
                    if (TablePair != null)
                    {
                        Tables.Add(TablePair);
                    }
                }
            }
            return Tables;
        }

        /// <summary>
        /// Returns the index just past a table name and, if present, an " AS alias" part. It stops
        /// at a space or ")", and returns 0 on any exception.
        /// </summary>
        private static int FindEndOfTable(string SQL, int CurPos)
        {
            //Table examples:
            //  Table
            //  Table alias
            //  Table AS alias
            try
            {
                //Find a breaking character - space or closing parenthesis
                while (CurPos < SQL.Length)
                {
                    if (SQL.Substring(CurPos, 1).Equals(" ") || SQL.Substring(CurPos, 1).Equals(")"))
                    {
                        break;
                    }
                    CurPos++;
                }

                if (CurPos < SQL.Length - 4)
                {
                    // This test is case-sensitive, so only an upper-case " AS " is consumed here.
                    if (SQL.Substring(CurPos, 4).Equals(" AS "))
                    {
                        //We also have an alias that uses AS, so find where this one ends
                        CurPos = CurPos + 4;
                        //Find a breaking character - space or closing parenthesis
                        while (CurPos < SQL.Length)
                        {
                            if (SQL.Substring(CurPos, 1).Equals(" ") || SQL.Substring(CurPos, 1).Equals(")"))
                            {
                                break;
                            }
                            CurPos++;
                        }
                    }
                }
                return CurPos;
            }
            catch
            {
                return 0;
            }
        }

        /// <summary>
        /// Splits "Table", "Table alias" or "Table AS alias" into its parts. Without AS, the alias
        /// is the table name itself, so a bare alias after the table is dropped.
        /// </summary>
        private static TableAliasPairModel TableAliasPair(string SQL)
        {
            TableAliasPairModel TablePair = new TableAliasPairModel();

            try
            {
                int Pos = SQL.IndexOf(" ");

                if (Pos == -1)
                {
                    TablePair.Table = SQL;
                    TablePair.Alias = SQL;
                }
                else
                {
                    TablePair.Table = SQL.Substring(0, Pos).Trim();
                    TablePair.Alias = TablePair.Table;

                    if (Pos < SQL.Length - 4)
                    {
                        if (SQL.ToUpper().Substring(Pos, 4).Equals(" AS "))
                            TablePair.Alias = SQL.Substring(Pos + 4).Trim();
                    }
                }
            }
            catch
            {
                TablePair = null;
            }

            return TablePair;
        }
    }
}
