/*
 * Maps rows of the VendorLocations table to VendorLocationModel objects and back, with public
 * Load, Add, Modify, Delete and List methods each handing the SQL work to a protected counterpart
 * that runs it through the shared Conn connection. The table keeps up to six contacts as flat
 * numbered columns (name, email, phone, extension), while callers work with the model's Contacts
 * list. PostLoadProcess builds that list from the slot fields after a read, and PreprocessSave
 * rewrites the slot fields from the list before a write. ReadFields and WriteFields hold the
 * column mapping, including the inverted LocInactive flag, and both reset OperationState to None.
 * Delete first checks the PO table, so a location referenced by a purchase order stays in place.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SolveTia.SQLControllers
{
    /// <summary>
    /// All members are static and keep no state of their own; every query goes through the Conn
    /// connection and the Read and Write helpers inherited from SQLControllerBase.
    /// </summary>
    public class VendorLocationController : SQLControllerBase
    {
        /// <summary>
        /// Loads one location by its ListID and builds the Contacts list from the six stored slots.
        /// Throws MiroZoNotFoundException when no row matches.
        /// </summary>
        public static SolveTia.Models.VendorLocationModel Load(String LocationID)
        {
            SolveTia.Models.VendorLocationModel model = LoadModel(LocationID);

            // Must follow LoadModel, because the Contacts list is built from the numbered slot
            // fields that ReadFields has just filled.
            PostLoadProcess(model);

            return model;
        }

        /// <summary>
        /// A null or empty LocationID gets a fresh GUID string. A caller-supplied ID is kept as is,
        /// and AddModel throws if a row with that ListID already exists.
        /// </summary>
        public static void Add(SolveTia.Models.VendorLocationModel model)
        {
            if (String.IsNullOrEmpty(model.LocationID)) model.LocationID = Guid.NewGuid().ToString();

            // PreprocessSave overwrites all 24 slot fields from Contacts, so on save the Contacts
            // list decides what is stored, and values set directly on ContactName1 and the like
            // are replaced.
            PreprocessSave(model);

            AddModel(model);
        }

        /// <summary>
        /// Updates the row identified by LocationID; no ID is generated here, and the contact slots
        /// are rebuilt from Contacts exactly as in Add.
        /// </summary>
        public static void Modify(SolveTia.Models.VendorLocationModel model)
        {
            PreprocessSave(model);

            ModifyModel(model);
        }

        /// <summary>
        /// Deletes a location unless any purchase order still refers to it through VendorLocID. In
        /// that case an TelleRiaKeyException is thrown and the row is left in place.
        /// </summary>
        public static void Delete(string LocationID)
        {
            //cannot delete if location is in use by purchase orders
            Recordset findUse = new Recordset();
            // TOP 1 is enough because only the existence of one referencing PO row matters, not
            // how many there are.
            findUse.Open("SELECT TOP 1 PO FROM PO WHERE VendorLocID = '" + Conn.SQLStr(LocationID) + "'", Conn);
            if (!findUse.EOF)
            {
                // The recordset is closed on both branches, before the throw here and after the
                // check below, so it is not left open either way.
                findUse.Close();
                throw new SolveTia.Exceptions.TelleRiaKeyException("The location you are attempting to delete is being used in purchase orders.  Please set the location to be inactive instead of deleting.");
            }
            findUse.Close();

            //proceed with delete
            DeleteModel(LocationID);
        }
        
        /// <summary>
        /// Returns the locations of one vendor sorted by VendorLocation_Name, each with its
        /// Contacts list built. The vendor value is passed as the filter's ValueLBound, and an
        /// active-only filter is added unless IncludeInactive is true.
        /// </summary>
        public static List<SolveTia.Models.VendorLocationModel> List(String Vendor, Boolean IncludeInactive)
        {
            SolveTia.Models.SQLControllerListCriteriaModel criteria = new SolveTia.Models.SQLControllerListCriteriaModel();

            criteria.Sort.Add(new SolveTia.Models.SQLControllerListSortField { Field = SolveTia.Models.BaseModel.SchemaValueEnum.VendorLocation_Name });

            criteria.Filter.Add(new SolveTia.Models.SQLControllerListFilterField { Field = SolveTia.Models.BaseModel.SchemaValueEnum.VendorLocation_Vendor, ValueLBound = Vendor });

            // With IncludeInactive true no filter on VendorLocation_Active is added, so active and
            // inactive rows are both returned.
            if (!IncludeInactive)
                criteria.Filter.Add(new SolveTia.Models.SQLControllerListFilterField { Field = SolveTia.Models.BaseModel.SchemaValueEnum.VendorLocation_Active, ValueLBound = true });

            // A single criteria argument resolves to the protected List overload below, which
            // fills only the flat slot fields.
            List<SolveTia.Models.VendorLocationModel> model = List(criteria);

            // Each item needs its Contacts list built here, since List(criteria) leaves it
            // untouched.
            foreach(SolveTia.Models.VendorLocationModel item in model)
                PostLoadProcess(item);            

            return model;
        }

        /// <summary>
        /// Turns the six numbered contact slots into Contacts entries in slot order, then removes
        /// the entries whose IsEmpty returns true. It appends without clearing, so it expects a
        /// model whose Contacts list has not been built yet. Example: slots 1 and 3 filled and slot
        /// 2 empty give two entries, slot 1 then slot 3, and saving that model through
        /// PreprocessSave writes them back as slots 1 and 2.
        /// </summary>
        private static void PostLoadProcess(SolveTia.Models.VendorLocationModel model)
        {
            model.Contacts.Add(new Models.VendorLocationContactModel { Email = model.ContactEmail1, Extension = model.Extension1, Name = model.ContactName1, Number = model.Phone1 });
            model.Contacts.Add(new Models.VendorLocationContactModel { Email = model.ContactEmail2, Extension = model.Extension2, Name = model.ContactName2, Number = model.Phone2 });
            model.Contacts.Add(new Models.VendorLocationContactModel { Email = model.ContactEmail3, Extension = model.Extension3, Name = model.ContactName3, Number = model.Phone3 });
            model.Contacts.Add(new Models.VendorLocationContactModel { Email = model.ContactEmail4, Extension = model.Extension4, Name = model.ContactName4, Number = model.Phone4 });
            model.Contacts.Add(new Models.VendorLocationContactModel { Email = model.ContactEmail5, Extension = model.Extension5, Name = model.ContactName5, Number = model.Phone5 });
            model.Contacts.Add(new Models.VendorLocationContactModel { Email = model.ContactEmail6, Extension = model.Extension6, Name = model.ContactName6, Number = model.Phone6 });

            // Iterating over a ToArray copy lets entries be removed from model.Contacts inside the
            // loop; removing from a List while enumerating it directly would throw
            // InvalidOperationException.
            foreach (Models.VendorLocationContactModel contactModel in model.Contacts.ToArray())
                if (contactModel.IsEmpty()) model.Contacts.Remove(contactModel);
        }
        
        /// <summary>
        /// Copies Contacts back into the six numbered slots by position, the first entry into slot
        /// 1 and so on.
        /// </summary>
        private static void PreprocessSave(SolveTia.Models.VendorLocationModel model)
        {
            // Every slot is blanked first so that slots beyond the current number of contacts are
            // saved as empty strings; a location that had three contacts and now has two gets slot
            // 3 cleared.
            model.ContactEmail1 = "";
            model.ContactEmail2 = "";
            model.ContactEmail3 = "";
            model.ContactEmail4 = "";
            model.ContactEmail5 = "";
            model.ContactEmail6 = "";
            model.Extension1 = "";
            model.Extension2 = "";
            model.Extension3 = "";
            model.Extension4 = "";
            model.Extension5 = "";
            model.Extension6 = "";
            model.ContactName1 = "";
            model.ContactName2 = "";
            model.ContactName3 = "";
            model.ContactName4 = "";
            model.ContactName5 = "";
            model.ContactName6 = "";
            model.Phone1 = "";
            model.Phone2 = "";
            model.Phone3 = "";
            model.Phone4 = "";
            model.Phone5 = "";
            model.Phone6 = "";

            int i = 1;

            // Entries are taken in list order with no IsEmpty check, so an empty contact in the
            // list still occupies a slot.
            foreach (Models.VendorLocationContactModel contact in model.Contacts)
            {
                // Once i passes 6 no case matches, so a seventh or later contact is not written to
                // any slot.
                switch (i)
                {
                    case 1:
                        model.ContactEmail1 = contact.Email;
                        model.Extension1 = contact.Extension;
                        model.ContactName1 = contact.Name;
                        model.Phone1 = contact.Number;
                        break;
                    case 2:
                        model.ContactEmail2 = contact.Email;
                        model.Extension2 = contact.Extension;
                        model.ContactName2 = contact.Name;
                        model.Phone2 = contact.Number;
                        break;
                    case 3:
                        model.ContactEmail3 = contact.Email;
                        model.Extension3 = contact.Extension;
                        model.ContactName3 = contact.Name;
                        model.Phone3 = contact.Number;
                        break;
                    case 4:
                        model.ContactEmail4 = contact.Email;
                        model.Extension4 = contact.Extension;
                        model.ContactName4 = contact.Name;
                        model.Phone4 = contact.Number;
                        break;
                    case 5:
                        model.ContactEmail5 = contact.Email;
                        model.Extension5 = contact.Extension;
                        model.ContactName5 = contact.Name;
                        model.Phone5 = contact.Number;
                        break;
                    case 6:
                        model.ContactEmail6 = contact.Email;
                        model.Extension6 = contact.Extension;
                        model.ContactName6 = contact.Name;
                        model.Phone6 = contact.Number;
                        break;
                }

                // i advances for every entry, including those that matched no case.
                i++;
            }
        }
                
        /// <summary>
        /// Reads one row by exact ListID match and fills a new model through ReadFields; Contacts
        /// is not built here, which Load does afterwards. When no row matches, the recordset is
        /// closed before MiroZoNotFoundException is thrown.
        /// </summary>
        protected static SolveTia.Models.VendorLocationModel LoadModel(String LocationID)
        {
            SolveTia.Models.VendorLocationModel model = new SolveTia.Models.VendorLocationModel();

            Recordset rs = new Recordset();

            rs.Open("SELECT * FROM [VendorLocations] WHERE [ListID] = '" + Conn.SQLStr(LocationID) + "'", Conn);

            if (rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.MiroZoNotFoundException("Could not find VendorLocation");
            }

            ReadFields(rs, model);

            rs.Close();

            return model;
        }

        /// <summary>
        /// Validates and then inserts. Throws MiroZoAlreadyExistsException if the ListID is
        /// already present, so an existing row is never overwritten.
        /// </summary>
        protected static void AddModel(SolveTia.Models.VendorLocationModel model)
        {
            // Validate runs before any database access, so if it throws, nothing has been opened
            // or written.
            model.Validate();

            Recordset rs = new Recordset();

            // The keyset cursor with optimistic locking makes the result updatable, so this one
            // query serves both as the duplicate check and as the recordset that receives AddNew.
            rs.Open("SELECT * FROM [VendorLocations] WHERE [ListID] = '" + Conn.SQLStr(model.LocationID) + "'", Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic);

            if (!rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.MiroZoAlreadyExistsException("VendorLocation already exists");
            }

            // AddNew starts a new row, WriteFields sets its columns and Update stores it;
            // WriteFields also resets OperationState to None.
            rs.AddNew();
            WriteFields(rs, model);
            rs.Update();

            rs.Close();
        }

        /// <summary>
        /// Validates and then updates the existing row. Throws MiroZoNotFoundException if the
        /// ListID is missing, so Modify never inserts.
        /// </summary>
        protected static void ModifyModel(SolveTia.Models.VendorLocationModel model)
        {
            model.Validate();

            Recordset rs = new Recordset();

            // Same updatable cursor as in AddModel; here an empty result means there is no row to
            // edit.
            rs.Open("SELECT * FROM [VendorLocations] WHERE [ListID] = '" + Conn.SQLStr(model.LocationID) + "'", Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic);

            if (rs.EOF)
            {
                rs.Close();
                throw new SolveTia.Exceptions.MiroZoNotFoundException("Could not find VendorLocation");
            }

            // Edit, WriteFields and Update rewrite every mapped column of the found row with the
            // model's current values.
            rs.Edit();
            WriteFields(rs, model);
            rs.Update();

            rs.Close();
        }

        /// <summary>
        /// Deletes by ListID without checking whether the row exists; a missing ID deletes nothing
        /// and raises no exception here. The public Delete runs the purchase order check before
        /// calling this.
        /// </summary>
        protected static void DeleteModel(String LocationID)
        {
            Conn.Execute("DELETE FROM [VendorLocations] WHERE [ListID] = '" + Conn.SQLStr(LocationID) + "'");
        }

        /// <summary>
        /// Builds the query from the column list, the VendorLocations source and the criteria
        /// through BuildListQuery, then maps each row the same way ReadFields does. Contacts is not
        /// built and OperationState is not touched here. A column read in the loop must also appear
        /// in fields, or it is not selected. No matching rows give an empty list.
        /// </summary>
        protected static List<SolveTia.Models.VendorLocationModel> List(SolveTia.Models.SQLControllerListCriteriaModel criteria)
        {
            StringBuilder SQL = new StringBuilder();
            List<String> fields = new List<String>();

            fields.Add("Vendor");
            fields.Add("ListID");
            fields.Add("LocName");
            fields.Add("LocAdd1");
            fields.Add("LocAdd2");
            fields.Add("LocCity");
            fields.Add("LocState");
            fields.Add("LocZip");
            fields.Add("ContactName1");
            fields.Add("ContactEmail1");
            fields.Add("Phone1");
            fields.Add("Extension1");
            fields.Add("ContactName2");
            fields.Add("ContactEmail2");
            fields.Add("Phone2");
            fields.Add("Extension2");
            fields.Add("ContactName3");
            fields.Add("ContactEmail3");
            fields.Add("Phone3");
            fields.Add("Extension3");
            fields.Add("ContactName4");
            fields.Add("ContactEmail4");
            fields.Add("Phone4");
            fields.Add("Extension4");
            fields.Add("ContactName5");
            fields.Add("ContactEmail5");
            fields.Add("Phone5");
            fields.Add("Extension5");
            fields.Add("ContactName6");
            fields.Add("ContactEmail6");
            fields.Add("Phone6");
            fields.Add("Extension6");
            fields.Add("LocInactive");

            SQL.Append(SolveTia.SQLControllers.SQLControllerBase.BuildListQuery("VendorLocations", criteria, fields));

            Recordset rs = new Recordset();
            List<SolveTia.Models.VendorLocationModel> model = new List<SolveTia.Models.VendorLocationModel>();

            rs.Open(SQL.ToString(), Conn);

            while (!rs.EOF)
            {
                SolveTia.Models.VendorLocationModel itemModel = new SolveTia.Models.VendorLocationModel();

                itemModel.Vendor = ReadString(rs, "Vendor");
                itemModel.LocationID = ReadString(rs, "ListID");
                itemModel.Name = ReadString(rs, "LocName");
                itemModel.Address.Address1 = ReadString(rs, "LocAdd1");
                itemModel.Address.Address2 = ReadString(rs, "LocAdd2");
                itemModel.Address.City = ReadString(rs, "LocCity");
                itemModel.Address.State = ReadString(rs, "LocState");
                itemModel.Address.Zip = ReadString(rs, "LocZip");
                itemModel.ContactName1 = ReadString(rs, "ContactName1");
                itemModel.ContactEmail1 = ReadString(rs, "ContactEmail1");
                itemModel.Phone1 = ReadString(rs, "Phone1");
                itemModel.Extension1 = ReadString(rs, "Extension1");
                itemModel.ContactName2 = ReadString(rs, "ContactName2");
                itemModel.ContactEmail2 = ReadString(rs, "ContactEmail2");
                itemModel.Phone2 = ReadString(rs, "Phone2");
                itemModel.Extension2 = ReadString(rs, "Extension2");
                itemModel.ContactName3 = ReadString(rs, "ContactName3");
                itemModel.ContactEmail3 = ReadString(rs, "ContactEmail3");
                itemModel.Phone3 = ReadString(rs, "Phone3");
                itemModel.Extension3 = ReadString(rs, "Extension3");
                itemModel.ContactName4 = ReadString(rs, "ContactName4");
                itemModel.ContactEmail4 = ReadString(rs, "ContactEmail4");
                itemModel.Phone4 = ReadString(rs, "Phone4");
                itemModel.Extension4 = ReadString(rs, "Extension4");
                itemModel.ContactName5 = ReadString(rs, "ContactName5");
                itemModel.ContactEmail5 = ReadString(rs, "ContactEmail5");
                itemModel.Phone5 = ReadString(rs, "Phone5");
                itemModel.Extension5 = ReadString(rs, "Extension5");
                itemModel.ContactName6 = ReadString(rs, "ContactName6");
                itemModel.ContactEmail6 = ReadString(rs, "ContactEmail6");
                itemModel.Phone6 = ReadString(rs, "Phone6");
                itemModel.Extension6 = ReadString(rs, "Extension6");
                // The table stores inactivity, so Active is the negation of LocInactive; a true
                // LocInactive gives Active false.
                itemModel.Active = !ReadBoolean(rs, "LocInactive");

                model.Add(itemModel);

                rs.MoveNext();
            }

            rs.Close();

            return model;
        }

        /// <summary>
        /// Copies one row's columns into the model, including the six contact slots, without
        /// touching Contacts.
        /// </summary>
        private static void ReadFields(Recordset rs, SolveTia.Models.VendorLocationModel model)
        {
            model.Vendor = ReadString(rs, "Vendor");
            model.LocationID = ReadString(rs, "ListID");
            model.Name = ReadString(rs, "LocName");
            model.Address.Address1 = ReadString(rs, "LocAdd1");
            model.Address.Address2 = ReadString(rs, "LocAdd2");
            model.Address.City = ReadString(rs, "LocCity");
            model.Address.State = ReadString(rs, "LocState");
            model.Address.Zip = ReadString(rs, "LocZip");
            model.ContactName1 = ReadString(rs, "ContactName1");
            model.ContactEmail1 = ReadString(rs, "ContactEmail1");
            model.Phone1 = ReadString(rs, "Phone1");
            model.Extension1 = ReadString(rs, "Extension1");
            model.ContactName2 = ReadString(rs, "ContactName2");
            model.ContactEmail2 = ReadString(rs, "ContactEmail2");
            model.Phone2 = ReadString(rs, "Phone2");
            model.Extension2 = ReadString(rs, "Extension2");
            model.ContactName3 = ReadString(rs, "ContactName3");
            model.ContactEmail3 = ReadString(rs, "ContactEmail3");
            model.Phone3 = ReadString(rs, "Phone3");
            model.Extension3 = ReadString(rs, "Extension3");
            model.ContactName4 = ReadString(rs, "ContactName4");
            model.ContactEmail4 = ReadString(rs, "ContactEmail4");
            model.Phone4 = ReadString(rs, "Phone4");
            model.Extension4 = ReadString(rs, "Extension4");
            model.ContactName5 = ReadString(rs, "ContactName5");
            model.ContactEmail5 = ReadString(rs, "ContactEmail5");
            model.Phone5 = ReadString(rs, "Phone5");
            model.Extension5 = ReadString(rs, "Extension5");
            model.ContactName6 = ReadString(rs, "ContactName6");
            model.ContactEmail6 = ReadString(rs, "ContactEmail6");
            model.Phone6 = ReadString(rs, "Phone6");
            model.Extension6 = ReadString(rs, "Extension6");
            model.Active = !ReadBoolean(rs, "LocInactive");

            // mark as unedited
            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Writes every mapped column from the model into the current row; callers wrap it between
        /// AddNew or Edit and Update.
        /// </summary>
        private static void WriteFields(Recordset rs, SolveTia.Models.VendorLocationModel model)
        {
            Write(rs, "Vendor", model.Vendor);
            Write(rs, "ListID", model.LocationID);
            Write(rs, "LocName", model.Name);
            // When Address is null the five address columns are skipped and not written at all,
            // rather than written as empty.
            if (model.Address != null) Write(rs, "LocAdd1", model.Address.Address1);
            if (model.Address != null) Write(rs, "LocAdd2", model.Address.Address2);
            if (model.Address != null) Write(rs, "LocCity", model.Address.City);
            if (model.Address != null) Write(rs, "LocState", model.Address.State);
            if (model.Address != null) Write(rs, "LocZip", model.Address.Zip);
            Write(rs, "ContactName1", model.ContactName1);
            Write(rs, "ContactEmail1", model.ContactEmail1);
            Write(rs, "Phone1", model.Phone1);
            Write(rs, "Extension1", model.Extension1);
            Write(rs, "ContactName2", model.ContactName2);
            Write(rs, "ContactEmail2", model.ContactEmail2);
            Write(rs, "Phone2", model.Phone2);
            Write(rs, "Extension2", model.Extension2);
            Write(rs, "ContactName3", model.ContactName3);
            Write(rs, "ContactEmail3", model.ContactEmail3);
            Write(rs, "Phone3", model.Phone3);
            Write(rs, "Extension3", model.Extension3);
            Write(rs, "ContactName4", model.ContactName4);
            Write(rs, "ContactEmail4", model.ContactEmail4);
            Write(rs, "Phone4", model.Phone4);
            Write(rs, "Extension4", model.Extension4);
            Write(rs, "ContactName5", model.ContactName5);
            Write(rs, "ContactEmail5", model.ContactEmail5);
            Write(rs, "Phone5", model.Phone5);
            Write(rs, "Extension5", model.Extension5);
            Write(rs, "ContactName6", model.ContactName6);
            Write(rs, "ContactEmail6", model.ContactEmail6);
            Write(rs, "Phone6", model.Phone6);
            Write(rs, "Extension6", model.Extension6);
            // Active is written negated into LocInactive, matching the negation in ReadFields.
            Write(rs, "LocInactive", !model.Active);

            // mark as unedited
            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }



    }
}
