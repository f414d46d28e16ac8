/*
 * Reads and writes fiscal-year rows of the FinFiscal table through ADO recordsets on the shared
 * Conn connection, mapping the FiscalID, Counter, Name and FiscalStart columns to a
 * JournalFiscalYearModel. Both Load overloads find one row, either by the numeric Counter or by
 * the FiscalID string key, and pass it to ReadFields, while List maps every row itself in Counter
 * order. Add generates the FiscalID key itself, while Modify and Delete find the row by the
 * model's existing FiscalID.
 */
using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;
using System;
using System.Collections.Generic;
using System.Linq;
using static SolveTia.Exceptions.ESCException;

namespace SolveTia.SQLControllers
{
	public class JournalFiscalYearController : SQLControllerBase
	{
		/// <summary>
		/// Counter is an int, so it is added to the query without quotes or escaping. The recordset
		/// is closed on both paths before the method returns or throws, and if several rows share
		/// the Counter, only the first is read.
		/// </summary>
		public static JournalFiscalYearModel Load(int Counter)
		{
			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM FinFiscal WHERE [Counter] = " + Counter.ToString(), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly);
			if (!rs.EOF)
			{
				JournalFiscalYearModel model=ReadFields(rs);
				rs.Close();
				return model;
			}
			else
			{
				rs.Close();
				throw new ESCRecordNotFoundException("Fiscal Counter doesn't exist: " + Counter);
			}
		}

		public static JournalFiscalYearModel Load(string ID)
		{
			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM FinFiscal WHERE [FiscalID] = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly);
			if (!rs.EOF)
			{
				JournalFiscalYearModel model=ReadFields(rs);
				rs.Close();
				return model;
			}
			else
			{
				rs.Close();
				throw new ESCRecordNotFoundException("Fiscal ID doesn't exist: " + ID);
			}
		}

		/// <summary>
		/// Reads only the current row and leaves the cursor where it is, so the caller decides when
		/// to close. A NULL in any of the four columns makes its cast throw.
		/// </summary>
		private static JournalFiscalYearModel ReadFields(Recordset rs)
		{
			//Create a model to populate from the recordset
			JournalFiscalYearModel model=new JournalFiscalYearModel();
			
			model.FiscalID=(string)rs.Fields["FiscalID"].Value;
			model.Counter=(int)rs.Fields["Counter"].Value;
			model.Name=(string)rs.Fields["Name"].Value;
			model.StartDate=(DateTime)rs.Fields["FiscalStart"].Value;

			return model;
		}

		public static void Add(JournalFiscalYearModel model)
		{
			Recordset rs = new Recordset();
			// The caller's FiscalID is replaced with a new GUID, so after Add the model holds the
			// key that was stored.
			model.FiscalID=Guid.NewGuid().ToString();
			// The GUID was just generated, so this query matches no row. It only opens an
			// updatable keyset recordset for AddNew.
			rs.Open("SELECT * FROM FinFiscal WHERE [FiscalID] = '" + model.FiscalID + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic);
			rs.AddNew();
			rs.Fields["FiscalID"].Value=model.FiscalID;
			rs.Fields["Counter"].Value=model.Counter;
			rs.Fields["Name"].Value=model.Name;
			rs.Fields["FiscalStart"].Value=model.StartDate;
			rs.Update();
			rs.Close();
		}

		public static void Modify(JournalFiscalYearModel model)
		{
			if (string.IsNullOrEmpty(model.Name))
				throw new ESCValidationException("You must specify a name");

			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM FinFiscal WHERE [FiscalID] = '" + Conn.SQLStr(model.FiscalID) + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic);
			if (rs.EOF)
				throw new ESCRecordNotFoundException("Could not find Fiscal ID " + model.FiscalID);
			rs.Edit();
			// FiscalID is written back with the same value the row was found by, so the key does
			// not change.
			rs.Fields["FiscalID"].Value=model.FiscalID;
			rs.Fields["Counter"].Value=model.Counter;
			rs.Fields["Name"].Value=model.Name;
			rs.Fields["FiscalStart"].Value=model.StartDate;
			rs.Update();
			rs.Close();
		}

		public static void Delete(string ID)
		{
			Recordset rs=new Recordset();
			Conn.Execute("DELETE FROM FinFiscal WHERE FiscalID = '" + Conn.SQLStr(ID) + "'");
		}

		public static List<JournalFiscalYearModel> List()
		{
			Recordset rs=new Recordset();
			List<JournalFiscalYearModel> listRet=new List<JournalFiscalYearModel>();
			
			//Get all rows in table name.  Sorting criteria may be added to the end is necessary
			rs.Open("SELECT * FROM FinFiscal ORDER BY [Counter]", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly);

			// An empty table gives an empty list. The field mapping inside the loop repeats
			// ReadFields.
			while (!rs.EOF==true)
			{
				//Create a model to populate from the recordset and insert into the collection to return
				JournalFiscalYearModel model=new JournalFiscalYearModel();
				
				model.FiscalID=(string)rs.Fields["FiscalID"].Value;
				model.Counter=(int)rs.Fields["Counter"].Value;
				model.Name=(string)rs.Fields["Name"].Value;
				model.StartDate=(DateTime)rs.Fields["FiscalStart"].Value;
				
				listRet.Add(model);
			
				rs.MoveNext();
			}
			
			rs.Close();
			
			return listRet;
		}
	}
}
