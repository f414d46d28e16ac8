/*
 * Reads and writes the per-tech position rows of the MobPosition table, keyed by the Tech column.
 * The public Load, Add, Modify, Delete and List methods hand off to protected or overloaded
 * versions that build SQL and walk a Recordset. ReadFields fills a model from one row and records
 * its key in OriginalTech, and ModifyModel compares the two to rename the key before writing. List
 * reads only the requested columns and can stop part way when its token is cancelled.
 */
using SolveTia.Models;
using SolveTia.Exceptions;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading;
using SolveTia;

namespace SolveTia.SQLControllers
{
	public class MobilePositionController : SQLControllerBase
	{
		/// <summary>
		/// Throws ESCRecordNotFoundException when no row has this Tech.
		/// </summary>
		public static MobilePositionModel Load(string Tech)
		{
			return (LoadModel(Tech));
		}
		public static void Add(MobilePositionModel model)
		{
			AddModel(model);
		}
		public static void Modify(MobilePositionModel model)
		{
			ModifyModel(model);
		}
		public static void Delete(string Tech)
		{
			DeleteModel(Tech);
		}
		public static List<MobilePositionModel> List()
		{
			return (List(new SQLControllerListCriteriaModel()));
		}
	
		#region Controller Definitions
		/// <summary>
		/// A forward-only, read-only cursor is enough because only one row is read. The recordset
		/// is closed before the throw so the not-found path leaves no cursor open.
		/// </summary>
		protected static MobilePositionModel LoadModel(string Tech)
		{
			MobilePositionModel result = new MobilePositionModel();
			
			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM [MobPosition] WHERE [Tech] = '" + Conn.SQLStr(Tech) + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);
			if (rs.EOF)
			{
				rs.Close();
				throw new ESCRecordNotFoundException("Could not find MobilePosition");
			}
			ReadFields(rs, result);
			rs.Close();
			
			return (result);
		}
		/// <summary>
		/// Validate runs before any database access. The same updatable recordset serves both as
		/// the existence check and as the insert target, so a row with a matching Tech makes it
		/// throw ESCRecordAlreadyExistsException without writing anything.
		/// </summary>
		protected static void AddModel(MobilePositionModel model)
		{
			model.Validate();
			
			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM [MobPosition] WHERE [Tech] = '" + Conn.SQLStr(model.Tech) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
			if (!rs.EOF)
			{
				rs.Close();
				throw new ESCRecordAlreadyExistsException("MobilePosition already exists");
			}
			rs.AddNew();
			WriteFields(rs, model);
			rs.Update();
			rs.Close();
		}
		protected static void ModifyModel(MobilePositionModel model)
		{
			model.Validate();
			
			// The key is renamed first with a direct UPDATE, so the SELECT below finds the row
			// under the new Tech. For example, OriginalTech "A" and Tech "B" turn row A into B,
			// and then its other fields are written. Any failure of the UPDATE is reported as
			// ESCRecordAlreadyExistsException, whatever its cause.
			if (model.Tech != model.OriginalTech)
			{
				try
				{
					Conn.Execute("UPDATE [MobPosition] SET [Tech] = '" + Conn.SQLStr(model.Tech) + "' WHERE [Tech] = '" + Conn.SQLStr(model.OriginalTech) + "'");
				}
				catch
				{
					throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
				}
			}
			
			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM [MobPosition] WHERE [Tech] = '" + Conn.SQLStr(model.Tech) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
			if (rs.EOF)
			{
				rs.Close();
				throw new ESCRecordNotFoundException("Could not find MobilePosition");
			}
			rs.Edit();
			WriteFields(rs, model);
			rs.Update();
			rs.Close();
		}
		protected static void DeleteModel(string Tech)
		{
			// No existence check is made here, unlike Load and Modify, and a Tech with no row
			// raises nothing in this method.
			Conn.Execute("DELETE FROM [MobPosition] WHERE [Tech] = '" + Conn.SQLStr(Tech) + "'");
		}
		/// <summary>
		/// The new token source is never cancelled, so this overload always reads to the last row.
		/// </summary>
		public static List<MobilePositionModel> List(SQLControllerListCriteriaModel criteria)
		{
			CancellationTokenSource cancellationToken = new CancellationTokenSource();

			return (List(cancellationToken, (criteria)));
		}
		public static List<MobilePositionModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
		{
			StringBuilder sql = new StringBuilder();
			List<string> testFieldList = null;
			// An empty FieldList selects all six columns. Otherwise the caller's list both shapes
			// the query and decides which properties are filled. Contains compares names exactly
			// and case-sensitively, so FieldList ["Tech","Speed"] fills only Tech and Speed, and
			// the other properties keep the model's defaults.
			if (criteria.FieldList.Count == 0)
			{
				testFieldList = new List<string>();
				testFieldList.Add("Tech");
				testFieldList.Add("Latitude");
				testFieldList.Add("Longitude");
				testFieldList.Add("CapturedDate");
				testFieldList.Add("Course");
				testFieldList.Add("Speed");
			}
			else
			{
				testFieldList = (criteria.FieldList);
			}
			sql.Append(BuildListQuery("MobPosition", criteria, testFieldList));
	
			Recordset rs = new Recordset();
			List<MobilePositionModel> result = new List<MobilePositionModel>();

			rs.Open(sql.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);

			// Cancellation is checked once after the query opens and again after each row. A
			// cancel discards the rows read so far and throws TaskCanceledException.
			if (cancellationToken.IsCancellationRequested)
			{
				rs.Close();
				throw (new System.Threading.Tasks.TaskCanceledException());
			}
			while (!rs.EOF)
			{
				MobilePositionModel model = new MobilePositionModel();
				
				if (testFieldList.Contains("Tech")) model.Tech = ReadString(rs, "Tech");
				if (testFieldList.Contains("Latitude")) model.Latitude = ReadInteger(rs, "Latitude");
				if (testFieldList.Contains("Longitude")) model.Longitude = ReadInteger(rs, "Longitude");
				if (testFieldList.Contains("CapturedDate")) model.CapturedDate = ReadDateTimeNull(rs, "CapturedDate");
				// Course and Speed are read as double and converted to decimal. WriteFields
				// converts them back to double.
				if (testFieldList.Contains("Course")) model.Course = (decimal)ReadDouble(rs, "Course");
				if (testFieldList.Contains("Speed")) model.Speed = (decimal)ReadDouble(rs, "Speed");
				
				result.Add(model);
				rs.MoveNext();
				if (cancellationToken.IsCancellationRequested)
				{
					rs.Close();
					throw (new System.Threading.Tasks.TaskCanceledException());
				}
			}
			rs.Close();

			return (result);
		}
		
		/// <summary>
		/// Copying Tech into OriginalTech is what lets ModifyModel detect a rename. List never sets
		/// OriginalTech, so only models from Load carry it.
		/// </summary>
		private static void ReadFields(Recordset rs, MobilePositionModel model)
		{
			model.Tech = ReadString(rs, "Tech");
			model.OriginalTech = model.Tech;
			model.Latitude = ReadInteger(rs, "Latitude");
			model.Longitude = ReadInteger(rs, "Longitude");
			model.CapturedDate = ReadDateTimeNull(rs, "CapturedDate");
			model.Course = (decimal)ReadDouble(rs, "Course");
			model.Speed = (decimal)ReadDouble(rs, "Speed");
			
			// Setting OperationState to None marks the model as matching the stored row.
			// WriteFields does the same after a write.
			model.OperationState = BaseModel.OperationStateEnum.None;
		}
		private static void WriteFields(Recordset rs, MobilePositionModel model)
		{
			Write(rs, "Tech", model.Tech);
			Write(rs, "Latitude", model.Latitude);
			Write(rs, "Longitude", model.Longitude);
			Write(rs, "CapturedDate", model.CapturedDate);
			Write(rs, "Course", (double)model.Course);
			Write(rs, "Speed", (double)model.Speed);
			
			model.OperationState = BaseModel.OperationStateEnum.None;
		}
		#endregion
	}
}
