/*
 * Stores each report's saved filter list and turns on-screen filter values into SQL WHERE
 * fragments for report views. Load and Save keep a report's filters in the RptFilter table as one
 * text column. Each line of that text holds a filter's name, caption, search type, format string
 * and field type, separated by semicolons. FieldType, SearchType, SpecialFormattingString and
 * IsRange classify a column from its field and table names, and NameValuesFromFieldType supplies
 * the pick list for a field type. Filter walks a view's fields and joins the fragments from
 * BuildExpression with AND. BuildExpression uses the same pick lists to map a chosen display name
 * back to its stored value.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using ADODB;
using SolveTia.Models;
using SolveTia.Exceptions;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// All members are static and share the Conn connection from SQLControllerBase, so every call
    /// opens and closes its own Recordset on that connection. No state is kept between calls.
    /// </summary>
    public class ReportFilterController : SQLControllerBase
    {
        /// <summary>
        /// Reads the single RptFilter row whose ReportName matches name and unpacks its Filters
        /// text into a new model through ReadFields. The caller always gets a freshly built model
        /// or an exception, never a partly filled one.
        /// </summary>
        public static ReportFilterModel Load(string name)
        {
            ReportFilterModel model = new ReportFilterModel();
            Recordset rsModel = new Recordset();   

            // Forward-only, read-only cursor, because the row is only read once. The name goes
            // through Conn.SQLStr before it is placed inside the quoted literal.
            rsModel.Open("SELECT ReportName, Filters FROM RptFilter WHERE ReportName = '" + Conn.SQLStr(name) + "'", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            // An empty result means no saved filters exist for this report. The recordset is
            // closed before the throw, so the caller only has to handle
            // ESCRecordNotFoundException.
            if (rsModel.EOF)
            {
                rsModel.Close();
                throw new ESCRecordNotFoundException("Could not find Report");
            }

            // Only the first matching row is read; any further rows with the same ReportName are
            // ignored.
            ReadFields(rsModel, model);


            rsModel.Close();


            return model;

        }

        /// <summary>
        /// Packs model.Filters into one text block and writes it into the RptFilter row for
        /// model.Name, updating that row if it exists or adding it if not. ReadFields is the
        /// matching reader, so the field order written here must stay the same as the index order
        /// read there.
        /// </summary>
        public static void Save(ReportFilterModel model)
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();

            // Each filter becomes one line such as "CustNo;Customer;3;0000000;1;" followed by
            // CRLF. The numbers are the integer values of the two enums. An empty Filters list
            // produces an empty string, which ReadFields later reads back as no filters.
            foreach (ViewField filter in model.Filters)
            {
                // The enums are stored as their integer values, so renumbering either enum would
                // change how existing saved rows load.
                string searchType = ((int)filter.SearchType).ToString();
                string fieldType = ((int)filter.FieldType).ToString();

                sb.Append(filter.Name); sb.Append(";");
                sb.Append(filter.Caption); sb.Append(";");
                sb.Append(searchType); sb.Append(";");
                sb.Append(filter.FormatString); sb.Append(";");
                sb.Append(fieldType); sb.Append(";");
                // The trailing semicolon before the CRLF means each line splits into six parts on
                // reading, with the last one empty; ReadFields uses only the first five.
                sb.Append("\r\n");

            }
            Recordset rsModel = new Recordset();   

            // A static cursor with optimistic locking is opened here, unlike in Load, because the
            // row found may be modified and written back.
            rsModel.Open("SELECT * FROM [RptFilter] WHERE [ReportName] = '" + Conn.SQLStr(model.Name) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);

            // Upsert: the row for this report name is edited in place if one exists, otherwise a
            // new row is added. Both ReportName and Filters are then written the same way in
            // either case.
            if (!rsModel.EOF)
                rsModel.Edit();
            else
                rsModel.AddNew();

            Write(rsModel, "ReportName", model.Name);
            Write(rsModel, "Filters", sb.ToString());

            // Update commits the edited or new row before the recordset is closed.
            rsModel.Update();
            rsModel.Close();


        }

        /// <summary>
        /// Fills model from the current row of rs; the caller must already have checked EOF.
        /// Filters are appended to the model's existing Filters list rather than replacing it.
        /// </summary>
        private static void ReadFields(Recordset rs, ReportFilterModel model)
        {
            model.Name = ReadString(rs, "ReportName");

            string filters = ReadString(rs, "Filters");


            if (!string.IsNullOrEmpty(filters))
            {
                // StringSplitOptions.None keeps empty pieces. The text written by Save ends with
                // CRLF, so the final piece is always empty and is dropped by the check just below.
                string[] filterList = filters.Split(new string[] { "\r\n" }, StringSplitOptions.None);
                foreach (string filter in filterList)
                {
                    if (!string.IsNullOrEmpty(filter))
                    {
                        ViewField sf = new ViewField();

                        // Example: "CustNo;Customer;3;0000000;1;" splits into CustNo, Customer, 3,
                        // 0000000, 1 and one empty string. Shorter lines are accepted and leave
                        // the later properties at whatever defaults ViewField gives them.
                        string[] fs = filter.Split(new string[] { ";" }, StringSplitOptions.None);
                        if (fs.Length != 0)
                        {
                            sf.Name = fs[0];
                            if (fs.Length > 1) sf.Caption = fs[1];
                            // int.Parse throws FormatException if the stored search type is not a
                            // whole number, which aborts Load for the whole report.
                            if (fs.Length > 2) sf.SearchType = (ViewStructure.eSearchType)int.Parse(fs[2]);
                            if (fs.Length > 3) sf.FormatString = fs[3];
                            // The field type is parsed the same way as the search type above, so
                            // non-numeric text here also throws and stops the load.
                            if (fs.Length > 4) sf.FieldType = (ReportViewFilterModel.FieldTypeEnum)int.Parse(fs[4]);
                            model.Filters.Add(sf);
                        }
                    }
                }
            }




        }

        /// <summary>
        /// Builds the WHERE body for a view by ANDing one fragment per filtered field. Example: two
        /// filtered fields might give "(A &gt;= '1' AND A &lt;= '5') AND B = -1". If no field
        /// yields a fragment, the result is an empty string and the caller gets no condition at
        /// all.
        /// </summary>
        public static string Filter(ViewStructure model, DateTime LogonDate)
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();

            foreach (ViewField field in model.Items)
            {
                // Only fields with a From value take part. A field with only a To value is skipped
                // entirely.
                if (!string.IsNullOrEmpty(field.FilterFrom))
                {
                    string tmp = BuildExpression(field, false, LogonDate);
                    // BuildExpression returns an empty string when a pick-list lookup finds no
                    // match, so such fields add nothing instead of leaving a dangling AND.
                    if (!string.IsNullOrEmpty(tmp))
                    {
                        // The separator is added only after something is already in the builder,
                        // so the first fragment has no leading " AND ".
                        if (!string.IsNullOrEmpty(sb.ToString()))
                            sb.Append(" AND ");
                        sb.Append(tmp);
                    }
                }

            }
            return sb.ToString();
        }

        public static List<ViewSchemaFieldModel> ListFieldsFromSchemaSource(string source)
        {
            List<ViewSchemaFieldModel> returnedmodel = new List<ViewSchemaFieldModel>();

            return returnedmodel;

        }


        /// <summary>
        /// Turns one field's From/To values into either a SQL condition (verbose false) or a
        /// readable phrase (verbose true). The SQL form is chosen by FieldType: ranges for text,
        /// numbers and dates; equality for the lead types and pick-list types. When nothing matches
        /// in a pick list, the result is an empty string.
        /// </summary>
        public static string BuildExpression(ViewField field, bool verbose, DateTime LogonDate)
        {
            string expression = "";

            // The SQL branch works on local copies of FilterFrom and FilterTo, so the field itself
            // is never changed by normalising, padding or swapping.
            if (verbose == false)
            {
                string leftPadIfEmpty = "";

                string filterFrom = field.FilterFrom;
                string filterTo = field.FilterTo;

                // With no To value the filter becomes a one-value range, From to From. For plain,
                // proper-case and upper-case text, "ZZZZ" is later added to the upper bound so the
                // value acts as a prefix. Example: From "SMI" gives the range 'SMI' to 'SMIZZZZ',
                // which also matches "SMITH".
                if (string.IsNullOrEmpty(field.FilterTo))
                {
                    filterTo = filterFrom;
                    if (field.FieldType == ReportViewFilterModel.FieldTypeEnum.TypeString || field.FieldType == ReportViewFilterModel.FieldTypeEnum.TypeProper || field.FieldType == ReportViewFilterModel.FieldTypeEnum.TypeUpper)
                        leftPadIfEmpty = "ZZZZ";
                }
                else
                {
                    // With an explicit To value, only department searches get the "ZZZZ" tail.
                    // Example: To "03" becomes "03ZZZZ", so codes such as "03A" still fall inside
                    // the range.
                    if (field.SearchType == ViewStructure.eSearchType.STypeDept)
                        leftPadIfEmpty = "ZZZZ";
                }

                // Phone fields share the text branch but never get the "ZZZZ" tail when To is
                // empty, so a lone phone value matches exactly.
                switch (field.FieldType)
                {
                    case ReportViewFilterModel.FieldTypeEnum.TypeString:
                    case ReportViewFilterModel.FieldTypeEnum.TypeProper:
                    case ReportViewFilterModel.FieldTypeEnum.TypeUpper:
                    case ReportViewFilterModel.FieldTypeEnum.TypePhone:
                        // Customer and warehouse codes are forced to a fixed width, so text
                        // comparison lines up with the stored zero-padded codes.
                        switch (field.SearchType)
                        {
                            // Customer codes are 7 characters wide. Example: "123" becomes
                            // "0000123", and "12345678" is cut to "1234567". Both bounds are
                            // treated the same way.
                            case ViewStructure.eSearchType.STypeCust:
                                if (filterFrom.Length > 7)
                                    filterFrom = filterFrom.Substring(0, 7);
                                else
                                    filterFrom = filterFrom.PadLeft(7, '0');
                                if (filterTo.Length > 7)
                                    filterTo = filterTo.Substring(0, 7);
                                else
                                    filterTo = filterTo.PadLeft(7, '0');
                                break;
                            // Warehouse codes use the same rule at width 4. Example: "7" becomes
                            // "0007".
                            case ViewStructure.eSearchType.STypeWH:
                                if (filterFrom.Length > 4)
                                    filterFrom = filterFrom.Substring(0, 4);
                                else
                                    filterFrom = filterFrom.PadLeft(4, '0');
                                if (filterTo.Length > 4)
                                    filterTo = filterTo.Substring(0, 4);
                                else
                                    filterTo = filterTo.PadLeft(4, '0');
                                break;
                        }
                        // For these search types the entered text may carry a description after
                        // the code, such as "12 Service Dept". Only the part before the first
                        // space is kept, giving "12". A value without a space is left unchanged.
                        if (field.SearchType == ViewStructure.eSearchType.STypeEmp || field.SearchType == ViewStructure.eSearchType.STypeDept || field.SearchType == ViewStructure.eSearchType.STypeTaxCode || field.SearchType == ViewStructure.eSearchType.STypeVendor)
                        {
                            if (filterFrom.Split(' ').Length > 1)
                                filterFrom = filterFrom.Split(' ')[0];
                            if (filterTo.Split(' ').Length > 1)
                                filterTo = filterTo.Split(' ')[0];
                        }

                        // The tail is added only after the code has been trimmed above, so "12
                        // Service Dept" becomes "12ZZZZ" rather than keeping the description.
                        filterTo += leftPadIfEmpty;
                        // If the bounds were entered the wrong way round they are swapped, so the
                        // SQL range is never empty because of ordering. String.CompareTo uses the
                        // current culture's ordering, which may not match the database's sort
                        // order exactly.
                        if (filterFrom.CompareTo(filterTo) > 0)
                        {
                            string tmp = filterFrom;
                            filterFrom = filterTo;
                            filterTo = tmp;
                        }
                        // Example result: "(" + SQLField(Name) + " >= '0000123' AND ... <=
                        // '0000123')". Both literals pass through SQLStr, so an apostrophe in the
                        // value is doubled.
                        expression = "(" + SQLField(field.Name) + " >= '" + SQLStr(filterFrom) + "' AND " + SQLField(field.Name) + " <= '" + SQLStr(filterTo) + "')";
                        break;
                    // Decimal and integer fields are compared as numbers. Text that
                    // decimal.TryParse cannot read becomes 0. Example: From "abc" and To "50" give
                    // the range 0 to 50.
                    case ReportViewFilterModel.FieldTypeEnum.TypeDecimal:
                    case ReportViewFilterModel.FieldTypeEnum.TypeInteger:
                        decimal dFrom = 0;
                        decimal dTo = 0;
                        decimal.TryParse(filterFrom, out dFrom);
                        decimal.TryParse(filterTo, out dTo);
                        // Reversed bounds are swapped, so From "50", To "10" becomes 10 to 50.
                        if (dFrom > dTo)
                        {
                            decimal tmp = dFrom;
                            dFrom = dTo;
                            dTo = tmp;
                        }
                        expression = "(" + SQLField(field.Name) + " >= " + dFrom.ToString() + " AND " + SQLField(field.Name) + " <= '" + dTo.ToString() + "')";
                        break;
                    // The From and To texts may be date macros. DateMacrosController turns them
                    // into date text relative to LogonDate, and DateTime.Parse throws if the
                    // returned text is not a date.
                    case ReportViewFilterModel.FieldTypeEnum.TypeDate:
                        DateTime dtmFrom = DateTime.Parse(Controllers.DateMacrosController.ValueFrom(filterFrom, LogonDate));
                        DateTime dtmTo = DateTime.Parse(Controllers.DateMacrosController.ValueTo(filterTo, LogonDate));
                        // A From value that resolves to DateTime's default value turns the filter
                        // into an "is null" test on the column, and the To value is ignored.
                        if (dtmFrom == default(DateTime))
                        {
                            expression = "(" + SQLField(field.Name) + " is null)";
                        }
                        else
                        {
                            if (dtmFrom > dtmTo)
                            {
                                DateTime tmp = dtmFrom;
                                dtmFrom = dtmTo;
                                dtmTo = tmp;
                            }
                            // The upper bound has " 11:59 PM" appended, so rows timed later on the
                            // end date are still included. Dates are written with
                            // ToShortDateString, so their layout follows the current culture.
                            expression = "(" + SQLField(field.Name) + " >= '" + dtmFrom.ToShortDateString() + "' AND " + SQLField(field.Name) + " <= '" + dtmTo.ToShortDateString() + " 11:59 PM')";
                        }
                        break;
                    // Period values are rearranged before comparison: Substring(3) is followed by
                    // the first two characters. Example: "12/3456" becomes "345612". A value
                    // shorter than three characters makes Substring throw.
                    case ReportViewFilterModel.FieldTypeEnum.TypePeriod:
                        expression = "(" + SQLField(field.Name) + " >= '" + SQLStr(filterFrom.Substring(3) + filterFrom.Substring(0, 2)) + "' AND " + SQLField(field.Name) + " <= '" + SQLStr(filterTo.Substring(3) + filterTo.Substring(0, 2)) + "')";
                        break;
                    // The lead status, lead source and rating types match one value exactly. They
                    // use From only, ignore To, and are not wrapped in parentheses.
                    case ReportViewFilterModel.FieldTypeEnum.TypePTLeadStatus:
                        expression = SQLField(field.Name) + "='" + SQLStr(filterFrom) + "'";
                        break;
                    case ReportViewFilterModel.FieldTypeEnum.TypePTLeadSource:
                        expression = SQLField(field.Name) + "='" + SQLStr(filterFrom) + "'";
                        break;
                    case ReportViewFilterModel.FieldTypeEnum.TypePTRating:
                        expression = SQLField(field.Name) + "='" + SQLStr(filterFrom) + "'";
                        break;
                    // All other field types are pick lists. FilterFrom holds the display Name
                    // shown to the user, and it is translated back to the stored Value before
                    // comparing.
                    default:
                        FilterValueListBundle tmpNVL = NameValuesFromFieldType(field.FieldType);
                        List<NameValueModel> nvl = tmpNVL.Values;

                        // Types that NameValuesFromFieldType does not list come back with an empty
                        // list. They produce no expression, so Filter leaves them out.
                        if (nvl.Count != 0)
                        {
                            // ValueFromName returns an empty string when no Name matches, and then
                            // no expression is built for this field.
                            string tmpData = ValueFromName(filterFrom, nvl);
                            if (!string.IsNullOrEmpty(tmpData))
                            {
                                // "[EmptyStringFilter]" is the stored Value for pick-list entries
                                // that mean a blank column. Example: Posted "No" becomes the
                                // comparison Name = ''.
                                if (tmpData.Equals("[EmptyStringFilter]"))
                                {
                                    tmpData = "";
                                }


                                // With no declared DataType, the list itself decides the quoting:
                                // the value is left unquoted only if every Value in the list
                                // parses as an int. Example: the Boolean list holds "-1" and "0",
                                // so "Yes" gives Name = -1. The Posted list contains "P", so its
                                // values are quoted.
                                if (field.DataType == null)
                                {
                                    bool allIntValues = true;
                                    foreach (NameValueModel nvp in nvl)
                                    {
                                        int intValue = 0;
                                        bool isInt = int.TryParse(nvp.Value, out intValue);
                                        if (!isInt)
                                        {
                                            allIntValues = false;
                                            break;
                                        }
                                    }

                                    // The loop stops at the first non-integer Value, so
                                    // allIntValues ends true only when every entry passed
                                    // int.TryParse.
                                    if (allIntValues)
                                    {
                                        expression = SQLField(field.Name) + " = " + tmpData;
                                    }
                                    else
                                    {
                                        expression = SQLField(field.Name) + " = '" + SQLStr(tmpData) + "'";
                                    }
                                }
                                else
                                {
                                    // With a declared DataType, int, double and decimal columns
                                    // get an unquoted value. Every other type is quoted and passed
                                    // through SQLStr.
                                    if (field.DataType.Equals(typeof(int)) || field.DataType.Equals(typeof(double)) || field.DataType.Equals(typeof(decimal)))
                                        expression = SQLField(field.Name) + " = " + tmpData;
                                    else
                                        expression = SQLField(field.Name) + " = '" + SQLStr(tmpData) + "'";
                                }
                            }
                        }
                        break;
                }
            }
            else
            {
                // The readable form drops double quotes from both values. It gives "Name = X" when
                // To is empty and "Name is between X and Y" otherwise. FilterTo must not be null
                // here, because Replace is called on it directly.
                string val1 = field.FilterFrom.Replace("\"", "");
                string val2 = field.FilterTo.Replace("\"", "");

                if (string.IsNullOrEmpty(val2))
                    expression = field.Name + " = " + val1;
                else
                    expression = field.Name + " is between " + val1 + " and " + val2;
            }
            return expression;
        }


        /// <summary>
        /// Linear scan returning the Value of the first entry whose Name equals Name exactly,
        /// including case. An unmatched name returns an empty string. Duplicate names resolve to
        /// the earliest entry.
        /// </summary>
        private static string ValueFromName(string Name, IList<NameValueModel> ListItems)
        {
            string returnvalue = "";
            foreach (NameValueModel nvp in ListItems)
            {
                if (Name.Equals(nvp.Name))
                    return nvp.Value;
            }
            return returnvalue;
        }


        /// <summary>
        /// Chooses the lookup kind for a column. Table-specific rules are tried first; only if they
        /// give STypeNone is the field name checked on its own. Both names are compared in upper
        /// case. Example: ("Account", "coa") gives STypeAccount, while ("CustNo", "Sales") finds no
        /// SALES rule and falls back to STypeCust.
        /// </summary>
        public static ViewStructure.eSearchType SearchType(string fldName, string tblName)
        {
            tblName = tblName.ToUpper();
            fldName = fldName.ToUpper();

            ViewStructure.eSearchType returnval = ViewStructure.eSearchType.STypeNone;

            // An unrecognised table, or a recognised table whose field matches no rule there,
            // leaves STypeNone so the field-name fallback below runs.
            switch (tblName)
            {
                case "COA":
                    if (fldName.Equals("ACCOUNT"))
                        returnval = ViewStructure.eSearchType.STypeAccount;
                    break;
                case "CUSTSORT":
                    if (fldName.Equals("SORT"))
                        returnval = ViewStructure.eSearchType.STypeCustSort;
                    break;
                case "DISPTECH":
                    if (fldName.Equals("STATUS"))
                        returnval = ViewStructure.eSearchType.STypeStatus;
                    break;
                case "HISTLED":
                    if (fldName.Equals("CODE"))
                        returnval = ViewStructure.eSearchType.STypeHist;
                    break;
                case "INVEN":
                    if (fldName.Equals("COSTDB") || fldName.Equals("COSTCR") || fldName.Equals("SALESDB") || fldName.Equals("SALESCR"))
                        returnval = ViewStructure.eSearchType.STypeAccount;
                    break;
                case "INVENACT":
                    if (fldName.Equals("DEBIT") || fldName.Equals("CREDIT"))
                        returnval = ViewStructure.eSearchType.STypeAccount;
                    break;
                case "INVREC":
                    if (fldName.Equals("DEBITACCT"))
                        returnval = ViewStructure.eSearchType.STypeAccount;
                    break;
                case "INVSETUP":
                    if (fldName.Equals("COSTDB") || fldName.Equals("COSTCR") || fldName.Equals("PURCHCR"))
                        returnval = ViewStructure.eSearchType.STypeAccount;
                    break;
                case "JOB":
                    if (fldName.Equals("NAME"))
                        returnval = ViewStructure.eSearchType.STypeJob;
                    break;
                case "PAYMETHD":
                    if (fldName.Equals("ACCOUNT"))
                        returnval = ViewStructure.eSearchType.STypeAccount;
                    break;
                case "RECEIVAB":
                    if (fldName.Equals("LATECREDIT") || fldName.Equals("ACCT"))
                        returnval = ViewStructure.eSearchType.STypeAccount;
                    break;
                case "RECLED":
                    if (fldName.Equals("DEBIT") || fldName.Equals("CREDIT"))
                        returnval = ViewStructure.eSearchType.STypeAccount;
                    break;
                // The two checks in this case are independent ifs. Because a name cannot equal
                // both SORT and TAXCODE, at most one of them assigns a value.
                case "SALES":
                    if (fldName.Equals("SORT"))
                        returnval = ViewStructure.eSearchType.STypeSalesSort;
                    if (fldName.Equals("TAXCODE"))
                        returnval = ViewStructure.eSearchType.STypeTaxCode;
                    break;
                case "SALESLED":
                    if (fldName.Equals("SDEBIT") || fldName.Equals("SCREDIT") || fldName.Equals("CDEBIT") || fldName.Equals("CCREDIT"))
                        returnval = ViewStructure.eSearchType.STypeAccount;
                    break;
                case "SETUP":
                    if (fldName.Equals("RECACCT") || fldName.Equals("RECDEPOSIT") || fldName.Equals("RECTRADE") || fldName.Equals("LATECREDIT"))
                        returnval = ViewStructure.eSearchType.STypeAccount;
                    break;
                case "SLDEPT":
                    if (fldName.Equals("DEBIT") || fldName.Equals("CREDIT"))
                        returnval = ViewStructure.eSearchType.STypeAccount;
                    break;
                case "STATCODE":
                    if (fldName.Equals("CODE"))
                        returnval = ViewStructure.eSearchType.STypeStatus;
                    break;
                case "SORTMAST":
                    if (fldName.Equals("CODE"))
                        returnval = ViewStructure.eSearchType.STypeCustSort;
                    break;
                case "TAXCODES":
                    if (fldName.Equals("CODE"))
                        returnval = ViewStructure.eSearchType.STypeTaxCode;
                    if (fldName.Equals("ACCT1") || fldName.Equals("ACCT2") || fldName.Equals("ACCT3") || fldName.Equals("ACCT4"))
                        returnval = ViewStructure.eSearchType.STypeAccount;
                    break;
            }

            // The fallback uses whole-name matches only. A field name matching none of the cases
            // stays STypeNone.
            if (returnval == ViewStructure.eSearchType.STypeNone)
            {
                switch (fldName)
                {
                    case "ACCOUNT NUMBER":
                        returnval = ViewStructure.eSearchType.STypeAccount;
                        break;
                    case "CUSTNO":
                    case "CUSTOMER":
                    case "CUSTOMER NUMBER":
                        returnval = ViewStructure.eSearchType.STypeCust;
                        break;
                    case "DEPT":
                    case "DEPARTMENT":
                        returnval = ViewStructure.eSearchType.STypeDept;
                        break;
                    case "SALES PERSON":
                    case "JOB SALESPERSON":
                    case "SERVICEMAN":
                    case "EMPNO":
                    case "SUPERVISOR":
                    case "TECH":
                    case "BUYER":
                    case "CLERK":
                    case "SALESMAN":
                    case "EMP":
                    case "DEFTECHSA":
                    case "DEFTECHDI":
                    case "TECH1":
                    case "TECH2":
                    case "TECH3":
                    case "TECH4":
                    case "TECH5":
                    case "TECH6":
                    case "TECH7":
                    case "TECH8":
                    case "TECH9":
                    case "TECH10":
                    case "TECH11":
                    case "TECH12":
                    case "TECH13":
                    case "TECH14":
                    case "TECH15":
                    case "TECH16":
                    case "TECH17":
                    case "TECH18":
                    case "TECH19":
                    case "TECH20":
                        returnval = ViewStructure.eSearchType.STypeEmp;
                        break;
                    case "MASTERTASK":
                    case "TASK":
                    case "COMPLAINT":
                    case "SUBTASK":
                        returnval = ViewStructure.eSearchType.STypeTask;
                        break;
                    case "VENDOR":
                    case "PREFERRED VENDOR":
                        returnval = ViewStructure.eSearchType.STypeVendor;
                        break;
                    case "JOB":
                    case "JOBNUMBER":
                    case "JOB NAME":
                        returnval = ViewStructure.eSearchType.STypeJob;
                        break;
                    case "CAT":
                        returnval = ViewStructure.eSearchType.STypeInvCat;
                        break;
                    case "MFG":
                    case "MANUFACTURER":
                        returnval = ViewStructure.eSearchType.STypeMfg;
                        break;
                    case "EQTYPE":
                    case "EQUIPMENT TYPE":
                        returnval = ViewStructure.eSearchType.STypeEqType;
                        break;
                    case "PART":
                    case "SUBPART":
                    case "PROD":
                        returnval = ViewStructure.eSearchType.STypePart;
                        break;
                    case "INVCODE":
                        returnval = ViewStructure.eSearchType.STypeInvCode;
                        break;
                    case "WH":
                        returnval = ViewStructure.eSearchType.STypeWH;
                        break;
                    case "TAX CODE":
                        returnval = ViewStructure.eSearchType.STypeTaxCode;
                        break;
                    case "SALES SORT":
                        returnval = ViewStructure.eSearchType.STypeSalesSort;
                        break;
                    case "STATUS":
                        returnval = ViewStructure.eSearchType.STypeStatus;
                        break;
                    default:
                        returnval = ViewStructure.eSearchType.STypeNone;
                        break;
                }

            }
            return returnval;
        }

        /// <summary>
        /// Picks the filter field type from the field and table names through one ordered if/else
        /// chain. The first matching test wins, so order matters. Example: table DISPATCH with
        /// field TERMS gives TypeString before the general TERMS test could give TypeTerms. Names
        /// are compared in upper case, and anything unmatched keeps DefaultType.
        /// </summary>
        public static ReportViewFilterModel.FieldTypeEnum FieldType(string FieldName, string TableName, ReportViewFilterModel.FieldTypeEnum DefaultType)
        {
            //this method will help determine what FilterModel.FieldTypeEnum to use for a given FieldName.able name
            //for example, if the FieldName.able name is "Post", we know that we need to use the FilterModel.FieldTypeEnum.TypePosted filtering so that we display a friendly way to denote Posted Yes, Posted No

            ReportViewFilterModel.FieldTypeEnum returnFieldTypeEnum = DefaultType;

            // Most tests are exact equality, but INACTIVE and DISABLE MASS EMAILING use Contains.
            // Any field name holding those words, such as "CUST INACTIVE", becomes TypeBoolean
            // unless an earlier test already matched. A null FieldName or TableName throws on
            // ToUpper.
            if (FieldName.ToUpper().Equals("POST") || FieldName.ToUpper().Equals("POSTED"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypePosted;
            else if (FieldName.ToUpper().Equals("HOLD") || FieldName.ToUpper().Equals("ON HOLD"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("PRINTED"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("NOPRINT"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("FIRSTPER"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("HAS AGREEMENT"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("LABOR1") || FieldName.ToUpper().Equals("LABOR2") ||
                FieldName.ToUpper().Equals("LABOR3") || FieldName.ToUpper().Equals("LABOR4") ||
                FieldName.ToUpper().Equals("MATERIAL1") || FieldName.ToUpper().Equals("MATERIAL2") ||
                FieldName.ToUpper().Equals("MATERIAL3") || FieldName.ToUpper().Equals("MATERIAL4") ||
                FieldName.ToUpper().Equals("OTHER1") || FieldName.ToUpper().Equals("OTHER2") ||
                FieldName.ToUpper().Equals("OTHER3") || FieldName.ToUpper().Equals("OTHER4") ||
                FieldName.ToUpper().Equals("SERVAGR1") || FieldName.ToUpper().Equals("SERVAGR2") ||
                FieldName.ToUpper().Equals("SERVAGR3") || FieldName.ToUpper().Equals("SERVAGR4"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.Type0or1;
            else if (FieldName.ToUpper().Equals("UNASSIGN"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeYorN;
            else if (FieldName.ToUpper().Contains("INACTIVE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("PRINT 1099"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Contains("DISABLE MASS EMAILING"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("REQUIREPO"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("MULTITECH"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeYorN;
            else if (FieldName.ToUpper().Equals("INVOICED"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (TableName.ToUpper().Equals("DISPTECH") && FieldName.ToUpper().Equals("COMPLETE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeYorN;
            else if (TableName.ToUpper().Equals("EMPLOYEE") && FieldName.ToUpper().Equals("PERCENT"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("POSTHIST"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("NONTAXABLE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("EQUIPPOST"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("BILLED"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("RECEIVESNOTIFICATIONS"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("RECEIVES NOTIFICATIONS"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (TableName.ToUpper().Equals("INVENACT") && FieldName.ToUpper().Equals("SOURCE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeInvActSource;
            else if (FieldName.ToUpper().Equals("QUOTESTATUS"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeQuoteStatus;
            else if (FieldName.ToUpper().Equals("QUOTE STATUS"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeQuoteStatusName;
            else if (TableName.ToUpper().Equals("RECEIVAB") && FieldName.ToUpper().Equals("TYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeRecInvType;
            else if (TableName.ToUpper().Equals("RECAGE") && FieldName.ToUpper().Equals("INVTYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeRecInvType;
            else if (TableName.ToUpper().Equals("RECLED") && FieldName.ToUpper().Equals("SOURCE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeRecSource;
            else if (TableName.ToUpper().Equals("RECLED") && FieldName.ToUpper().Equals("TYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeRecType;
            else if (FieldName.ToUpper().Equals("FIRSTLINE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("TASKENTER"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (TableName.ToUpper().Equals("SALESLED") && FieldName.ToUpper().Equals("PTYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeSalesPartType;
            else if (FieldName.ToUpper().Equals("SALES TYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeSalesPartTypeName;
            else if (TableName.ToUpper().Equals("INVEN") && FieldName.ToUpper().Equals("TYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeInvenType;
            else if (FieldName.ToUpper().Equals("ITEM TYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeInvenTypeName;
            else if (TableName.ToUpper().Equals("SALES") && FieldName.ToUpper().Equals("REASONLOSTID"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeReasonRejected;
            else if (TableName.ToUpper().Equals("SERVAGR") && FieldName.ToUpper().Equals("SCHTYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeSchedType;
            else if (TableName.ToUpper().Equals("SERVAGR") && FieldName.ToUpper().Equals("USAGEPER"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeUsagePeriod;
            else if (TableName.ToUpper().Equals("SALES") && FieldName.ToUpper().Equals("INVTYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeInvoiceType;
            else if (FieldName.ToUpper().Equals("INVOICE TYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeInvoiceType;
            else if (TableName.ToUpper().Equals("PO") && FieldName.ToUpper().Equals("TRANSTYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypePOTransType;
            else if (FieldName.ToUpper().Equals("TRANSACTION TYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypePOTransTypeName;
            else if (FieldName.ToUpper().Equals("TYPE OF TRANSACTION"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeLedgerTransTypeName;
            else if (FieldName.ToUpper().Equals("PHONE 1") || FieldName.ToUpper().Equals("PHONE 2") ||
                FieldName.ToUpper().Equals("PHONE 3") || FieldName.ToUpper().Equals("PHONE 4") ||
                FieldName.ToUpper().Equals("PHONE 5") || FieldName.ToUpper().Equals("PHONE 6") ||
                FieldName.ToUpper().Equals("PHONE1") || FieldName.ToUpper().Equals("PHONE2") ||
                FieldName.ToUpper().Equals("PHONE3") || FieldName.ToUpper().Equals("PHONE4") ||
                FieldName.ToUpper().Equals("FAX") || FieldName.ToUpper().Equals("PHONE") ||
                FieldName.ToUpper().Equals("CUSTOMER PHONE 1") || FieldName.ToUpper().Equals("CUSTOMER PHONE 2") ||
                FieldName.ToUpper().Equals("CUSTOMER PHONE 3") || FieldName.ToUpper().Equals("CUSTOMER PHONE 4") ||
                FieldName.ToUpper().Equals("LOC PHONE 1") || FieldName.ToUpper().Equals("LOC PHONE 2") ||
                FieldName.ToUpper().Equals("LOC PHONE 3") || FieldName.ToUpper().Equals("LOC PHONE 4"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypePhone;
            else if (FieldName.ToUpper().Equals("PERIOD") && (TableName.ToUpper().Equals("SALES") || TableName.ToUpper().Equals("RECEIVAB") || TableName.ToUpper().Equals("RECLED") || TableName.ToUpper().Equals("INVENACT")))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypePeriod;
            else if (FieldName.ToUpper().Equals("FINANCIAL PERIOD"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypePeriod;
            else if (TableName.ToUpper().Equals("DISPTECH") && FieldName.ToUpper().Equals("MOBILE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (TableName.ToUpper().Equals("LOCATION") && FieldName.ToUpper().Equals("LABORID"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeLaborID;
            else if (FieldName.ToUpper().Equals("LABOR CODE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeLaborCode;
            else if (TableName.ToUpper().Equals("JOBS") && FieldName.ToUpper().Equals("JOBTYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeJobType;
            else if (FieldName.ToUpper().Equals("JOB TYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeJobType;
            else if (FieldName.ToUpper().Equals("CLEARED"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("ORDER PLACED"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("JOB STATUS"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeJobStatusName;
            else if (FieldName.ToUpper().Equals("DISPATCH TYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeDispatchType;
            else if (FieldName.ToUpper().Equals("PRIORITY"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypePriority;
            else if (FieldName.ToUpper().Equals("REASON REJECTED"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeReasonRejectedName;
            else if (FieldName.ToUpper().Equals("PRICE CODE") || FieldName.ToUpper().Equals("PRICECODE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypePriceCode;
            else if (TableName.ToUpper().Equals("DISPATCH") && FieldName.ToUpper().Equals("TERMS"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeString;
            else if (FieldName.ToUpper().Equals("TERMS"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeTerms;
            else if (FieldName.ToUpper().Equals("CREDIT RATING"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeCreditRating;
            else if (FieldName.ToUpper().Equals("PART TYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypePartType;
            else if (FieldName.ToUpper().Equals("SPIFF METHOD"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeSpiffMethodName;
            else if (FieldName.ToUpper().Equals("CATEGORY"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypePartCategory;
            else if (FieldName.ToUpper().Equals("PRICE BOOK"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypePriceBook;
            else if (FieldName.ToUpper().Equals("PO STATUS"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypePOStatus;
            else if (FieldName.ToUpper().Equals("UNINVOICED DISPATCH") || FieldName.ToUpper().Equals("PO RECEIVED"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("VOIDED") || FieldName.ToUpper().Equals("IS ACTIVE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("POSTED TO EXTERNAL"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeBoolean;
            else if (FieldName.ToUpper().Equals("SOURCE NAME"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeLedgerSourceName;
            else if (FieldName.ToUpper().Equals("DIVISION"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeDivision;
            else if (TableName.ToUpper().Equals("STATCODE") && FieldName.ToUpper().Equals("CODE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeStatusCode;
            else if (TableName.ToUpper().Equals("") && FieldName.ToUpper().Equals("STATUS"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeStatusCode;
            else if (FieldName.ToUpper().Equals("EQTYPE") || FieldName.ToUpper().Equals("EQUIPMENT TYPE"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeEquipmentType;
            else if (FieldName.ToUpper().Equals("SALES PERSON") || FieldName.ToUpper().Equals("JOB SALESPERSON") ||
                FieldName.ToUpper().Equals("SERVICEMAN") || FieldName.ToUpper().Equals("SUPERVISOR") ||
                FieldName.ToUpper().Equals("TECH") || FieldName.ToUpper().Equals("BUYER") ||
                FieldName.ToUpper().Equals("CLERK") || FieldName.ToUpper().Equals("SALESMAN") ||
                FieldName.ToUpper().Equals("EMP") || FieldName.ToUpper().Equals("DEFTECHSA") ||
                FieldName.ToUpper().Equals("DEFTECHDI") || FieldName.ToUpper().Equals("EMPNO"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeEmployee;
            else if (FieldName.ToUpper().Equals("TECH NAME") || FieldName.ToUpper().Equals("SALES PERSON NAME"))
                returnFieldTypeEnum = ReportViewFilterModel.FieldTypeEnum.TypeEmployeeName;
            else
                returnFieldTypeEnum = DefaultType;

            // Every branch, including the final else, assigns returnFieldTypeEnum, so the value
            // returned is either a matched type or DefaultType.
            return returnFieldTypeEnum;

        }

        /// <summary>
        /// Returns a zero mask giving the fixed width of a code column, or an empty string for
        /// columns with no fixed width. Example: "CustNo" gives "0000000". The mask width matches
        /// the padding that BuildExpression applies to customer codes.
        /// </summary>
        public static string SpecialFormattingString(string fldName)
        {

            string tblName = "";
            string orFldName = fldName.ToUpper();

            // A dotted name is read as table.field with square brackets removed. Example:
            // "[Sales].[PO]" gives table SALES and field PO. With more than one dot, only the
            // first two parts are used.
            if (orFldName.Contains('.'))
            {
                var NameSplit = orFldName.Split('.');
                tblName = NameSplit[0];
                orFldName = NameSplit[1];
                tblName = tblName.Replace("[", "");
                tblName = tblName.Replace("]", "");
            }

            // Brackets are stripped from the field name in both cases, so "[CUSTNO]" and "CUSTNO"
            // match the same case.
            orFldName = orFldName.Replace("[", "");
            orFldName = orFldName.Replace("]", "");

            switch (orFldName)
            {
                case "CUSTNO":
                case "CUSTOMER NUMBER":
                    return "0000000";
                case "LOCNO":
                    return "00000";
                case "VENDOR":
                    return "0000";
                case "INVOICE":
                    return "0000000000";
                case "PO":
                case "PONUM":
                    // PO numbers get a mask except when the table is SALES or DISPATCH. An
                    // undotted name has an empty table name, so it does get the mask.
                    if (!tblName.Equals("SALES") && !tblName.Equals("DISPATCH"))
                        return "000000000000000";
                    else
                        return "";
                case "SERVICEMAN":
                case "EMPNO":
                case "SUPERVISOR":
                case "TECH":
                case "BUYER":
                case "CLERK":
                case "SALESMAN":
                case "EMP":
                case "DEFTECHSA":
                case "TECH1":
                case "TECH2":
                case "TECH3":
                case "TECH4":
                case "TECH5":
                case "TECH6":
                case "TECH7":
                case "TECH8":
                case "TECH9":
                case "TECH10":
                case "TECH11":
                case "TECH12":
                case "TECH13":
                case "TECH14":
                case "TECH15":
                case "TECH16":
                case "TECH17":
                case "TECH18":
                case "TECH19":
                case "TECH20":
                    return "0000";
                case "DEPT":
                    return "00";
                default:
                    return "";
            }
        }

        /// <summary>
        /// Tells whether a column is filtered by a From/To range. Only three table and field pairs
        /// are single-choice; every other column, including any unknown one, returns true. Names
        /// are compared in upper case.
        /// </summary>
        public static bool IsRange(string FieldName, string TableName)
        {
            FieldName = FieldName.ToUpper();
            TableName = TableName.ToUpper();

            if (TableName.Equals("SALES") && FieldName.Equals("REASONLOSTID"))
                return false;
            else if (TableName.Equals("JOBS") && FieldName.Equals("JOBTYPE"))
                return false;
            else if (TableName.Equals("LOCATION") && FieldName.Equals("LABORID"))
                return false;
            else
                return true;
        }


        /// <summary>
        /// Doubles each single quote so the text can sit inside a quoted SQL literal. Example:
        /// "O'Brien" becomes "O''Brien". A null argument throws on Replace.
        /// </summary>
        public static string SQLStr(string szSQL)
        {
            string returnvalue = szSQL;
            returnvalue = returnvalue.Replace("'", "''");
            return returnvalue;
        }

        /// <summary>
        /// Builds the pick list for a field type: Name is the text shown to the user and Value is
        /// what is stored in the column. RangeFriendly is set for types whose values may also be
        /// filtered as a From/To range. Types with no case here return an empty list.
        /// </summary>
        public static FilterValueListBundle NameValuesFromFieldType(ReportViewFilterModel.FieldTypeEnum typ)
        {
            FilterValueListBundle returnvalue = new FilterValueListBundle();
            List<NameValueModel> nvlm = new List<NameValueModel>();

            switch (typ)
            {
                // The Yes and No values differ between the Boolean, Posted, 0/1 and Y/N types
                // because each matches how its column is stored. BuildExpression quotes or leaves
                // unquoted these values based on whether they all parse as int.
                case ReportViewFilterModel.FieldTypeEnum.TypeBoolean:
                    nvlm.Add(new NameValueModel() { Name = "Yes", Value = "-1" });
                    nvlm.Add(new NameValueModel() { Name = "No", Value = "0" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePosted:
                    nvlm.Add(new NameValueModel() { Name = "Yes", Value = "P" });
                    // The sentinel Value stands for an empty column. BuildExpression swaps it for
                    // an empty string before building the comparison.
                    nvlm.Add(new NameValueModel() { Name = "No", Value = "[EmptyStringFilter]" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.Type0or1:
                    nvlm.Add(new NameValueModel() { Name = "Yes", Value = "1" });
                    nvlm.Add(new NameValueModel() { Name = "No", Value = "0" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeYorN:
                    nvlm.Add(new NameValueModel() { Name = "Yes", Value = "Y" });
                    nvlm.Add(new NameValueModel() { Name = "No", Value = "<> Y" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeInvActSource:
                    nvlm.Add(new NameValueModel() { Name = "Sales", Value = "S" });
                    nvlm.Add(new NameValueModel() { Name = "Purchasing", Value = "P" });
                    nvlm.Add(new NameValueModel() { Name = "Transfer", Value = "T" });
                    nvlm.Add(new NameValueModel() { Name = "Adjustment", Value = "A" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeRecInvType:
                    nvlm.Add(new NameValueModel() { Name = "Invoice", Value = "I" });
                    nvlm.Add(new NameValueModel() { Name = "Prepayment", Value = "P" });
                    nvlm.Add(new NameValueModel() { Name = "Open Credit", Value = "O" });
                    nvlm.Add(new NameValueModel() { Name = "Finance Charge", Value = "F" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeInvoiceType:
                    nvlm.Add(new NameValueModel() { Name = "Normal", Value = "Normal" });
                    nvlm.Add(new NameValueModel() { Name = "POS", Value = "POS" });
                    nvlm.Add(new NameValueModel() { Name = "Quote", Value = "Quote" });
                    nvlm.Add(new NameValueModel() { Name = "Credit Memo", Value = "Credit Memo" });
                    nvlm.Add(new NameValueModel() { Name = "Credit POS", Value = "Credit POS" });
                    nvlm.Add(new NameValueModel() { Name = "No Charge", Value = "No Charge" });
                    nvlm.Add(new NameValueModel() { Name = "Call Back", Value = "Call Back" });
                    nvlm.Add(new NameValueModel() { Name = "Inter-Company Billing", Value = "Inter-Company Billing" });
                    // Only the cases that set RangeFriendly set it to true, except TypeEmployee,
                    // which sets false explicitly. Cases that leave it alone keep whatever
                    // FilterValueListBundle starts with.
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeQuoteStatus:
                    nvlm.Add(new NameValueModel() { Name = "Pending", Value = (0).ToString() });
                    nvlm.Add(new NameValueModel() { Name = "Accepted", Value = (100).ToString() });
                    nvlm.Add(new NameValueModel() { Name = "Rejected", Value = (200).ToString() });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeQuoteStatusName:
                    nvlm.Add(new NameValueModel() { Name = "Pending", Value = "Pending" });
                    nvlm.Add(new NameValueModel() { Name = "Accepted", Value = "Accepted" });
                    nvlm.Add(new NameValueModel() { Name = "Rejected", Value = "Rejected" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeRecSource:
                    nvlm.Add(new NameValueModel() { Name = "Receivables", Value = "R" });
                    nvlm.Add(new NameValueModel() { Name = "Sales", Value = "S" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeRecType:
                    nvlm.Add(new NameValueModel() { Name = "Check", Value = "X" });
                    nvlm.Add(new NameValueModel() { Name = "Credit Card", Value = "R" });
                    nvlm.Add(new NameValueModel() { Name = "Credit", Value = "C" });
                    nvlm.Add(new NameValueModel() { Name = "Trade Discount", Value = "T" });
                    nvlm.Add(new NameValueModel() { Name = "Cash", Value = "A" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeSalesPartType:
                    nvlm.Add(new NameValueModel() { Name = "Material", Value = "M" });
                    nvlm.Add(new NameValueModel() { Name = "Labor", Value = "L" });
                    nvlm.Add(new NameValueModel() { Name = "Other", Value = "O" });
                    nvlm.Add(new NameValueModel() { Name = "Contractor", Value = "C" });
                    nvlm.Add(new NameValueModel() { Name = "Discount", Value = "D" });
                    nvlm.Add(new NameValueModel() { Name = "Flat Rate", Value = "F" });
                    nvlm.Add(new NameValueModel() { Name = "Helper", Value = "H" });
                    nvlm.Add(new NameValueModel() { Name = "Agreement", Value = "A" });
                    nvlm.Add(new NameValueModel() { Name = "Equipment", Value = "E" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeSalesPartTypeName:
                    nvlm.Add(new NameValueModel() { Name = "Material", Value = "Material" });
                    nvlm.Add(new NameValueModel() { Name = "Labor", Value = "Labor" });
                    nvlm.Add(new NameValueModel() { Name = "Other", Value = "Other" });
                    nvlm.Add(new NameValueModel() { Name = "Contractor", Value = "Contractor" });
                    nvlm.Add(new NameValueModel() { Name = "Discount", Value = "Discount" });
                    nvlm.Add(new NameValueModel() { Name = "Flat Rate", Value = "Flat Rate" });
                    nvlm.Add(new NameValueModel() { Name = "Helper", Value = "Helper" });
                    nvlm.Add(new NameValueModel() { Name = "Agreement", Value = "Agreement" });
                    nvlm.Add(new NameValueModel() { Name = "Equipment", Value = "Equipment" });
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeInvenType:
                    nvlm.Add(new NameValueModel() { Name = "Inventory", Value = "I" });
                    nvlm.Add(new NameValueModel() { Name = "History Code", Value = "P" });
                    nvlm.Add(new NameValueModel() { Name = "Billing Code", Value = "B" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeInvenTypeName:
                    nvlm.Add(new NameValueModel() { Name = "Inventory", Value = "Inventory" });
                    nvlm.Add(new NameValueModel() { Name = "History Code", Value = "History Code" });
                    nvlm.Add(new NameValueModel() { Name = "Billing Code", Value = "Billing Code" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeUsagePeriod:
                    nvlm.Add(new NameValueModel() { Name = "Monthly", Value = (3).ToString() });
                    nvlm.Add(new NameValueModel() { Name = "Quarterly", Value = (7).ToString() });
                    nvlm.Add(new NameValueModel() { Name = "Annual", Value = (1).ToString() });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePOTransType:
                    nvlm.Add(new NameValueModel() { Name = "Purchase Order", Value = "0" });
                    nvlm.Add(new NameValueModel() { Name = "Vendor Credit", Value = "1" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePOTransTypeName:
                    nvlm.Add(new NameValueModel() { Name = "Purchase Order", Value = "Purchase Order" });
                    nvlm.Add(new NameValueModel() { Name = "Vendor Credit", Value = "Vendor Credit" });
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeLedgerTransTypeName:
                    nvlm.Add(new NameValueModel() { Name = "Payables Bill", Value = "Payables Bill" });
                    nvlm.Add(new NameValueModel() { Name = "Payables Credit", Value = "Payables Credit" });
                    nvlm.Add(new NameValueModel() { Name = "Sales Invoice", Value = "Sales Invoice" });
                    nvlm.Add(new NameValueModel() { Name = "Sales Credit Memo", Value = "Sales Credit Memo" });
                    nvlm.Add(new NameValueModel() { Name = "Estimate", Value = "Estimate" });
                    nvlm.Add(new NameValueModel() { Name = "Receivables Payment", Value = "Receivables Payment" });
                    nvlm.Add(new NameValueModel() { Name = "Receivables Header Debit", Value = "Receivables Header Debit" });
                    nvlm.Add(new NameValueModel() { Name = "Receivables Header Credit", Value = "Receivables Header Credit" });
                    nvlm.Add(new NameValueModel() { Name = "Inventory Purchase", Value = "Inventory Purchase" });
                    nvlm.Add(new NameValueModel() { Name = "Inventory Adjustment", Value = "Inventory Adjustment" });
                    nvlm.Add(new NameValueModel() { Name = "Inventory Transfer", Value = "Inventory Transfer" });
                    nvlm.Add(new NameValueModel() { Name = "Vendor Credit", Value = "Vendor Credit" });
                    nvlm.Add(new NameValueModel() { Name = "Job Transfer", Value = "Job Transfer" });
                    nvlm.Add(new NameValueModel() { Name = "Check", Value = "Check" });
                    nvlm.Add(new NameValueModel() { Name = "Deposit", Value = "Deposit" });
                    nvlm.Add(new NameValueModel() { Name = "Interest Income", Value = "Interest Income" });
                    nvlm.Add(new NameValueModel() { Name = "Bank Fee", Value = "Bank Fee" });
                    nvlm.Add(new NameValueModel() { Name = "Credit Card Fee", Value = "Credit Card Fee" });
                    nvlm.Add(new NameValueModel() { Name = "Interest Expense", Value = "Interest Expense" });
                    nvlm.Add(new NameValueModel() { Name = "Credit Card Charge", Value = "Credit Card Charge" });
                    nvlm.Add(new NameValueModel() { Name = "Sales", Value = "S" });
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePriceCode:
                    nvlm.Add(new NameValueModel() { Name = "A", Value = "A" });
                    nvlm.Add(new NameValueModel() { Name = "B", Value = "B" });
                    nvlm.Add(new NameValueModel() { Name = "C", Value = "C" });
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePartType:
                    nvlm.Add(new NameValueModel() { Name = "Stock", Value = "Stock" });
                    nvlm.Add(new NameValueModel() { Name = "Serial", Value = "Serial" });
                    nvlm.Add(new NameValueModel() { Name = "Assembly", Value = "Assembly" });
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeSpiffMethodName:
                    nvlm.Add(new NameValueModel() { Name = "None", Value = "None" });
                    nvlm.Add(new NameValueModel() { Name = "Flat Dollar Value", Value = "Flat Dollar Value" });
                    nvlm.Add(new NameValueModel() { Name = "Percent of Price", Value = "Percent of Price" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePOStatus:
                    nvlm.Add(new NameValueModel() { Name = "Open", Value = "Open" });
                    nvlm.Add(new NameValueModel() { Name = "Complete", Value = "Complete" });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeLaborID:
                    // The database-backed cases read their lists live on every call. A table
                    // change shows up at once, and each call runs a query.
                    nvlm = ReturnNameValueListFromTable("CustLaborRate", "Name", "ID", "WHERE Inactive = 0", false);
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeLaborCode:
                    nvlm = ReturnNameValueListFromTable("CustLaborRate", "Name", "Name", "WHERE Inactive = 0", false);
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeFiscalID:
                    nvlm = ReturnNameValueListFromTable("FinFiscal", "Name", "FiscalID", "", true);
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeTerms:
                    nvlm = ReturnNameValueListFromTable("Terms", "Term", "Term", "", false);
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeCreditRating:
                    nvlm = ReturnNameValueListFromTable("CreditRatings", "Name", "Name", "WHERE Inactive = 0", false);
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePartCategory:
                    nvlm = ReturnNameValueListFromTable("InvCat", "Cat", "Cat", "", false);
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeClearedStatus:
                    // Enum-backed lists take their names from the enum members with the given
                    // prefix removed, and their values from the members' integer values.
                    nvlm = ReturnEnumerationNameValues<JournalModel.ClearedEnum>("eCleared");
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeJobStatus:
                    nvlm = ReturnEnumerationNameValues<JobModel.JobStatusEnum>("eStatus");
                    break;
                // Same list as TypeJobStatus, but each Value is replaced by its Name. The column
                // is then compared against the readable status text rather than its number.
                case ReportViewFilterModel.FieldTypeEnum.TypeJobStatusName:
                    nvlm = ReturnEnumerationNameValues<JobModel.JobStatusEnum>("eStatus");
                    foreach (NameValueModel nvm in nvlm)
                        nvm.Value = nvm.Name;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeJobType:
                    nvlm.Add(new NameValueModel() { Name = "Normal", Value = (0).ToString() });
                    nvlm.Add(new NameValueModel() { Name = "Warranty", Value = (100).ToString() });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeAcctSource:
                    nvlm = ReturnEnumerationNameValues<JournalModel.GLSourceEnum>("eSource");
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeAcctTransType:
                    nvlm = ReturnEnumerationNameValues<JournalModel.TransTypeEnum>("");
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePayrollRptType:
                    nvlm = ReturnEnumerationNameValues<PayrollEarningModel.PRReportingType>("");
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePayrollTypeSub:
                    nvlm = ReturnEnumerationNameValues<PayrollEarningModel.PRPayTypeSub>("");
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePayrollUnemp:
                    nvlm.Add(new NameValueModel() { Name = "FUTA", Value = (370).ToString() });
                    nvlm.Add(new NameValueModel() { Name = "CoPaidSUI", Value = (380).ToString() });
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeDivision:
                    nvlm = ReturnDivisions();
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeReasonRejected:
                    nvlm = ReturnNameValueListFromTable("ReasonLostList", "Value", "ListID", "WHERE Inactive = 0", false);
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeReasonRejectedName:
                    nvlm = ReturnNameValueListFromTable("ReasonLostList", "Value", "Value", "WHERE Inactive = 0", false);
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeAcctCategory:
                    nvlm = ReturnEnumerationNameValues<ChartOfAccountModel.CategoryEnum>("eAccountCat");
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeDispatchType:
                    nvlm = ReturnNameValueListFromTable("DispatchType", "Name", "Name", "WHERE Inactive = 0", false);
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePriority:
                    nvlm = ReturnNameValueListFromTable("DispatchPriority", "Name", "Name", "WHERE Inactive = 0", false);
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePriceBook:
                    nvlm.Add(new NameValueModel() { Name = "None", Value = "None" });
                    nvlm.Add(new NameValueModel() { Name = "All", Value = "All" });
                    // The fixed None and All entries come before the database entries, so they
                    // stay at the top regardless of the ORDER BY used for the table rows.
                    nvlm.AddRange(ReturnNameValueListFromTable("PriceBk", "(Bk+' '+BkDesc)", "Bk", "", false));
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeLedgerSourceName:
                    nvlm.Add(new NameValueModel() { Name = "Opening Balance", Value = "Opening Balance" });
                    nvlm.Add(new NameValueModel() { Name = "Budget", Value = "Budget" });
                    nvlm.Add(new NameValueModel() { Name = "Estimate", Value = "Estimate" });
                    nvlm.Add(new NameValueModel() { Name = "Journal entry", Value = "Journal entry" });
                    nvlm.Add(new NameValueModel() { Name = "Accounts payable", Value = "Accounts payable" });
                    nvlm.Add(new NameValueModel() { Name = "Sales", Value = "Sales" });
                    nvlm.Add(new NameValueModel() { Name = "Receivables", Value = "Receivables" });
                    nvlm.Add(new NameValueModel() { Name = "Inventory", Value = "Inventory" });
                    nvlm.Add(new NameValueModel() { Name = "Payroll", Value = "Payroll" });
                    nvlm.Add(new NameValueModel() { Name = "Checking", Value = "Checking" });
                    nvlm.Add(new NameValueModel() { Name = "Sales Tax", Value = "Sales Tax" });
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePayrollItemID:
                    nvlm = ReturnNameValueListFromTable("PRPayItem", "Name", "ItemID", "WHERE Inactive = 0", false);
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypePeriod:
                    // Periods are listed only when the accounting package is ESC. Otherwise the
                    // list stays empty, and SetSelectionsInFilter then treats the field as a free
                    // range.
                    if (ESCBase.ESCBase.Properties.AcctPackageInt == PropertiesModel.AcctPackageEnum.ESC)
                    {
                        List<JournalPeriodModel> jpm = JournalPeriodController.List();
                        foreach (JournalPeriodModel jp in jpm)
                        {
                            nvlm.Add(new NameValueModel() { Name = jp.Name, Value = jp.PeriodID });
                        }
                        returnvalue.RangeFriendly = true;
                    }
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeStatusCode:
                    nvlm = ReturnNameValueListFromTable("StatCode", "Code", "Code", "", false);
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeEquipmentType:
                    nvlm = ReturnNameValueListFromTable("EquipTyp", "EqType", "EqType", "", false);
                    returnvalue.RangeFriendly = true;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeEmployee:
                    nvlm = ReturnNameValueListFromTable("Employee", "EmpName", "EmpNo", "", false);
                    // Employees listed by number are single-choice, unlike the by-name list below,
                    // which allows ranges.
                    returnvalue.RangeFriendly = false;
                    break;
                case ReportViewFilterModel.FieldTypeEnum.TypeEmployeeName:
                    nvlm = ReturnNameValueListFromTable("Employee", "EmpName", "EmpName", "", false);
                    returnvalue.RangeFriendly = true;
                    break;
            }
            // Values is set only here, so any case that left nvlm untouched returns an empty list
            // rather than null.
            returnvalue.Values = nvlm;
            return returnvalue;

        }

        /// <summary>
        /// Runs a SELECT returning DisplayField AS Name and IDField AS ID from TableName, sorted by
        /// the display field. Filter is added verbatim, such as "WHERE Inactive = 0" or an empty
        /// string. Descending adds DESC to the sort.
        /// </summary>
        private static List<NameValueModel> ReturnNameValueListFromTable(string TableName, string DisplayField, string IDField, string Filter, bool Descending)
        {
            List<NameValueModel> returnvalue = new List<NameValueModel>();

            try
            {
                Recordset rs = new Recordset();
                // A plain column name is bracketed, but a display expression such as "(Bk+'
                // '+BkDesc)" is used as written so it stays valid SQL in both the SELECT and the
                // ORDER BY.
                if (!DisplayField.Contains("("))
                    DisplayField = "[" + DisplayField + "]";


                string orderBy = "";
                if (Descending)
                    orderBy = " DESC";

                // Example: TableName Terms, DisplayField Term, IDField Term, Filter empty gives
                // "SELECT [Term] AS [Name], [Term] AS [ID] FROM [Terms]  ORDER BY [Term]".
                rs.Open("SELECT " + DisplayField + " AS [Name], [" + IDField + "] AS [ID] FROM [" + TableName + "] " + Filter + " ORDER BY " + DisplayField + orderBy, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, -1);
                try
                {
                    while (!rs.EOF)
                    {
                        // Both columns are cast straight to string. A numeric column or a database
                        // null in either one throws InvalidCastException, which goes up through
                        // the catch blocks below.
                        NameValueModel tmp = new NameValueModel() { Name = (string)rs.Fields["Name"].Value, Value = (string)rs.Fields["ID"].Value };
                        returnvalue.Add(tmp);
                        rs.MoveNext();
                    }
                }
                catch (Exception ex)
                {
                    // On a read failure the recordset is closed before the exception is rethrown,
                    // so the cursor is not left open.
                    rs.Close();
                    throw ex;
                }

                rs.Close();
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return returnvalue;
        }

        /// <summary>
        /// Lists each distinct Division among active SlDept rows in sorted order, with Name and
        /// Value both set to the division text. A null Division in the data fails the string cast.
        /// </summary>
        public static List<NameValueModel> ReturnDivisions()
        {
            List<NameValueModel> returnvalue = new List<NameValueModel>();
            Recordset rs = new Recordset();

            rs.Open("SELECT Distinct [Division] FROM SlDept WHERE Inactive = 0 ORDER BY [Division]", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1);
            while (!rs.EOF)
            {
                string iName = (string)rs.Fields["Division"].Value;
                returnvalue.Add(new NameValueModel() { Name = iName, Value = iName });
                rs.MoveNext();
            }
            rs.Close();
            return returnvalue;
        }

        /// <summary>
        /// Turns each member of enum T into a NameValueModel, in the order Enum.GetValues returns
        /// them. T must be an enum type, or Enum.GetValues throws ArgumentException.
        /// </summary>
        public static List<NameValueModel> ReturnEnumerationNameValues<T>(string TrimValue)
        {
            List<NameValueModel> returnvalue = new List<NameValueModel>();

            // The member's integer value becomes Value, so BuildExpression treats these lists as
            // all-integer and compares without quotes.
            foreach (T field in Enum.GetValues(typeof(T)))
            {
                string tmpName = field.ToString();
                int tmpValue = Convert.ToInt32(field);
                // Replace removes every occurrence of TrimValue, not just a leading one. Example:
                // with "eStatus", a member named eStatusOpen becomes "Open". An empty TrimValue
                // leaves names unchanged.
                if (!string.IsNullOrEmpty(TrimValue))
                    tmpName = tmpName.Replace(TrimValue, "");
                returnvalue.Add(new NameValueModel() { Name = tmpName, Value = tmpValue.ToString() });
            }
            return returnvalue;
        }

        /// <summary>
        /// Fills model.Selections with the choices for its field type and sets model.IsRange. Date
        /// fields get the date macros; every other type gets its pick list plus a blank first
        /// entry.
        /// </summary>
        public static void SetSelectionsInFilter(ReportViewFilterModel model)
        {
            // For dates, the existing Selections list is cleared and refilled in place. Each entry
            // carries the macro's integer in ValueInt and its member name as Name.
            if (model.FieldType == ReportViewFilterModel.FieldTypeEnum.TypeDate)
            {
                model.Selections.Clear();


                foreach (ReportViewFilterModel.FilterDateMacroEnum field in Enum.GetValues(typeof(ReportViewFilterModel.FilterDateMacroEnum)))
                {
                    model.Selections.Add(new NameValueModel() { ValueInt = (int)field, Name = field.ToString() });
                }

            }
            else
            {
                // Other types replace Selections with a newly built list instead of changing the
                // old one.
                FilterValueListBundle dummyModel = NameValuesFromFieldType(model.FieldType);

                if (dummyModel.Values.Count != 0)
                {
                    // The blank entry goes first so nothing is preselected. It is added only to
                    // non-empty lists, so an empty list stays empty for the check below.
                    dummyModel.Values.Insert(0, new NameValueModel() { Name = "", Value = "" });
                }

                model.Selections = dummyModel.Values;

                // A field with choices takes IsRange from RangeFriendly. A field with no choices
                // is free-entry and is always treated as a range. Example: TypeBoolean gives
                // IsRange from RangeFriendly, while an unlisted type gives true.
                if (model.Selections.Count > 0)
                {
                    model.IsRange = dummyModel.RangeFriendly;
                }
                else
                    model.IsRange = true;
            }
        }
    }
}
