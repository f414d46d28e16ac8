/*
 * Reads general-journal lines from the ViewGeneralJournal view for a filter the caller builds, and
 * gathers them into one JournalListModel with one JournalListItemModel per row, ordered by
 * PeriodID, TranNumber and TranCount.
 */
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;
using System;

namespace SolveTia.SQLControllers
{
	public class JournalListController : SQLControllerBase
	{
		public static JournalListModel LoadFromCustomQuery(string query)
		{
			JournalListModel model = new JournalListModel();
			Recordset rs = new Recordset();

			// The query text goes after WHERE exactly as given, so it must be a complete SQL
			// condition. For example, "AccountID = 'A1'" gives "SELECT * FROM ViewGeneralJournal
			// WHERE AccountID = 'A1' ORDER BY PeriodID, TranNumber, TranCount", while an empty
			// string leaves "WHERE ORDER BY", which is not valid SQL.
			rs.Open("SELECT * FROM ViewGeneralJournal WHERE " + query + " ORDER BY PeriodID, TranNumber, TranCount", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly);
			while (rs.EOF == false)
			{
				JournalListItemModel m_JournalListItem = new JournalListItemModel();
	
				m_JournalListItem.EntryID = (string)rs.Fields["EntryID"].Value;
				m_JournalListItem.TransID = (string)rs.Fields["TransID"].Value;
				m_JournalListItem.AccountID = (string)rs.Fields["AccountID"].Value;
				// The column arrives boxed as a double. Unboxing must name that exact type before
				// the conversion to decimal, so a direct (decimal) cast would throw.
				m_JournalListItem.Debit = (decimal)(double)rs.Fields["Debit"].Value;
				m_JournalListItem.Credit = (decimal)(double)rs.Fields["Credit"].Value;
				m_JournalListItem.SourceName = (string)rs.Fields["SourceName"].Value;
				m_JournalListItem.CostTypeName = (string)rs.Fields["CostTypeName"].Value;
				m_JournalListItem.Source = (int)rs.Fields["Source"].Value;
				m_JournalListItem.TransType = (int)rs.Fields["TransType"].Value;
				m_JournalListItem.TransDesc = (string)rs.Fields["TransDesc"].Value;
				m_JournalListItem.DocNum = (string)rs.Fields["DocNum"].Value;
				m_JournalListItem.TransMemo = (string)rs.Fields["TransMemo"].Value;
				m_JournalListItem.TransDate = (DateTime)rs.Fields["TransDate"].Value;
				// Voided is stored as a short: 0 gives false, and any other value, such as 1 or
				// -1, gives true.
				m_JournalListItem.Voided = ((short)rs.Fields["Voided"].Value == 0 ? false : true);
				m_JournalListItem.VoidDesc = (string)rs.Fields["VoidDesc"].Value;
				m_JournalListItem.Modified = (DateTime)rs.Fields["Modified"].Value;
				m_JournalListItem.ModifiedBy = (string)rs.Fields["ModifiedBy"].Value;
				m_JournalListItem.AddedDate = (DateTime)rs.Fields["AddedDate"].Value;
				m_JournalListItem.CostType = (int)rs.Fields["CostType"].Value;
				m_JournalListItem.Account = (string)rs.Fields["Account"].Value;
				m_JournalListItem.AccountDesc = (string)rs.Fields["AccountDesc"].Value;
				m_JournalListItem.AcctCatDesc = (string)rs.Fields["AcctCatDesc"].Value;
				// JobName, Dept, DeptDesc and JobClassName may be NULL and become empty strings.
				// The other columns are cast directly, so a NULL in any of them throws.
				m_JournalListItem.JobName = (rs.Fields["JobName"].Value == System.DBNull.Value ? "" : (string)rs.Fields["JobName"].Value);
				m_JournalListItem.Units = (decimal)(double)rs.Fields["Units"].Value;
				m_JournalListItem.Dept = (rs.Fields["Dept"].Value == System.DBNull.Value ? "" : (string)rs.Fields["Dept"].Value);
				m_JournalListItem.DeptDesc=(rs.Fields["DeptDesc"].Value == System.DBNull.Value ? "" : (string)rs.Fields["DeptDesc"].Value);
                m_JournalListItem.JobClassName = (rs.Fields["JobClassName"].Value == System.DBNull.Value ? "" : (string)rs.Fields["JobClassName"].Value);

				model.JournalListItems.Add(m_JournalListItem);

				rs.MoveNext();
			}

			rs.Close();

			return model;
		}
	}
}
