/*
 * Lists dispatch and invoice history rows from ViewEquipmentDispatchInvoiceHistory as models,
 * reading a fixed set of ten columns whatever criteria.FieldList holds. The one-argument overload
 * forwards to the cancellable one with a fresh CancellationTokenSource that nothing else holds, so
 * it is never cancelled and every row is read. The cancellable overload checks its source after
 * opening the recordset and after each row, and closes the recordset before throwing
 * TaskCanceledException.
 */
using ADODB;
using SolveTia.Models;
using System;
using System.Collections.Generic;
using System.ServiceModel;
using System.Text;
using System.Threading;
using System.Threading.Tasks;

namespace SolveTia.SQLControllers
{
	public class ViewEquipmentDispatchInvoiceHistoryController : SQLControllerBase
	{
		public static List<ViewEquipmentDispatchInvoiceHistoryModel> List(SQLControllerListCriteriaModel criteria)
		{
			CancellationTokenSource cancellationToken = new CancellationTokenSource();

			return List(cancellationToken, criteria);            
		}

		public static List<ViewEquipmentDispatchInvoiceHistoryModel> List(CancellationTokenSource cancellationToken, SQLControllerListCriteriaModel criteria)
		{
			StringBuilder sbSQL = new StringBuilder();
			List<string> desiredFields = new List<string>()
			{
				"Customer",
				"Location",
				"Counter",
				"Dispatch",
				"Invoice",
				"Received Date",
				"Date Complete",
				"Invoice Date",
				"InvoiceAmount",
				"Invoice Type",
			};
			sbSQL.Append(BuildListQuery("ViewEquipmentDispatchInvoiceHistory", criteria, desiredFields));
			Recordset rst = new Recordset();

			List<ViewEquipmentDispatchInvoiceHistoryModel> retVal = new List<ViewEquipmentDispatchInvoiceHistoryModel>();

			rst.Open(sbSQL.ToString(), Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);

			// Open itself is not interrupted. A cancel requested while the query ran is noticed
			// only here, before any row is turned into a model.
			if (cancellationToken.IsCancellationRequested)
			{
				rst.Close();
				throw new TaskCanceledException();
			}

			while (!rst.EOF)
			{
				ViewEquipmentDispatchInvoiceHistoryModel model = new ViewEquipmentDispatchInvoiceHistoryModel();
				
				model.Customer = ReadString(rst, "Customer");
				model.Location = ReadString(rst, "Location");
				model.Counter = ReadString(rst, "Counter");
				model.Dispatch = ReadString(rst, "Dispatch");
				model.Invoice = ReadString(rst, "Invoice");
				model.Received_Date = ReadDateTimeNull(rst, "Received Date");
				model.Date_Complete = ReadDateTimeNull(rst, "Date Complete");
				model.Invoice_Date = ReadDateTimeNull(rst, "Invoice Date");
				// The explicit double-to-decimal cast throws OverflowException for NaN, infinity
				// or values beyond decimal's range. A stored 120.75 comes back as 120.75m.
				model.InvoiceAmount = (decimal)ReadDouble(rst, "InvoiceAmount");
				model.Invoice_Type = ReadString(rst, "Invoice Type");
				
				retVal.Add(model);
				rst.MoveNext();
				// Checked after MoveNext, so a cancel discards every row gathered so far; the
				// exception replaces the return, and the caller never sees a partial list.
				if (cancellationToken.IsCancellationRequested)
				{
					rst.Close();
					throw new TaskCanceledException();
				}
			}

			rst.Close();

			return retVal;
		}
	}
}
