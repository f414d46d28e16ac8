/*
 * Saves, loads and deletes signature records by calling the Signature_Add, Signature_Modify,
 * Signature_Delete and Signature_Return stored procedures through ADODB Command objects on
 * Conn.BaseConnection(). Add and Modify share WriteParameters, which appends four input parameters
 * in a fixed order and replaces null text with an empty string. Load reads the first row that
 * Signature_Return returns and throws ESCRecordNotFoundException when there is none.
 */
using System.Data.SqlClient;
using System;
using System.Linq;
using System.Net.Http;
using System.Runtime.Serialization.Json;
using Newtonsoft.Json;
using SolveTia.Models;
using SolveTia.Exceptions;
using ADODB;
using System.Windows.Forms;
using System.Windows;
using System.ServiceModel;



namespace SolveTia.SQLControllers
{
    /// <summary>
    /// Every method builds a new Command, so no parameters carry over from one call to the next.
    /// </summary>
    public class SignatureController : SQLControllerBase
    {
        public static void Add(SignatureModel model)
        {
            ADODB.Command cmd = new ADODB.Command();
            cmd.ActiveConnection = Conn.BaseConnection();
            cmd.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc;
            cmd.CommandText = "Signature_Add";

            // Add and Modify both use this method, so the two procedures always receive the same
            // parameters in the order ID, SignatureData, ContractTitle, Contract.
            WriteParameters(model, cmd);

            object recordsAffected;
            object parameters = System.Type.Missing;
            // Passing Type.Missing as the parameters argument makes Execute use the Parameters
            // collection appended above; -1 leaves the execute options unspecified.
            cmd.Execute(out recordsAffected, ref parameters, -1);
        }

        public static void Modify(SignatureModel model)
        {
            ADODB.Command cmd = new ADODB.Command();
            cmd.ActiveConnection = Conn.BaseConnection();
            cmd.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc;
            cmd.CommandText = "Signature_Modify";

            WriteParameters(model, cmd);

            object recordsAffected;
            object parameters = System.Type.Missing;
            cmd.Execute(out recordsAffected, ref parameters, -1);
        }

        private static void WriteParameters(SignatureModel model, ADODB.Command cmd)
        {
            // ID is declared with a size of 36 characters here, while Delete and Load declare it
            // with a size of 999.
            cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Size: 36, Value: model.ID));
            // The text parameters are declared with Int32.MaxValue as their size, so the parameter
            // definition does not cap the length of the signature or contract text.
            cmd.Parameters.Append(cmd.CreateParameter("SignatureData", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Size: Int32.MaxValue, Value: FixString(model.SignatureData)));
            cmd.Parameters.Append(cmd.CreateParameter("ContractTitle", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Size: Int32.MaxValue, Value: FixString(model.ContractTitle)));
            cmd.Parameters.Append(cmd.CreateParameter("Contract", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Size: Int32.MaxValue, Value: FixString(model.Contract)));
        }

        /// <summary>
        /// Maps null and empty to "", so null becomes "" and "abc" stays "abc", and the text
        /// parameters never carry a null value.
        /// </summary>
        private static string FixString(string s)
        {
            if (string.IsNullOrEmpty(s)) return "";
            else return s;
        }

        public static void Delete(string ID)
        {
            ADODB.Command cmd = new ADODB.Command();
            cmd.ActiveConnection = Conn.BaseConnection();
            cmd.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc;
            cmd.CommandText = "Signature_Delete";

            cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Size: 999, Value: ID));

            object recordsAffected;
            object parameters = System.Type.Missing;
            cmd.Execute(out recordsAffected, ref parameters, -1);
        }

        public static SignatureModel Load(string ID)
        {
            ADODB.Command cmd = new ADODB.Command();
            cmd.ActiveConnection = Conn.BaseConnection();
            cmd.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc;
            cmd.CommandText = "Signature_Return";

            cmd.Parameters.Append(cmd.CreateParameter("ID", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, Size: 999, Value: ID));

            object recordsAffected;
            object parameters = System.Type.Missing;
            // The procedure's result comes back as a recordset, and only its current first row is
            // read.
            ADODB.Recordset rs = cmd.Execute(out recordsAffected, ref parameters, -1);

            if (rs.EOF == true)
            {
                rs.Close();
                throw new ESCRecordNotFoundException("Could not locate signature record " + ID);
            }

            SignatureModel model = new SignatureModel();
            // Each field value is cast directly to string before the recordset is closed.
            model.ID = (string)rs.Fields["ID"].Value;
            model.SignatureData = (string)rs.Fields["SignatureData"].Value;
            model.ContractTitle = (string)rs.Fields["ContractTitle"].Value;
            model.Contract = (string)rs.Fields["Contract"].Value;
            rs.Close();

            return model;
        }
    }
}
