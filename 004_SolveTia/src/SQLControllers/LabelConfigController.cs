using ADODB;
using SolveTia.Exceptions;
using SolveTia.Models;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using static SolveTia.Exceptions.ESCException;
using static SolveTia.Models.BaseModel;

namespace SolveTia.SQLControllers
{
	public class LabelConfigController : SQLControllerBase
	{
		public static LabelConfigModel Load(string Name)
		{
			return LoadModel(Name);
		}

		public static void Add(LabelConfigModel model)
		{
			AddModel(model);
		}

		public static void Modify(LabelConfigModel model)
		{
			ModifyModel(model);
		}

		public static void Delete(string Name)
		{
			DeleteModel(Name);
		}

		public static List<LabelConfigModel> List()
		{
			return List(new SQLControllerListCriteriaModel());
		}

		protected static LabelConfigModel LoadModel(string Name)
		{
			LabelConfigModel model = new LabelConfigModel();

			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM [LabelCFG] WHERE [Name] = '" + Conn.SQLStr(Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly);
			if (rs.EOF)
			{
				rs.Close();
				throw new ESCRecordNotFoundException("Could not find LabelConfig");
			}

			ReadFields(rs, model);

			rs.Close();

			return model;
		}

		protected static void AddModel(LabelConfigModel model)
		{
			model.Validate();

			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM [LabelCFG] WHERE [Name] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic);

			if (!rs.EOF)
			{
				rs.Close();
				throw new ESCRecordAlreadyExistsException("LabelConfig already exists");
			}

			rs.AddNew();
			WriteFields(rs, model);
			rs.Update();

			rs.Close();
		}

		protected static void ModifyModel(LabelConfigModel model)
		{
			model.Validate();

			if (model.Name != model.OriginalName)
			{
				try
				{
					Conn.Execute("UPDATE [LabelCFG] SET [Name] = '" + Conn.SQLStr(model.Name) + "' WHERE [Name] = '" + Conn.SQLStr(model.OriginalName) + "'");
				}
				catch (Exception)
				{
					throw new ESCRecordAlreadyExistsException("Could not change the name of the item.  The item you specified may already exist.");
				}
			}

			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM [LabelCFG] WHERE [Name] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic);
			if (rs.EOF)
			{
				rs.Close();
				throw new ESCRecordNotFoundException("Could not find LabelConfig");
			}


			rs.Edit();
			WriteFields(rs, model);
			rs.Update();

			rs.Close();
		}

		protected static void DeleteModel(string Name)
		{
			Conn.Execute("DELETE FROM [LabelCFG] WHERE [Name] = '" + Conn.SQLStr(Name) + "'");
		}

		protected static List<LabelConfigModel> List(SQLControllerListCriteriaModel criteria)
		{
			StringBuilder sbQuery = new StringBuilder();
			List<string> lstColumns = new List<string>();

			//Add columns to return on the list
			lstColumns.Add("Name");
			lstColumns.Add("Top");
			lstColumns.Add("Left");
			lstColumns.Add("Width");
			lstColumns.Add("Height");
			lstColumns.Add("Across");
			lstColumns.Add("Down");
			lstColumns.Add("Landscape");

			//Build the query
			sbQuery.Append(BuildListQuery("LabelCFG", criteria, lstColumns));

			//Open a recordset using the query
			Recordset rs = new Recordset();
			List<LabelConfigModel> listRet = new List<LabelConfigModel>();
			rs.Open(sbQuery.ToString(), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly);

			//Populate the result collection list 
			while (!rs.EOF == true)
			{
				LabelConfigModel model = new LabelConfigModel();
				model.Name = ReadString(rs, "Name");
				model.TopMargin = (decimal)ReadDouble(rs, "Top");
				model.LeftMargin = (decimal)ReadDouble(rs, "Left");
				model.Width = (decimal)ReadDouble(rs, "Width");
				model.Height = (decimal)ReadDouble(rs, "Height");
				model.Across = (decimal)ReadDouble(rs, "Across");
				model.Down = (decimal)ReadDouble(rs, "Down");
				model.Landscape = ReadBoolean(rs, "Landscape");
				listRet.Add(model);

				rs.MoveNext();
			}

			//Close the recordset and return the collection
			rs.Close();
			return listRet;
		}

		/// <summary>
		/// Used to populate a model from a recordset
		/// This method does not call MoveFirst, Close, or MoveNext on the recordset.
		/// </summary>
		/// <param name="rs">Recordset.  Must be Open</param>
		/// <param name="model">Model to be populated.  The model's values will be overwritted with the recordset values</param>
		private static void ReadFields(Recordset rs, LabelConfigModel model)
		{
			model.Name = ReadString(rs, "Name");
			model.OriginalName = model.Name;
			model.TopMargin = (decimal)ReadDouble(rs, "Top");
			model.LeftMargin = (decimal)ReadDouble(rs, "Left");
			model.Width = (decimal)ReadDouble(rs, "Width");
			model.Height = (decimal)ReadDouble(rs, "Height");
			model.Across = (decimal)ReadDouble(rs, "Across");
			model.Down = (decimal)ReadDouble(rs, "Down");
			model.Landscape = ReadBoolean(rs, "Landscape");

			model.OperationState = OperationStateEnum.None;
		}

		/// <summary>
		/// Used to write a model to a recordset
		/// </summary>
		/// <param name="rs">Recordset.  Be sure to call AddNew or Edit, before, and Update after, this method call</param>
		/// <param name="model">Model to use as a source.  The recordset will be populated with the values of this model</param>
		private static void WriteFields(Recordset rs, LabelConfigModel model)
		{
			Write(rs, "Name", model.Name);
			Write(rs, "Top", (double)model.TopMargin);
			Write(rs, "Left", (double)model.LeftMargin);
			Write(rs, "Width", (double)model.Width);
			Write(rs, "Height", (double)model.Height);
			Write(rs, "Across", (double)model.Across);
			Write(rs, "Down", (double)model.Down);
			Write(rs, "Landscape", model.Landscape);

			model.OperationState = OperationStateEnum.None;
		}
	}
}
