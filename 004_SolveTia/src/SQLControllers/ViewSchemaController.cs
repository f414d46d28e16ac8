/*
 * Describes the columns of a named view. It calls the View_Schema stored procedure and turns each
 * returned row into a ViewSchemaFieldModel. The row's DataType text is mapped onto the filter
 * model's DataType and FieldType pair, and its size, decimal positions and name are copied; the
 * name also serves as alias and description. A failure while building a row closes the recordset
 * and rethrows.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using SolveTia.SQLControllers;
using SolveTia.Models;

namespace SolveTia.SQLControllers
{
    public class ViewSchemaController : SQLControllerBase
    {

        /// <summary>
        /// NameOfView goes in as the procedure's single varchar input parameter, declared with a
        /// size of 999.
        /// </summary>
        public static List<ViewSchemaFieldModel> List(String NameOfView)
        {
            List<ViewSchemaFieldModel> recs = new List<ViewSchemaFieldModel>();
            ADODB.Command cmd = new ADODB.Command();
            cmd.ActiveConnection = Conn.BaseConnection();
            cmd.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc;
            cmd.CommandText = "View_Schema";
            cmd.Parameters.Append(cmd.CreateParameter("NameOfView", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 999, NameOfView));
            // Execute takes RecordsAffected as out and Parameters as ref, so both receive
            // Type.Missing and the parameter appended above is used; -1 leaves the options
            // unspecified.
            Object ro = Type.Missing;
            Object parm = Type.Missing;
            ADODB.Recordset rs = cmd.Execute(out ro, ref parm, -1);
            while (!rs.EOF)
            {
                try
                {
                    ViewSchemaFieldModel rec = new ViewSchemaFieldModel();
                    // Type names are matched exactly and case-sensitively, so anything not listed,
                    // such as "DECIMAL" or "money", falls to the default and is treated as a
                    // string. Both "short" and "bit" become Boolean, and "double" becomes Decimal.
                    switch ((string)rs.Fields["DataType"].Value)
                    {
                        case "decimal":
                            rec.DataType = ReportViewFilterModel.DataTypeEnum.Decimal;
                            rec.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeDecimal;
                            break;
                        case "double":
                            rec.DataType = ReportViewFilterModel.DataTypeEnum.Decimal;
                            rec.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeDecimal;
                            break;
                        case "int":
                            rec.DataType = ReportViewFilterModel.DataTypeEnum.Integer;
                            rec.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeInteger;
                            break;
                        case "short":
                            rec.DataType = ReportViewFilterModel.DataTypeEnum.Boolean;
                            rec.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
                            break;
                        case "varchar":
                            rec.DataType = ReportViewFilterModel.DataTypeEnum.String;
                            rec.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeString;
                            break;
                        case "nvarchar":
                            rec.DataType = ReportViewFilterModel.DataTypeEnum.String;
                            rec.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeString;
                            break;
                        case "datetime":
                            rec.DataType = ReportViewFilterModel.DataTypeEnum.Date;
                            rec.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeDate;
                            break;
                        case "bit":
                            rec.DataType = ReportViewFilterModel.DataTypeEnum.Boolean;
                            rec.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
                            break;
                        default:
                            rec.DataType = ReportViewFilterModel.DataTypeEnum.String;
                            rec.FieldType = ReportViewFilterModel.FieldTypeEnum.TypeString;
                            break;
                    }
                    // These casts unbox, so DecimalPositions must arrive as a byte and DefinedSize
                    // as a 16-bit integer. Any other type, or DBNull, throws InvalidCastException,
                    // which the catch below handles.
                    rec.DecimalPositions = (Byte)rs.Fields["DecimalPositions"].Value;
                    rec.DefinedSize = (Int16)rs.Fields["DefinedSize"].Value;
                    rec.Name = (string)rs.Fields["Name"].Value;
                    // Alias and Description start out equal to the column name.
                    rec.Alias = rec.Name;
                    rec.Description = rec.Name;
                    recs.Add(rec);
                }
                catch(Exception e)
                {
                    // Closing before rethrowing leaves no open recordset when a row cannot be
                    // converted; rows already added are lost with the exception.
                    rs.Close();
                    throw e;
                }

                rs.MoveNext();

            }

            rs.Close();

            return recs;
        }
    }
}
