/*
 * Reads and writes EmployeeRaise rows, identified by EmpNo together with ListID, as
 * EmployeeRaiseModel objects. It follows the same pattern as the pay controller: public static
 * wrappers call protected members that either open a Recordset on Conn or run a single statement.
 * Loading records the keys as OriginalID and OriginalListID. Modifying compares them with the
 * current keys and renames the row with an UPDATE before rewriting its other fields. Listing sorts
 * by raise date and filters by employee, reads the dates through ReadDateTimeNull and converts the
 * amount between double and decimal.
 */
namespace SolveTia.SQLControllers
{
    public class EmployeeRaiseController : SQLControllerBase
    {
        public static Models.EmployeeRaiseModel Load( string ID, string ListID )
        {
            return LoadModel( ID, ListID );
        }

        public static void Add( Models.EmployeeRaiseModel model )
        {
            AddModel( model );
        }

        public static void Modify( Models.EmployeeRaiseModel model )
        {
            ModifyModel( model );
        }

        public static void Delete( string ID, string ListID )
        {
            DeleteModel( ID, ListID );
        }

        /// <summary>
        /// The criteria get a sort on EmployeeRaise_RaiseDate, with no direction set here, and a
        /// filter on EmployeeRaise_ID carrying EmpID as its ValueLBound. BuildListQuery turns both
        /// into SQL.
        /// </summary>
        public static System.Collections.Generic.List<Models.EmployeeRaiseModel> List( string EmpID )
        {
            Models.SQLControllerListCriteriaModel criteria = new Models.SQLControllerListCriteriaModel();
            criteria.Sort.Add( new Models.SQLControllerListSortField()
            {
                Field = Models.BaseModel.SchemaValueEnum.EmployeeRaise_RaiseDate
            } );

            criteria.Filter.Add( new Models.SQLControllerListFilterField()
            {
                Field = Models.BaseModel.SchemaValueEnum.EmployeeRaise_ID,
                ValueLBound = EmpID
            } );

            return List( criteria );
        }

        protected static Models.EmployeeRaiseModel LoadModel( string ID, string ListID )
        {
            Models.EmployeeRaiseModel model = new Models.EmployeeRaiseModel();
            Recordset rs = new Recordset();

            // Both keys pass through Conn.SQLStr and are concatenated into quoted literals. A
            // read-only forward cursor suffices because only one row is read.
            rs.Open( "SELECT * FROM [EmployeeRaise] WHERE [EmpNo] = '" + Conn.SQLStr( ID ) + "' AND [ListID] = '" + Conn.SQLStr( ListID ) + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly );

            // When nothing matches, the recordset is closed and ESCRecordNotFoundException is
            // thrown.
            if( rs.EOF )
            {
                rs.Close();
                throw new Exceptions.ESCRecordNotFoundException( "Could not find EmployeeRaise" );
            }

            ReadFields( rs, model );
            rs.Close();

            return model;
        }

        protected static void AddModel( Models.EmployeeRaiseModel model )
        {
            // Validate runs first, so a model it rejects never reaches the database.
            model.Validate();
            Recordset rs = new Recordset();

            rs.Open( "SELECT * FROM [EmployeeRaise] WHERE [EmpNo] = '" + Conn.SQLStr( model.ID ) + "' AND [ListID] = '" + Conn.SQLStr( model.ListID ) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic );

            // An existing row with the same EmpNo and ListID rejects the add with
            // ESCRecordAlreadyExistsException. Otherwise the new row is appended through the same
            // static, optimistic recordset.
            if( rs.EOF == false )
            {
                rs.Close();
                throw new Exceptions.ESCRecordAlreadyExistsException( "EmployeeRaise already exists" );
            }

            rs.AddNew();
            WriteFields( rs, model );
            rs.Update();
            rs.Close();
        }

        protected static void ModifyModel( Models.EmployeeRaiseModel model )
        {
            model.Validate();

            // A changed EmpNo or ListID causes the stored row to be renamed from the original keys
            // to the new ones before the field update. If neither changed, this step is skipped
            // and the row is found under the unchanged keys.
            if( model.ID != model.OriginalID || model.ListID != model.OriginalListID )
            {
                try
                {
                    Conn.Execute( "UPDATE [EmployeeRaise] SET [EmpNo] = '" + Conn.SQLStr( model.ID ) + "', [ListID] = '" + Conn.SQLStr( model.ListID ) + "' WHERE [EmpNo] = '" + Conn.SQLStr( model.OriginalID ) + "' AND [ListID] = '" + Conn.SQLStr( model.OriginalListID ) + "'" );
                }
                catch( System.Exception )
                {
                    // Every exception from the rename becomes ESCRecordAlreadyExistsException, so
                    // a clash with an existing key and any other database error surface the same
                    // way.
                    throw new Exceptions.ESCRecordAlreadyExistsException( "Could not change the name of the item.  The item you specified may already exist." );
                }
            }

            Recordset rs = new Recordset();

            rs.Open( "SELECT * FROM [EmployeeRaise] WHERE [EmpNo] = '" + Conn.SQLStr( model.ID ) + "' AND [ListID] = '" + Conn.SQLStr( model.ListID ) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic );

            // Fails if no row carries the current keys after the rename step.
            if( rs.EOF )
            {
                rs.Close();
                throw new Exceptions.ESCRecordNotFoundException( "Could not find EmployeeRaise" );
            }

            rs.Edit();
            WriteFields( rs, model );
            rs.Update();
            rs.Close();
        }

        protected static void DeleteModel( string ID, string ListID )
        {
            // Runs one DELETE for the key pair, with no prior lookup.
            Conn.Execute( "DELETE FROM [EmployeeRaise] WHERE [EmpNo] = '" + Conn.SQLStr( ID ) + "' AND [ListID] = '" + Conn.SQLStr( ListID ) + "'" );
        }

        protected static System.Collections.Generic.List<Models.EmployeeRaiseModel> List( Models.SQLControllerListCriteriaModel criteria )
        {
            System.Text.StringBuilder sql = new System.Text.StringBuilder();
            System.Collections.Generic.List<string> fields = new System.Collections.Generic.List<string>();

            // The loop below reads each of these six columns by name.
            fields.Add( "EmpNo" );

            fields.Add( "ListID" );

            fields.Add( "RaiseDate" );

            fields.Add( "RaiseAmount" );

            fields.Add( "NextReview" );

            fields.Add( "Note" );

            sql.Append( BuildListQuery( "EmployeeRaise", criteria, fields ) );

            Recordset rs = new Recordset();
            System.Collections.Generic.List<Models.EmployeeRaiseModel> result = new System.Collections.Generic.List<Models.EmployeeRaiseModel>();

            rs.Open( sql.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly );

            // Rows come back in the order set by the SQL from BuildListQuery. Each becomes a model
            // whose Original keys and OperationState are not set, unlike models returned by Load.
            while( rs.EOF == false )
            {
                Models.EmployeeRaiseModel model = new Models.EmployeeRaiseModel();
                model.ID = ReadString( rs, "EmpNo" );

                model.ListID = ReadString( rs, "ListID" );

                // RaiseDate and NextReview are read through ReadDateTimeNull, and WriteFields
                // passes them back to Write unchanged.
                model.RaiseDate = ReadDateTimeNull( rs, "RaiseDate" );

                model.RaiseAmount = (decimal)ReadDouble( rs, "RaiseAmount" );

                model.NextReview = ReadDateTimeNull( rs, "NextReview" );

                model.Note = ReadString( rs, "Note" );

                result.Add( model );
                rs.MoveNext();
            }

            rs.Close();

            return result;
        }

        /// <summary>
        /// Besides copying the columns, stores the loaded EmpNo and ListID as the original keys
        /// that ModifyModel checks, and sets OperationState to None.
        /// </summary>
        private static void ReadFields( Recordset rs, Models.EmployeeRaiseModel model )
        {
            model.ID = ReadString( rs, "EmpNo" );
            model.OriginalID = model.ID;

            model.ListID = ReadString( rs, "ListID" );
            model.OriginalListID = model.ListID;

            model.RaiseDate = ReadDateTimeNull( rs, "RaiseDate" );

            model.RaiseAmount = (decimal)ReadDouble( rs, "RaiseAmount" );

            model.NextReview = ReadDateTimeNull( rs, "NextReview" );

            model.Note = ReadString( rs, "Note" );

            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Writes all six columns to the current row, RaiseAmount as double, and sets
        /// OperationState to None. The caller commits with Update.
        /// </summary>
        private static void WriteFields( Recordset rs, Models.EmployeeRaiseModel model )
        {
            Write( rs, "EmpNo", model.ID );

            Write( rs, "ListID", model.ListID );

            Write( rs, "RaiseDate", model.RaiseDate );

            Write( rs, "RaiseAmount", (double)model.RaiseAmount );

            Write( rs, "NextReview", model.NextReview );

            Write( rs, "Note", model.Note );

            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }
    }
}
