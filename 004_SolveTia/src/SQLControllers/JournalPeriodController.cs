/*
 * Reads and writes accounting-period rows of the FinPeriod table through ADO recordsets on the
 * shared Conn connection, mapping each row to a JournalPeriodModel with its PeriodID key, its
 * FiscalID, its Counter and its begin and end dates. Load, Modify and Delete find a row by
 * PeriodID. Both public List overloads open a query, pass the recordset to the private
 * List(Recordset) reader, and then close it.
 */
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;
using System;
using System.Collections.Generic;
using System.Linq;

namespace SolveTia.SQLControllers
{
	public class JournalPeriodController : SQLControllerBase
	{
		public static JournalPeriodModel Load(string ID)
		{
			Recordset rs = new Recordset();
			JournalPeriodModel model=new JournalPeriodModel();
			
			rs.Open("SELECT * FROM FinPeriod WHERE [PeriodID] = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly);
			// Only the first matching row is read. If none matches, the recordset is closed and
			// ESCRecordNotFoundException is thrown.
			if (!rs.EOF)
			{
				model.PeriodID=(string)rs.Fields["PeriodID"].Value;
				model.FiscalID=(string)rs.Fields["FiscalID"].Value;
				model.Counter=(int)rs.Fields["Counter"].Value;
				model.DateBegin=(DateTime)rs.Fields["DateBegin"].Value;
				model.DateEnd=(DateTime)rs.Fields["DateEnd"].Value;
			}
			else
			{
				rs.Close();
				throw new ESCRecordNotFoundException("Period ID doesn't exist: " + ID);
			}
			rs.Close();

			return model;
		}

		/// <summary>
		/// Unlike a fiscal year, the key comes from model.PeriodID as the caller supplied it, so
		/// the caller must set it.
		/// </summary>
		public static void Add(JournalPeriodModel model)
		{
			Recordset rs = new Recordset();
			// The query selects the row with this PeriodID to get an updatable keyset recordset,
			// and AddNew then appends a new row to it.
			rs.Open("SELECT * FROM FinPeriod WHERE [PeriodID] = '" + Conn.SQLStr(model.PeriodID) + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic);
			rs.AddNew();
			rs.Fields["PeriodID"].Value=model.PeriodID;
			rs.Fields["FiscalID"].Value=model.FiscalID;
			rs.Fields["Counter"].Value=model.Counter;
			rs.Fields["DateBegin"].Value=model.DateBegin;
			rs.Fields["DateEnd"].Value=model.DateEnd;
			rs.Update();
			rs.Close();
		}

		public static void Modify(JournalPeriodModel model)
		{
			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM FinPeriod WHERE [PeriodID] = '" + Conn.SQLStr(model.PeriodID) + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic);
			if (rs.EOF)
				throw new ESCRecordNotFoundException("Could not find Period ID " + model.PeriodID);
			rs.Edit();
			rs.Fields["PeriodID"].Value=model.PeriodID;
			rs.Fields["FiscalID"].Value=model.FiscalID;
			rs.Fields["Counter"].Value=model.Counter;
			rs.Fields["DateBegin"].Value=model.DateBegin;
			rs.Fields["DateEnd"].Value=model.DateEnd;
			rs.Update();
			rs.Close();
		}

		public static void Delete(string ID)
		{
			Recordset rs=new Recordset();
			Conn.Execute("DELETE FROM FinPeriod WHERE PeriodID = '" + Conn.SQLStr(ID) + "'");
		}

		public static List<JournalPeriodModel> List()
		{
			Recordset rs = new Recordset();
			// Sorted with PeriodID descending first, then Counter descending for rows that share a
			// PeriodID.
			rs.Open("SELECT * FROM FinPeriod ORDER BY [PeriodID] DESC, [Counter] DESC", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly);
			List<JournalPeriodModel> listRet = List(rs);
			rs.Close();

			return listRet;
		}

		public static List<JournalPeriodModel> List(string FiscalID)
		{
			Recordset rs = new Recordset();
			// Returns the periods of one fiscal year in ascending Counter order. An unknown
			// FiscalID gives an empty list.
			rs.Open("SELECT * FROM FinPeriod WHERE FiscalID = '" + Conn.SQLStr(FiscalID) + "' ORDER BY [Counter]", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly);
			List<JournalPeriodModel> listRet = List(rs);
			rs.Close();

			return listRet;
		}

		/// <summary>
		/// Walks from the current position to EOF and never closes the recordset, so each caller
		/// closes it after this method returns.
		/// </summary>
		private static List<JournalPeriodModel> List(Recordset rs)
		{
			//Create the collection to return
			List<JournalPeriodModel> listRet=new List<JournalPeriodModel>();

			while (!rs.EOF==true)
			{
				//Create a model to populate from the recordset and insert into the collection to return
				JournalPeriodModel model=new JournalPeriodModel();
				
				model.PeriodID=(string)rs.Fields["PeriodID"].Value;
				model.FiscalID=(string)rs.Fields["FiscalID"].Value;
				model.Counter=(int)rs.Fields["Counter"].Value;
				model.DateBegin=(DateTime)rs.Fields["DateBegin"].Value;
				model.DateEnd=(DateTime)rs.Fields["DateEnd"].Value;

				listRet.Add(model);
			
				rs.MoveNext();
			}
			
			return listRet;
		}
	}
}
