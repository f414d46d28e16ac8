/*
 * Stores memorized transactions in the MemorizeTrans table and converts them to and from journal
 * entries. MemorizeJournalEntryObject turns a journal into a model. Add saves it under a new name,
 * and Update overwrites an existing TransID. Both saving paths share WriteFields, which writes the
 * scalar columns, the headers and line items as one XML string in the Document column, and, when
 * present, the recurrence settings. Load reverses this through XMLDeserializeHeadersItem and the
 * reverse column mappings, and FillJournalEntryObject rebuilds journal header values and detail
 * lines for a chosen date. TransactionsExist scans every stored row through Load to match header
 * values.
 */
using System;
using System.Linq;
using System.Xml;
using ADODB;
using System.Windows;
using System.Windows.Automation.Peers;
using SolveTia.Models;
using SolveTia.Exceptions;
using SolveTia.Controllers;
using DataType = ADODB.DataTypeEnum;

namespace SolveTia.SQLControllers {
    /// <summary>
    /// Holds no state of its own: every method is static and opens its own Recordset on the
    /// inherited Conn, closing it on the normal path and before each of its explicit throws.
    /// </summary>
    public class MemorizedTransactionController : SQLControllerBase {

        #region Public Methods

        /// <summary>
        /// Inserts a new row after checking that no row already has the same Name, so uniqueness is
        /// by name, not by ID. A null or empty ID is replaced by a new GUID string first, so the
        /// caller's model carries the generated ID afterwards. A name clash throws
        /// MiroZoAlreadyExistsException and leaves the table unchanged.
        /// </summary>
        static public void Add(MemorizedTransactionModel model) {
            if (string.IsNullOrEmpty(model.ID))
                model.ID = System.Guid.NewGuid().ToString();

            Recordset rs = new Recordset();
            // The name is passed through Conn.SQLStr and matched exactly. A static cursor with
            // optimistic locking lets this same recordset take the new row if the name is free.
            rs.Open("SELECT * FROM [MemorizeTrans] WHERE [Name] = '" + Conn.SQLStr(model.TransactionName) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            // Any row found means the name is taken. The recordset is closed before throwing so no
            // cursor stays open on this path.
            if (!rs.EOF) {
                rs.Close();
                throw new MiroZoAlreadyExistsException("There is already a transaction named '" + model.TransactionName + "'");
            }

            // AddNew starts a blank row, WriteFields fills it and Update commits it; without the
            // Update call nothing is stored.
            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Overwrites the row whose TransID equals model.ID, including its Name, which is not
        /// compared with other rows here. When no row has that ID it throws
        /// MiroZoNotFoundException, so the model must already have been stored, for example by Add.
        /// </summary>
        static public void Update(MemorizedTransactionModel model) {
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [MemorizeTrans] WHERE [TransID] = '" + Conn.SQLStr(model.ID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);
            if (rs.EOF) {
                rs.Close();
                throw new MiroZoNotFoundException("Could not locate memorized transaction ID");
            }
            // Uses the same column writer as Add, so both paths store the same layout.
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();
            rs.Close();
        }

        /// <summary>
        /// Copies the model onto the current row of rs without committing; the caller must call
        /// Update. Flags are stored as -1 for true and 0 for false. Active is stored inverted in
        /// Inactive: Active true writes 0 and false writes -1. Recurrence columns are written only
        /// when RecurObject is not null; otherwise they keep what the row already had, which is the
        /// column defaults on a new row and the earlier values on Update.
        /// </summary>
        static private void WriteFields(Recordset rs, MemorizedTransactionModel model) {
            rs.Fields["TransID"].Value = model.ID;
            rs.Fields["Name"].Value = model.TransactionName;
            rs.Fields["Inactive"].Value = (model.Active ? 0 : -1);
            rs.Fields["Scheduled"].Value = (model.Scheduled ? -1 : 0);
            rs.Fields["TransType"].Value = (int)model.Type;
            rs.Fields["RecurSourceID"].Value = model.SourceID;
            // Headers and line items have no columns of their own; both go in as one XML string
            // built by XMLSerializeHeadersItems.
            rs.Fields["Document"].Value = XMLSerializeHeadersItems(model);
            if (model.RecurObject != null) {
                rs.Fields["RecurType"].Value = (int)model.RecurObject.RecurType;
                // A missing start date is stored as a database null rather than a default
                // DateTime.
                if (!model.RecurObject.OriginalOccuranceDate.HasValue) rs.Fields["RecurStartDate"].Value = DBNull.Value;
                else rs.Fields["RecurStartDate"].Value = model.RecurObject.OriginalOccuranceDate;
                rs.Fields["RecurSun"].Value = (model.RecurObject.RecurSun ? -1 : 0);
                rs.Fields["RecurMon"].Value = (model.RecurObject.RecurMon ? -1 : 0);
                rs.Fields["RecurTue"].Value = (model.RecurObject.RecurTue ? -1 : 0);
                rs.Fields["RecurWed"].Value = (model.RecurObject.RecurWed ? -1 : 0);
                rs.Fields["RecurThu"].Value = (model.RecurObject.RecurThu ? -1 : 0);
                rs.Fields["RecurFri"].Value = (model.RecurObject.RecurFri ? -1 : 0);
                rs.Fields["RecurSat"].Value = (model.RecurObject.RecurSat ? -1 : 0);
                rs.Fields["RecurJan"].Value = (model.RecurObject.RecurJan ? -1 : 0);
                rs.Fields["RecurFeb"].Value = (model.RecurObject.RecurFeb ? -1 : 0);
                rs.Fields["RecurMar"].Value = (model.RecurObject.RecurMar ? -1 : 0);
                rs.Fields["RecurApr"].Value = (model.RecurObject.RecurApr ? -1 : 0);
                rs.Fields["RecurMay"].Value = (model.RecurObject.RecurMay ? -1 : 0);
                rs.Fields["RecurJun"].Value = (model.RecurObject.RecurJun ? -1 : 0);
                rs.Fields["RecurJul"].Value = (model.RecurObject.RecurJul ? -1 : 0);
                rs.Fields["RecurAug"].Value = (model.RecurObject.RecurAug ? -1 : 0);
                rs.Fields["RecurSep"].Value = (model.RecurObject.RecurSep ? -1 : 0);
                rs.Fields["RecurOct"].Value = (model.RecurObject.RecurOct ? -1 : 0);
                rs.Fields["RecurNov"].Value = (model.RecurObject.RecurNov ? -1 : 0);
                rs.Fields["RecurDec"].Value = (model.RecurObject.RecurDec ? -1 : 0);
                // The next date is computed at save time from BaseDate, so BaseDate must have a
                // value whenever RecurObject is set; calling .Value on a null nullable throws
                // InvalidOperationException.
                rs.Fields["RecurNextDate"].Value = RecurrenceController.CalcNextOccurance(model.RecurObject, model.RecurObject.BaseDate.Value);
                rs.Fields["RecurRangeType"].Value = (int)model.RecurObject.RangeType;
                rs.Fields["RecurOccurances"].Value = model.RecurObject.Occurrances;
                if (!model.RecurObject.EndDate.HasValue) rs.Fields["RecurEndDate"].Value = DBNull.Value;
                else rs.Fields["RecurEndDate"].Value = model.RecurObject.EndDate;
                // Balance is a decimal in the model but goes into the column as a double, and Load
                // converts it back through double.
                rs.Fields["RecurBalance"].Value = (double)model.RecurObject.Balance;
                rs.Fields["RecurSubType"].Value = model.RecurObject.SubType;
                rs.Fields["RecurInterval"].Value = model.RecurObject.Interval;
                // The three pattern enums are stored as words. A value outside the listed cases
                // leaves the column as it was. DayInMonth words are written capitalized, as in
                // First.
                switch (model.RecurObject.DayInMonth) {
                    case RecurrenceModel.eOccuranceOf.First:
                        rs.Fields["RecurDayInMonth"].Value = "First";
                        break;
                    case RecurrenceModel.eOccuranceOf.Second:
                        rs.Fields["RecurDayInMonth"].Value = "Second";
                        break;
                    case RecurrenceModel.eOccuranceOf.Third:
                        rs.Fields["RecurDayInMonth"].Value = "Third";
                        break;
                    case RecurrenceModel.eOccuranceOf.Fourth:
                        rs.Fields["RecurDayInMonth"].Value = "Fourth";
                        break;
                    case RecurrenceModel.eOccuranceOf.Last:
                        rs.Fields["RecurDayInMonth"].Value = "Last";
                        break;
                    default:
                        break;
                }
                // Besides the seven weekday names, three generic choices are written in lowercase:
                // day, weekday and weekend day.
                switch (model.RecurObject.DayOfWeek) {
                    case RecurrenceModel.eDayOfWeek.Monday:
                        rs.Fields["RecurDayOfWeek"].Value = "Monday";
                        break;
                    case RecurrenceModel.eDayOfWeek.Tuesday:
                        rs.Fields["RecurDayOfWeek"].Value = "Tuesday";
                        break;
                    case RecurrenceModel.eDayOfWeek.Wednesday:
                        rs.Fields["RecurDayOfWeek"].Value = "Wednesday";
                        break;
                    case RecurrenceModel.eDayOfWeek.Thursday:
                        rs.Fields["RecurDayOfWeek"].Value = "Thursday";
                        break;
                    case RecurrenceModel.eDayOfWeek.Friday:
                        rs.Fields["RecurDayOfWeek"].Value = "Friday";
                        break;
                    case RecurrenceModel.eDayOfWeek.Saturday:
                        rs.Fields["RecurDayOfWeek"].Value = "Saturday";
                        break;
                    case RecurrenceModel.eDayOfWeek.Sunday:
                        rs.Fields["RecurDayOfWeek"].Value = "Sunday";
                        break;
                    case RecurrenceModel.eDayOfWeek.Day:
                        rs.Fields["RecurDayOfWeek"].Value = "day";
                        break;
                    case RecurrenceModel.eDayOfWeek.WeekDay:
                        rs.Fields["RecurDayOfWeek"].Value = "weekday";
                        break;
                    case RecurrenceModel.eDayOfWeek.WeekEndDay:
                        rs.Fields["RecurDayOfWeek"].Value = "weekend day";
                        break;
                    default:
                        break;
                }
                // Months are stored as full English names.
                switch (model.RecurObject.MonthOfYear) {
                    case RecurrenceModel.eMonth.January:
                        rs.Fields["RecurMonthOfYear"].Value = "January";
                        break;
                    case RecurrenceModel.eMonth.February:
                        rs.Fields["RecurMonthOfYear"].Value = "February";
                        break;
                    case RecurrenceModel.eMonth.March:
                        rs.Fields["RecurMonthOfYear"].Value = "March";
                        break;
                    case RecurrenceModel.eMonth.April:
                        rs.Fields["RecurMonthOfYear"].Value = "April";
                        break;
                    case RecurrenceModel.eMonth.May:
                        rs.Fields["RecurMonthOfYear"].Value = "May";
                        break;
                    case RecurrenceModel.eMonth.June:
                        rs.Fields["RecurMonthOfYear"].Value = "June";
                        break;
                    case RecurrenceModel.eMonth.July:
                        rs.Fields["RecurMonthOfYear"].Value = "July";
                        break;
                    case RecurrenceModel.eMonth.August:
                        rs.Fields["RecurMonthOfYear"].Value = "August";
                        break;
                    case RecurrenceModel.eMonth.September:
                        rs.Fields["RecurMonthOfYear"].Value = "September";
                        break;
                    case RecurrenceModel.eMonth.October:
                        rs.Fields["RecurMonthOfYear"].Value = "October";
                        break;
                    case RecurrenceModel.eMonth.November:
                        rs.Fields["RecurMonthOfYear"].Value = "November";
                        break;
                    case RecurrenceModel.eMonth.December:
                        rs.Fields["RecurMonthOfYear"].Value = "December";
                        break;
                    default:
                        break;
                }
                rs.Fields["RecurDayOfMonth"].Value = model.RecurObject.DayOfMonth;
            }
        }

        /// <summary>
        /// Builds a model from the row with the given TransID. When none exists it closes the
        /// recordset and throws MiroZoNotFoundException. Each column is read with a direct cast, so
        /// its stored type must match: flag columns as short, TransType, RecurType, RecurRangeType
        /// and RecurOccurances as int, and text columns as string. Only the three date columns are
        /// tested for database null. Recurrence fields are always written into model.RecurObject,
        /// even for rows saved without one.
        /// </summary>
        static public MemorizedTransactionModel Load(string ID) {
            MemorizedTransactionModel model = new MemorizedTransactionModel();
            Recordset rs = new Recordset();
            rs.Open("SELECT * FROM [MemorizeTrans] WHERE [TransID] = '" + Conn.SQLStr(ID) + "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic);

            if (!rs.EOF) {
                model.ID = (string)rs.Fields["TransID"].Value;
                model.TransactionName = (string)rs.Fields["Name"].Value;
                // Any nonzero Inactive value loads as Active false, so both -1 and 1 mean inactive
                // and only 0 means active.
                model.Active = !((short)rs.Fields["Inactive"].Value != 0);
                model.Scheduled = (short)rs.Fields["Scheduled"].Value == 0 ? false : true;
                model.Type = (JournalModel.TransTypeEnum)(int)rs.Fields["TransType"].Value;
                model.SourceID = (string)rs.Fields["RecurSourceID"].Value;

                // Headers and line items come from the Document XML and are appended to
                // model.Headers and model.Items.
                XMLDeserializeHeadersItem(model, (string)rs.Fields["Document"].Value);

                model.RecurObject.RecurType = (RecurrenceModel.eRecurType)((int)rs.Fields["RecurType"].Value);
                if (!DBNull.Value.Equals(rs.Fields["RecurStartDate"].Value)) model.RecurObject.OriginalOccuranceDate = (DateTime?)rs.Fields["RecurStartDate"].Value;
                else model.RecurObject.OriginalOccuranceDate = null;
                if (!DBNull.Value.Equals(rs.Fields["RecurNextDate"].Value)) model.RecurObject.NextDate = (DateTime?)rs.Fields["RecurNextDate"].Value;
                else model.RecurObject.NextDate = null;
                // BaseDate takes the stored next date, so if this model is saved again WriteFields
                // computes the following occurrence from it. A null next date leaves BaseDate null
                // as well.
                model.RecurObject.BaseDate = model.RecurObject.NextDate;

                model.RecurObject.RecurSun = (short)rs.Fields["RecurSun"].Value == 0 ? false : true;
                model.RecurObject.RecurMon = (short)rs.Fields["RecurMon"].Value == 0 ? false : true;
                model.RecurObject.RecurTue = (short)rs.Fields["RecurTue"].Value == 0 ? false : true;
                model.RecurObject.RecurWed = (short)rs.Fields["RecurWed"].Value == 0 ? false : true;
                model.RecurObject.RecurThu = (short)rs.Fields["RecurThu"].Value == 0 ? false : true;
                model.RecurObject.RecurFri = (short)rs.Fields["RecurFri"].Value == 0 ? false : true;
                model.RecurObject.RecurSat = (short)rs.Fields["RecurSat"].Value == 0 ? false : true;
                model.RecurObject.RecurJan = (short)rs.Fields["RecurJan"].Value == 0 ? false : true;
                model.RecurObject.RecurFeb = (short)rs.Fields["RecurFeb"].Value == 0 ? false : true;
                model.RecurObject.RecurMar = (short)rs.Fields["RecurMar"].Value == 0 ? false : true;
                model.RecurObject.RecurApr = (short)rs.Fields["RecurApr"].Value == 0 ? false : true;
                model.RecurObject.RecurMay = (short)rs.Fields["RecurMay"].Value == 0 ? false : true;
                model.RecurObject.RecurJun = (short)rs.Fields["RecurJun"].Value == 0 ? false : true;
                model.RecurObject.RecurJul = (short)rs.Fields["RecurJul"].Value == 0 ? false : true;
                model.RecurObject.RecurAug = (short)rs.Fields["RecurAug"].Value == 0 ? false : true;
                model.RecurObject.RecurSep = (short)rs.Fields["RecurSep"].Value == 0 ? false : true;
                model.RecurObject.RecurOct = (short)rs.Fields["RecurOct"].Value == 0 ? false : true;
                model.RecurObject.RecurNov = (short)rs.Fields["RecurNov"].Value == 0 ? false : true;
                model.RecurObject.RecurDec = (short)rs.Fields["RecurDec"].Value == 0 ? false : true;

                model.RecurObject.RangeType = (RecurrenceModel.eRecurRangeType)((int)rs.Fields["RecurRangeType"].Value);
                model.RecurObject.Occurrances = (int)rs.Fields["RecurOccurances"].Value;
                if (!DBNull.Value.Equals(rs.Fields["RecurEndDate"].Value)) model.RecurObject.EndDate = (DateTime?)rs.Fields["RecurEndDate"].Value;
                else model.RecurObject.EndDate = null;
                // Read back through double, as it was written, and then converted to decimal.
                model.RecurObject.Balance = (decimal)(double)rs.Fields["RecurBalance"].Value;
                // SubType, DayOfMonth and Interval are read as int and narrowed to short; in the
                // default unchecked context a value outside the short range wraps rather than
                // throwing.
                model.RecurObject.SubType = (short)(int)rs.Fields["RecurSubType"].Value;
                // C# string switches are case-sensitive, so only these exact spellings are
                // recognized. Any other text leaves DayInMonth at the value the model already had.
                switch ((string)rs.Fields["RecurDayInMonth"].Value) {
                    case "first":
                        model.RecurObject.DayInMonth = RecurrenceModel.eOccuranceOf.First;
                        break;
                    case "second":
                        model.RecurObject.DayInMonth = RecurrenceModel.eOccuranceOf.Second;
                        break;
                    case "third":
                        model.RecurObject.DayInMonth = RecurrenceModel.eOccuranceOf.Third;
                        break;
                    case "fourth":
                        model.RecurObject.DayInMonth = RecurrenceModel.eOccuranceOf.Fourth;
                        break;
                    case "last":
                        model.RecurObject.DayInMonth = RecurrenceModel.eOccuranceOf.Last;
                        break;
                    default:
                        break;
                }
                // These spellings, including the lowercase generic choices, are the same ones
                // WriteFields writes. Unmatched text leaves DayOfWeek unchanged.
                switch ((string)rs.Fields["RecurDayOfWeek"].Value) {
                    case "Monday":
                        model.RecurObject.DayOfWeek = RecurrenceModel.eDayOfWeek.Monday;
                        break;
                    case "Tuesday":
                        model.RecurObject.DayOfWeek = RecurrenceModel.eDayOfWeek.Tuesday;
                        break;
                    case "Wednesday":
                        model.RecurObject.DayOfWeek = RecurrenceModel.eDayOfWeek.Wednesday;
                        break;
                    case "Thursday":
                        model.RecurObject.DayOfWeek = RecurrenceModel.eDayOfWeek.Thursday;
                        break;
                    case "Friday":
                        model.RecurObject.DayOfWeek = RecurrenceModel.eDayOfWeek.Friday;
                        break;
                    case "Saturday":
                        model.RecurObject.DayOfWeek = RecurrenceModel.eDayOfWeek.Saturday;
                        break;
                    case "Sunday":
                        model.RecurObject.DayOfWeek = RecurrenceModel.eDayOfWeek.Sunday;
                        break;
                    case "day":
                        model.RecurObject.DayOfWeek = RecurrenceModel.eDayOfWeek.Day;
                        break;
                    case "weekday":
                        model.RecurObject.DayOfWeek = RecurrenceModel.eDayOfWeek.WeekDay;
                        break;
                    case "weekend day":
                        model.RecurObject.DayOfWeek = RecurrenceModel.eDayOfWeek.WeekEndDay;
                        break;
                    default:
                        break;
                }
                // Month names match the write side exactly; anything else leaves MonthOfYear
                // unchanged.
                switch ((string)rs.Fields["RecurMonthOfYear"].Value) {
                    case "January":
                        model.RecurObject.MonthOfYear = RecurrenceModel.eMonth.January;
                        break;
                    case "February":
                        model.RecurObject.MonthOfYear = RecurrenceModel.eMonth.February;
                        break;
                    case "March":
                        model.RecurObject.MonthOfYear = RecurrenceModel.eMonth.March;
                        break;
                    case "April":
                        model.RecurObject.MonthOfYear = RecurrenceModel.eMonth.April;
                        break;
                    case "May":
                        model.RecurObject.MonthOfYear = RecurrenceModel.eMonth.May;
                        break;
                    case "June":
                        model.RecurObject.MonthOfYear = RecurrenceModel.eMonth.June;
                        break;
                    case "July":
                        model.RecurObject.MonthOfYear = RecurrenceModel.eMonth.July;
                        break;
                    case "August":
                        model.RecurObject.MonthOfYear = RecurrenceModel.eMonth.August;
                        break;
                    case "September":
                        model.RecurObject.MonthOfYear = RecurrenceModel.eMonth.September;
                        break;
                    case "October":
                        model.RecurObject.MonthOfYear = RecurrenceModel.eMonth.October;
                        break;
                    case "November":
                        model.RecurObject.MonthOfYear = RecurrenceModel.eMonth.November;
                        break;
                    case "December":
                        model.RecurObject.MonthOfYear = RecurrenceModel.eMonth.December;
                        break;
                    default:
                        break;
                }
                // DayOfMonth and Interval are read as plain numbers, not through word mappings.
                model.RecurObject.DayOfMonth = (short)(int)rs.Fields["RecurDayOfMonth"].Value;
                model.RecurObject.Interval = (short)(int)rs.Fields["RecurInterval"].Value;
            } else {
                // Closed before throwing so the missing-row path leaves no open cursor.
                rs.Close();
                throw new MiroZoNotFoundException("Memorized Transaction with given ID not found");
            }
            rs.Close();
            return model;
        }

        //Create an XML document for the header and line items of the memorized transaction
        static private string XMLSerializeHeadersItems(MemorizedTransactionModel model) {
            string ret = "";

            // Builds a root Transaction element holding a Header element and a Lines element, each
            // Lines child being a Line element with a Num attribute. Each NameValueModel becomes
            // an element named by its Name with its Value as inner text, so every Name must be a
            // legal XML element name for the result to load again.
            XmlDocument xml = new XmlDocument();
            XmlNode node1 = xml.CreateNode(XmlNodeType.Element, "Transaction", "");
            xml.AppendChild(node1);

            XmlNode node2 = xml.CreateNode(XmlNodeType.Element, "Header", "");
            node1.AppendChild(node2);

            // Header elements keep list order. Duplicate names produce duplicate elements, and the
            // reader adds every one of them back in order.
            foreach (NameValueModel item in model.Headers) {
                XmlNode node3 = xml.CreateNode(XmlNodeType.Element, item.Name, "");
                node3.InnerText = item.Value;
                node2.AppendChild(node3);
            }

            XmlNode node4 = xml.CreateNode(XmlNodeType.Element, "Lines", "");
            node1.AppendChild(node4);

            // Num is a zero-based counter in list order, so three line items get Num 0, 1 and 2.
            // The reader ignores it and relies on element order instead.
            int num = 0;
            foreach (MemorizedTransactionLineItemModel lineitem in model.Items) {
                XmlNode node5 = xml.CreateNode(XmlNodeType.Element, "Line", "");

                XmlAttribute attr = xml.CreateAttribute("Num");
                attr.Value = num.ToString();
                node5.Attributes.Append(attr);

                node4.AppendChild(node5);

                num++;

                // Inside each Line, every pair becomes a child element in list order, just as the
                // headers do.
                foreach (NameValueModel item in lineitem.Items) {
                    XmlNode node6 = xml.CreateNode(XmlNodeType.Element, item.Name, "");
                    node6.InnerText = item.Value;
                    node5.AppendChild(node6);
                }
            }

            // OuterXml returns the whole document as one string with no XML declaration, which
            // keeps the root as the first child node when the reader parses it.
            ret = xml.OuterXml;
            return ret;
        }

        // Parse an XML document into a new MemorizedTransaction model
        static private void XMLDeserializeHeadersItem(MemorizedTransactionModel model, string xml) {

            XmlDocument doc = new XmlDocument();
            // With no resolver, LoadXml does not fetch any external DTD or entity that the stored
            // text might reference.
            doc.XmlResolver = null;
            doc.LoadXml(xml);

            // ChildNodes[0] must be the Transaction root, which holds for text from
            // XMLSerializeHeadersItems because it has nothing before the root. Each foreach casts
            // every child to XmlElement, so a text or comment node at these levels would throw
            // InvalidCastException. Children of the root other than Header and Lines are skipped.
            foreach (XmlElement node1 in doc.ChildNodes[0].ChildNodes) {
                switch (node1.Name) {
                    case "Header":
                        // Each child element of Header becomes one pair, with its element name as
                        // Name and its inner text as Value.
                        foreach (XmlElement node2 in node1.ChildNodes) {
                            NameValueModel item = new NameValueModel();
                            item.Name = node2.Name;
                            item.Value = node2.InnerText;
                            model.Headers.Add(item);
                        }
                        break;
                    case "Lines":
                        foreach (XmlElement node3 in node1.ChildNodes) {
                            // Only Line elements become line items; any other element under Lines
                            // is skipped, and the Num attribute is never read.
                            if (node3.Name.Equals("Line")) {
                                MemorizedTransactionLineItemModel lineitem = new MemorizedTransactionLineItemModel();
                                foreach (XmlElement node4 in node3.ChildNodes) {
                                    NameValueModel item = new NameValueModel();
                                    item.Name = node4.Name;
                                    item.Value = node4.InnerText;
                                    lineitem.Items.Add(item);
                                }
                                model.Items.Add(lineitem);
                            }
                        }
                        break;
                    default:
                        break;
                }
            }
        }

        // The following method maps one model into another
        // It turns a journal entry model into a transaction model
        // there are a few other objects, but basically this is our lowest
        // point and all of the "detail" items are contained here.
        static public MemorizedTransactionModel MemorizeJournalEntryObject(string Name, JournalModel objJournal) {

            // The new model has no ID, so Add will generate one. Type, Active, Scheduled and the
            // recurrence settings are left to the caller. TransDate and PeriodID are not recorded,
            // because FillJournalEntryObject supplies them when the entry is rebuilt.
            MemorizedTransactionModel model = new MemorizedTransactionModel();

            model.TransactionName = Name;
            // Records thirteen fixed headers. Enum values go in through ValueInt and flags through
            // ValueBool, and FillJournalEntryObject matches each one by its name.
            model.Headers.Add(new NameValueModel { Name = "Source", ValueInt = (int)objJournal.Source});
            model.Headers.Add(new NameValueModel { Name = "Active", ValueBool = objJournal.Active });
            model.Headers.Add(new NameValueModel { Name = "CheckTieCustNo", Value = objJournal.CheckTieCustNo });
            model.Headers.Add(new NameValueModel { Name = "CheckTieEmpNo", Value = objJournal.CheckTieEmpNo });
            model.Headers.Add(new NameValueModel { Name = "CheckTieVendorNo", Value = objJournal.CheckTieVendorNo });
            model.Headers.Add(new NameValueModel { Name = "CheckTieType", ValueInt = (int)objJournal.CheckTieType });
            model.Headers.Add(new NameValueModel { Name = "Contact", Value = objJournal.Contact });
            model.Headers.Add(new NameValueModel { Name = "Reference", Value = objJournal.Reference });
            model.Headers.Add(new NameValueModel { Name = "TermID", Value = objJournal.TermID });
            model.Headers.Add(new NameValueModel { Name = "TransDesc", Value = objJournal.TransDesc });
            model.Headers.Add(new NameValueModel { Name = "TransType", ValueInt = (int)objJournal.TransType });
            model.Headers.Add(new NameValueModel { Name = "VoidDesc", Value = objJournal.VoidDesc });
            model.Headers.Add(new NameValueModel { Name = "Voided", ValueBool = objJournal.Voided });

            // Each journal detail becomes one line item with fourteen name and value pairs, in the
            // journal's list order. Due and discount values are not stored; for payables lines
            // they are recomputed when the entry is filled.
            foreach (var detail in objJournal.Journal) {
                MemorizedTransactionLineItemModel item = new MemorizedTransactionLineItemModel();
                item.Items.Add(new NameValueModel { Name = "AccountID", Value = detail.AccountID });
                item.Items.Add(new NameValueModel { Name = "AccrualType", ValueInt = (int)detail.AccrualType });
                item.Items.Add(new NameValueModel { Name = "AccrualVendor", Value = detail.AccrualVendor });
                item.Items.Add(new NameValueModel { Name = "Amount", ValueDecimal = detail.Amount });
                item.Items.Add(new NameValueModel { Name = "CostType", ValueInt = (int)detail.CostType });
                item.Items.Add(new NameValueModel { Name = "DeptID", Value = detail.DeptID });
                item.Items.Add(new NameValueModel { Name = "DisableAccrual", ValueBool = detail.DisableAccrual });
                item.Items.Add(new NameValueModel { Name = "DocAddress", Value = detail.DocAddress });
                item.Items.Add(new NameValueModel { Name = "ItemID", Value = detail.ItemID });
                item.Items.Add(new NameValueModel { Name = "JobID", Value = detail.JobID });
                item.Items.Add(new NameValueModel { Name = "JobClassID", Value = detail.JobClassID });
                item.Items.Add(new NameValueModel { Name = "Memo", Value = detail.Memo });
                item.Items.Add(new NameValueModel { Name = "Units", ValueDecimal = detail.Units });
                item.Items.Add(new NameValueModel { Name = "RelatedTransID", Value = detail.RelatedTransID });
                model.Items.Add(item);
            }

            return model;
        }


        // This method works in reverse from the above method.
        // mapping a transaction model into a journal entry object
        static public void FillJournalEntryObject(MemorizedTransactionModel model, JournalModel objJournal, DateTime TransDate) {

            // the system overwrites these three values when the user accepts recurring and memorized
            // transactions, so we should override them
            // - the model doesn't store transdate, period, and source.
            objJournal.TransDate = TransDate;
            // The period comes from the supplied date, so PeriodID and TransDate stay consistent.
            objJournal.PeriodID = JournalController.PeriodFromDate(TransDate);
            // Source starts as journal here, and a non-empty stored Source header replaces it
            // below.
            objJournal.Source = JournalModel.GLSourceEnum.eSourceJournal;

            //Process all of the header values
            foreach (var header in model.Headers) {
                // Header names are matched exactly. Unrecognized names are ignored, and any header
                // that is missing leaves objJournal's current value in place.
                switch (header.Name) {
                    case "Source":
                        // An empty Source value keeps the journal default. Otherwise the text must
                        // parse as an int, or int.Parse throws FormatException.
                        if (!string.IsNullOrEmpty(header.Value))
                            objJournal.Source = (JournalModel.GLSourceEnum)int.Parse(header.Value);
                        break;
                    case "Active":
                        objJournal.Active = header.ValueBool;
                        break;
                    case "CheckTieCustNo":
                        objJournal.CheckTieCustNo = header.Value;
                        break;
                    case "CheckTieEmpNo":
                        objJournal.CheckTieEmpNo = header.Value;
                        break;
                    case "CheckTieType":
                        objJournal.CheckTieType = (JournalModel.CheckTieTypeEnum)header.ValueInt;
                        break;
                    case "CheckTieVendorNo":
                        objJournal.CheckTieVendorNo = header.Value;
                        break;
                    case "Contact":
                        objJournal.Contact = header.Value;
                        break;
                    case "Reference":
                        objJournal.Reference = header.Value;
                        break;
                    case "TermID":
                        objJournal.TermID = header.Value;
                        break;
                    case "TransDesc":
                        objJournal.TransDesc = header.Value;
                        break;
                    case "TransType":
                        objJournal.TransType = (JournalModel.TransTypeEnum)header.ValueInt;
                        break;
                    case "VoidDesc":
                        objJournal.VoidDesc = header.Value;
                        break;
                    case "Voided":
                        objJournal.Voided = header.ValueBool;
                        break;
                }
            }

            // Journal-sourced entries get the transaction date appended to TransDesc, which is
            // first cut so that the result is at most 60 characters. For example, with a
            // 10-character short date intStop is 50, so a 72-character description is cut to 50
            // and the date is added with no separator, giving 60 characters. The short-date length
            // depends on the current culture, and so does the cut point.
            if (objJournal.Source == JournalModel.GLSourceEnum.eSourceJournal) {
                int intStop = 60 - objJournal.TransDate.ToShortDateString().Length;
                if (objJournal.TransDesc.Length > intStop)
                    objJournal.TransDesc = objJournal.TransDesc.Substring(0, intStop);

                objJournal.TransDesc = objJournal.TransDesc + objJournal.TransDate.ToShortDateString();
            }

            // iterate the line items and add them to the journal model
            foreach (MemorizedTransactionLineItemModel item in model.Items) {
                JournalDetailModel detail = new JournalDetailModel();
                // Unrecognized names are ignored. A field with no stored pair keeps the default
                // that JournalDetailModel gives it.
                foreach (NameValueModel subitem in item.Items) {
                    switch (subitem.Name) {
                        case "AccountID":
                            detail.AccountID = subitem.Value;
                            break;
                        case "AccrualType":
                            detail.AccrualType = (JournalModel.AccrualTypeEnum)(subitem.ValueInt);
                            break;
                        case "AccrualVendor":
                            detail.AccrualVendor = subitem.Value;
                            break;
                        case "Amount":
                            detail.Amount = subitem.ValueDecimal;
                            break;
                        case "CostType":
                            detail.CostType = (JournalModel.CostTypeEnum)(subitem.ValueInt);
                            break;
                        case "DeptID":
                            detail.DeptID = subitem.Value;
                            break;
                        case "DisableAccrual":
                            detail.DisableAccrual = subitem.ValueBool;
                            break;
                        case "DocAddress":
                            detail.DocAddress = subitem.Value;
                            break;
                        case "ItemID":
                            detail.ItemID = subitem.Value;
                            break;
                        case "JobID":
                            detail.JobID = subitem.Value;
                            break;
                        case "JobClassID":
                            detail.JobClassID = subitem.Value;
                            break;
                        case "Memo":
                            detail.Memo = subitem.Value;
                            break;
                        case "Units":
                            detail.Units = subitem.ValueDecimal;
                            break;
                        case "RelatedTransID":
                            detail.RelatedTransID = subitem.Value;
                            break;
                    }
                }
                // Only accounts-payable accruals on a journal with a TermID get due date, discount
                // date and discount amount. These are computed from the journal date and the
                // negated line amount, so an amount of -100 is passed as 100. Any exception from
                // loading or calculating the terms is swallowed, and the line is still added
                // without those values.
                if (detail.AccrualType == JournalModel.AccrualTypeEnum.eAccountsPayable) {
                    if (!string.IsNullOrEmpty(objJournal.TermID)) {
                        try {
                            TermsModel terms = TermsController.Load(objJournal.TermID);
                            TermsResultModel result = Controllers.TermsController.Calculate(terms, objJournal.TransDate, -detail.Amount);
                            detail.DueDate = result.DueDate;
                            detail.DiscountDate = result.DiscountDate;
                            detail.DiscountAmount = result.DiscountAmount;
                        }
                        catch {
                        }
                    }
                }
                // The detail is added whether or not the terms step ran or succeeded.
                objJournal.Journal.Add(detail);
            }
        }

        // Checks to see if a memorized transaction exists that relates to a particular
        // customer, location, etc.  Returns true if a transaction exists for the given 
        // inputs.
        static public bool TransactionsExist(string szCustomer, string szLocation, string szAgreement, string szJob, string szInvoice) {
            // Each non-empty argument must equal the matching header value exactly, while null or
            // empty arguments match anything. If all five are empty, the first row read matches,
            // so the result is true whenever the table has any row at all.
            bool bExists = false;

            Recordset rs = new Recordset();

            // A forward-only, read-only cursor is enough because each TransID is read once. Each
            // row is then loaded in full through Load, which opens its own recordset.
            rs.Open("SELECT TransID FROM [MemorizeTrans]", Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly);

            // The scan ends after the first matching row or at the end of the table.
            while (!rs.EOF && !bExists) {
                // Get the model
                MemorizedTransactionModel model = Load((string)rs.Fields["TransID"].Value);

                // Each row starts as a match and is rejected by any failing criterion. Header
                // values default to empty, so a row without a given header fails any non-empty
                // criterion for it, and if a header name repeats the last value wins.
                bool match = true;

                string vCustomer = "";
                string vLocation = "";
                string vAgreement = "";
                string vJob = "";
                string vInvoice = "";

                // Check each of the headers for matches
                foreach (NameValueModel header in model.Headers) {
                    if (header.Name.Equals("Customer")) vCustomer = header.Value;
                    if (header.Name.Equals("Location")) vLocation = header.Value;
                    if (header.Name.Equals("Job")) vJob = header.Value;
                    if (header.Name.Equals("Invoice")) vInvoice = header.Value;
                    if (header.Name.Equals("Agreement")) vAgreement = header.Value;
                }

                // For example, szCustomer C1 with the other four arguments empty matches a row
                // whose Customer header is C1, whatever its Location, Job, Invoice or Agreement
                // headers hold.
                if (!string.IsNullOrEmpty(szCustomer))
                    if (szCustomer != vCustomer) match = false;
                if (!string.IsNullOrEmpty(szLocation))
                    if (szLocation != vLocation) match = false;
                if (!string.IsNullOrEmpty(szAgreement))
                    if (szAgreement != vAgreement) match = false;
                if (!string.IsNullOrEmpty(szJob))
                    if (szJob != vJob) match = false;
                if (!string.IsNullOrEmpty(szInvoice))
                    if (szInvoice != vInvoice) match = false;

                if (match) bExists = true;

                rs.MoveNext();
            }

            // The recordset is closed on both outcomes, after a match or after the end of the
            // table.
            rs.Close();
            return bExists;
        }

        #endregion
    }
}
