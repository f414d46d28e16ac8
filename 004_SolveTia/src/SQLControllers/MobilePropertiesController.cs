/*
 * Stores the mobile settings in the MobProp table as a single row. Save opens the table and edits
 * the current row, or adds one when the table is empty, then writes every property and updates.
 * Load reads that row into a new model, or returns an untouched model when the table has no rows.
 * Boolean settings are stored as 0 or -1, and Load reads any nonzero value as true. Load unboxes
 * each field with a fixed type, some as double then truncated, some as int, short or string, so
 * each column must come back in exactly that type. A boxed value of any other type makes the cast
 * throw InvalidCastException.
 */
using SolveTia.Models;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
	public class MobilePropertiesController : SQLControllerBase
	{
		/// <summary>
		/// The model is not validated here, so whatever it holds is written.
		/// </summary>
		public static void Save(MobilePropertiesModel model)
		{
			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM MobProp", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
			// On an empty table a row is created; otherwise the current row is edited. Load reads
			// that same first row.
			if(rs.EOF) rs.AddNew(); else rs.Edit();
			rs.Fields["CompStatus"].Value = model.CompleteStatus;
			rs.Fields["MaxCalls"].Value = model.MaxCallsPerTech;
			rs.Fields["InvType"].Value = model.InvoiceType;
			rs.Fields["Copies"].Value = model.Copies;
			// True is stored as -1 and false as 0. The same encoding is used for NewDisp, NewCust
			// and EditStatusTime below.
			if(!model.FlatRateTaxPrint)
				rs.Fields["FRTax"].Value = 0;
			else
				rs.Fields["FRTax"].Value = -1;
			rs.Fields["TopOffset"].Value = model.TopOffset;
			rs.Fields["LeftOffset"].Value = model.LeftOffset;
			rs.Fields["CheckPay"].Value = model.PaymentMethodCheck;
			rs.Fields["CashPay"].Value = model.PaymentMethodCash;
			rs.Fields["CCPay"].Value = model.PaymentMethodCreditCard;
			rs.Fields["MCPay"].Value = model.PaymentMethodMasterCard;
			rs.Fields["VisaPay"].Value = model.PaymentMethodVisa;
			rs.Fields["DiscPay"].Value = model.PaymentMethodDiscover;
			rs.Fields["AMEXPay"].Value = model.PaymentMethodAMEX;
			// HistNmbr and DayAdv are written as given. Load reads HistNmbr as a double but DayAdv
			// as an int.
			rs.Fields["HistNmbr"].Value = model.NumberOfHistoryRecords;
			rs.Fields["DayAdv"].Value = model.DaysInAdvanceToSend;
			if(!model.AllowNewDispatch)
				rs.Fields["NewDisp"].Value = 0;
			else
				rs.Fields["NewDisp"].Value = -1;
			if(!model.AllowNewCustomer)
				rs.Fields["NewCust"].Value = 0;
			else
				rs.Fields["NewCust"].Value = -1;
			// The message, field-slot and server settings below map one property to one column
			// with no conversion.
			rs.Fields["Port"].Value = model.Port;
			rs.Fields["CustFld1"].Value = model.CustomerField1;
			rs.Fields["CustFld2"].Value = model.CustomerField2;
			rs.Fields["CustFld3"].Value = model.CustomerField3;
			rs.Fields["CustFld4"].Value = model.CustomerField4;
			rs.Fields["CustFld5"].Value = model.CustomerField5;
			rs.Fields["CustFld6"].Value = model.CustomerField6;
			rs.Fields["CustFld7"].Value = model.CustomerField7;
			rs.Fields["CustFld8"].Value = model.CustomerField8;
			rs.Fields["CustFld9"].Value = model.CustomerField9;
			rs.Fields["CustFld10"].Value = model.CustomerField10;
			rs.Fields["EquipFld1"].Value = model.EquipmentField1;
			rs.Fields["EquipFld2"].Value = model.EquipmentField2;
			rs.Fields["EquipFld3"].Value = model.EquipmentField3;
			rs.Fields["EquipFld4"].Value = model.EquipmentField4;
			rs.Fields["EquipFld5"].Value = model.EquipmentField5;
			rs.Fields["EquipFld6"].Value = model.EquipmentField6;
			rs.Fields["EquipFld7"].Value = model.EquipmentField7;
			rs.Fields["EquipFld8"].Value = model.EquipmentField8;
			rs.Fields["EquipFld9"].Value = model.EquipmentField9;
			rs.Fields["EquipFld10"].Value = model.EquipmentField10;
			rs.Fields["SAFld1"].Value = model.AgreementField1;
			rs.Fields["SAFld2"].Value = model.AgreementField2;
			rs.Fields["SAFld3"].Value = model.AgreementField3;
			rs.Fields["SAFld4"].Value = model.AgreementField4;
			rs.Fields["SAFld5"].Value = model.AgreementField5;
			rs.Fields["SAFld6"].Value = model.AgreementField6;
			rs.Fields["SAFld7"].Value = model.AgreementField7;
			rs.Fields["SAFld8"].Value = model.AgreementField8;
			rs.Fields["SAFld9"].Value = model.AgreementField9;
			rs.Fields["SAFld10"].Value = model.AgreementField10;
			rs.Fields["HistFld1"].Value = model.HistoryField1;
			rs.Fields["HistFld2"].Value = model.HistoryField2;
			rs.Fields["HistFld3"].Value = model.HistoryField3;
			rs.Fields["HistFld4"].Value = model.HistoryField4;
			rs.Fields["HistFld5"].Value = model.HistoryField5;
			rs.Fields["HistFld6"].Value = model.HistoryField6;
			rs.Fields["HistFld7"].Value = model.HistoryField7;
			rs.Fields["HistFld8"].Value = model.HistoryField8;
			rs.Fields["HistFld9"].Value = model.HistoryField9;
			rs.Fields["HistFld10"].Value = model.HistoryField10;
			rs.Fields["MsgSubj1"].Value = model.MessageSubject1;
			rs.Fields["MsgSubj2"].Value = model.MessageSubject2;
			rs.Fields["MsgSubj3"].Value = model.MessageSubject3;
			rs.Fields["MsgSubj4"].Value = model.MessageSubject4;
			rs.Fields["MsgSubj5"].Value = model.MessageSubject5;
			rs.Fields["MsgSubj6"].Value = model.MessageSubject6;
			rs.Fields["MsgSubj7"].Value = model.MessageSubject7;
			rs.Fields["MsgSubj8"].Value = model.MessageSubject8;
			rs.Fields["MsgSubj9"].Value = model.MessageSubject9;
			rs.Fields["MsgSubj10"].Value = model.MessageSubject10;
			rs.Fields["MsgBody1"].Value = model.MessageBody1;
			rs.Fields["MsgBody2"].Value = model.MessageBody2;
			rs.Fields["MsgBody3"].Value = model.MessageBody3;
			rs.Fields["MsgBody4"].Value = model.MessageBody4;
			rs.Fields["MsgBody5"].Value = model.MessageBody5;
			rs.Fields["MsgBody6"].Value = model.MessageBody6;
			rs.Fields["MsgBody7"].Value = model.MessageBody7;
			rs.Fields["MsgBody8"].Value = model.MessageBody8;
			rs.Fields["MsgBody9"].Value = model.MessageBody9;
			rs.Fields["MsgBody10"].Value = model.MessageBody10;
			rs.Fields["GPSInterval"].Value = model.GPSInterval;
			rs.Fields["EquipSend"].Value = model.EquipmentSendWithDispatch;
			// The MapPointServerID property is stored in the MapPointServerIP column, and Load
			// reads it back from that column.
			rs.Fields["MapPointServerIP"].Value = model.MapPointServerID;
			rs.Fields["MapPointServerPort"].Value = model.MapPointServerPort;
			rs.Fields["UpdateFlags"].Value = model.UpdateFlags;
			if(!model.AllowEditStatusTime)
				rs.Fields["EditStatusTime"].Value = 0;
			else
				rs.Fields["EditStatusTime"].Value = -1;
			// Update commits the added or edited row before the recordset is closed.
			rs.Update();
			rs.Close();
		}
		/// <summary>
		/// An empty table gives back a model with default values and no exception, unlike
		/// MobilePositionController.Load.
		/// </summary>
		public static MobilePropertiesModel Load()
		{
			MobilePropertiesModel model = new MobilePropertiesModel();
			Recordset rs = new Recordset();
			rs.Open("SELECT * FROM MobProp", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly);
			if(!rs.EOF)
			{
				model.CompleteStatus = (string)rs.Fields["CompStatus"].Value;
				// The value is unboxed as double and then truncated toward zero, so a stored 7.9
				// becomes 7 calls. InvType, Copies and HistNmbr follow the same double-then-int
				// path.
				double td = (double)rs.Fields["MaxCalls"].Value;
				model.MaxCallsPerTech = (int)td;
				model.InvoiceType = (int)(double)rs.Fields["InvType"].Value;
				model.Copies = (int)(double)rs.Fields["Copies"].Value;
				// The double is truncated to int before the zero test, so a stored -1 gives true,
				// and any value between -1 and 1 exclusive, such as 0.5, truncates to 0 and gives
				// false.
				if((int)(double)rs.Fields["FRTax"].Value == 0)
					model.FlatRateTaxPrint = false;
				else
					model.FlatRateTaxPrint = true;
				// Converting the offsets from double to decimal keeps their fractional part,
				// unlike the int conversions above.
				model.TopOffset = (decimal)(double)rs.Fields["TopOffset"].Value;
				model.LeftOffset = (decimal)(double)rs.Fields["LeftOffset"].Value;
				model.PaymentMethodCheck = (string)rs.Fields["CheckPay"].Value;
				model.PaymentMethodCash = (string)rs.Fields["CashPay"].Value;
				model.PaymentMethodCreditCard = (string)rs.Fields["CCPay"].Value;
				model.PaymentMethodMasterCard = (string)rs.Fields["MCPay"].Value;
				model.PaymentMethodVisa = (string)rs.Fields["VisaPay"].Value;
				model.PaymentMethodDiscover = (string)rs.Fields["DiscPay"].Value;
				model.PaymentMethodAMEX = (string)rs.Fields["AMEXPay"].Value;
				model.NumberOfHistoryRecords = (int)(double)rs.Fields["HistNmbr"].Value;
				// DayAdv is unboxed directly as int, not through double as HistNmbr is, so this
				// column must come back as a 32-bit integer.
				model.DaysInAdvanceToSend = (int)rs.Fields["DayAdv"].Value;
				// NewDisp, NewCust and EditStatusTime are unboxed as short. Saved -1 therefore
				// reads back as true, and 0 as false.
				if((short)rs.Fields["NewDisp"].Value == 0)
					model.AllowNewDispatch = false;
				else
					model.AllowNewDispatch = true;
				if((short)rs.Fields["NewCust"].Value == 0)
					model.AllowNewCustomer = false;
				else
					model.AllowNewCustomer = true;
				model.Port = (string)rs.Fields["Port"].Value;
				// The CustFld, EquipFld, SAFld and HistFld columns are all unboxed as int, so each
				// must arrive as a 32-bit integer.
				model.CustomerField1 = (int)rs.Fields["CustFld1"].Value;
				model.CustomerField2 = (int)rs.Fields["CustFld2"].Value;
				model.CustomerField3 = (int)rs.Fields["CustFld3"].Value;
				model.CustomerField4 = (int)rs.Fields["CustFld4"].Value;
				model.CustomerField5 = (int)rs.Fields["CustFld5"].Value;
				model.CustomerField6 = (int)rs.Fields["CustFld6"].Value;
				model.CustomerField7 = (int)rs.Fields["CustFld7"].Value;
				model.CustomerField8 = (int)rs.Fields["CustFld8"].Value;
				model.CustomerField9 = (int)rs.Fields["CustFld9"].Value;
				model.CustomerField10 = (int)rs.Fields["CustFld10"].Value;
				model.EquipmentField1 = (int)rs.Fields["EquipFld1"].Value;
				model.EquipmentField2 = (int)rs.Fields["EquipFld2"].Value;
				model.EquipmentField3 = (int)rs.Fields["EquipFld3"].Value;
				model.EquipmentField4 = (int)rs.Fields["EquipFld4"].Value;
				model.EquipmentField5 = (int)rs.Fields["EquipFld5"].Value;
				model.EquipmentField6 = (int)rs.Fields["EquipFld6"].Value;
				model.EquipmentField7 = (int)rs.Fields["EquipFld7"].Value;
				model.EquipmentField8 = (int)rs.Fields["EquipFld8"].Value;
				model.EquipmentField9 = (int)rs.Fields["EquipFld9"].Value;
				model.EquipmentField10 = (int)rs.Fields["EquipFld10"].Value;
				model.AgreementField1 = (int)rs.Fields["SAFld1"].Value;
				model.AgreementField2 = (int)rs.Fields["SAFld2"].Value;
				model.AgreementField3 = (int)rs.Fields["SAFld3"].Value;
				model.AgreementField4 = (int)rs.Fields["SAFld4"].Value;
				model.AgreementField5 = (int)rs.Fields["SAFld5"].Value;
				model.AgreementField6 = (int)rs.Fields["SAFld6"].Value;
				model.AgreementField7 = (int)rs.Fields["SAFld7"].Value;
				model.AgreementField8 = (int)rs.Fields["SAFld8"].Value;
				model.AgreementField9 = (int)rs.Fields["SAFld9"].Value;
				model.AgreementField10 = (int)rs.Fields["SAFld10"].Value;
				model.HistoryField1 = (int)rs.Fields["HistFld1"].Value;
				model.HistoryField2 = (int)rs.Fields["HistFld2"].Value;
				model.HistoryField3 = (int)rs.Fields["HistFld3"].Value;
				model.HistoryField4 = (int)rs.Fields["HistFld4"].Value;
				model.HistoryField5 = (int)rs.Fields["HistFld5"].Value;
				model.HistoryField6 = (int)rs.Fields["HistFld6"].Value;
				model.HistoryField7 = (int)rs.Fields["HistFld7"].Value;
				model.HistoryField8 = (int)rs.Fields["HistFld8"].Value;
				model.HistoryField9 = (int)rs.Fields["HistFld9"].Value;
				model.HistoryField10 = (int)rs.Fields["HistFld10"].Value;
				// The message subjects and bodies are cast to string.
				model.MessageSubject1 = (string)rs.Fields["MsgSubj1"].Value;
				model.MessageSubject2 = (string)rs.Fields["MsgSubj2"].Value;
				model.MessageSubject3 = (string)rs.Fields["MsgSubj3"].Value;
				model.MessageSubject4 = (string)rs.Fields["MsgSubj4"].Value;
				model.MessageSubject5 = (string)rs.Fields["MsgSubj5"].Value;
				model.MessageSubject6 = (string)rs.Fields["MsgSubj6"].Value;
				model.MessageSubject7 = (string)rs.Fields["MsgSubj7"].Value;
				model.MessageSubject8 = (string)rs.Fields["MsgSubj8"].Value;
				model.MessageSubject9 = (string)rs.Fields["MsgSubj9"].Value;
				model.MessageSubject10 = (string)rs.Fields["MsgSubj10"].Value;
				model.MessageBody1 = (string)rs.Fields["MsgBody1"].Value;
				model.MessageBody2 = (string)rs.Fields["MsgBody2"].Value;
				model.MessageBody3 = (string)rs.Fields["MsgBody3"].Value;
				model.MessageBody4 = (string)rs.Fields["MsgBody4"].Value;
				model.MessageBody5 = (string)rs.Fields["MsgBody5"].Value;
				model.MessageBody6 = (string)rs.Fields["MsgBody6"].Value;
				model.MessageBody7 = (string)rs.Fields["MsgBody7"].Value;
				model.MessageBody8 = (string)rs.Fields["MsgBody8"].Value;
				model.MessageBody9 = (string)rs.Fields["MsgBody9"].Value;
				model.MessageBody10 = (string)rs.Fields["MsgBody10"].Value;
				// GPSInterval, EquipSend and MapPointServerPort are unboxed as int, and the server
				// address and UpdateFlags are cast to string.
				model.GPSInterval = (int)rs.Fields["GPSInterval"].Value;
				model.EquipmentSendWithDispatch = (int)rs.Fields["EquipSend"].Value;
				model.MapPointServerID = (string)rs.Fields["MapPointServerIP"].Value;
				model.MapPointServerPort = (int)rs.Fields["MapPointServerPort"].Value;
				model.UpdateFlags = (string)rs.Fields["UpdateFlags"].Value;
				if((short)rs.Fields["EditStatusTime"].Value == 0)
					model.AllowEditStatusTime = false;
				else
					model.AllowEditStatusTime = true;
			}
			// The recordset is closed whether or not a row was found.
			rs.Close();
			return(model);
		}
	}
}
