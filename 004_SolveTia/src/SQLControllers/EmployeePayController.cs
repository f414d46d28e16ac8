/*
 * Maps rows of the EmployeePay table, keyed by the pair EmpNo and PayItemID, to EmployeePayModel
 * objects and back, using the Conn connection and the read and write helpers inherited from
 * SQLControllerBase. The public static members only forward to protected ones. Load, Add and
 * Modify go through ReadFields or WriteFields on a Recordset opened for a single key, Delete runs
 * one DELETE, and List builds its query from criteria through BuildListQuery. Every key value goes
 * through Conn.SQLStr before it is placed inside a quoted SQL literal. ReadFields records the
 * loaded keys as OriginalID and OriginalPayItemID, which ModifyModel later compares with the
 * current keys to detect a rename.
 */
namespace SolveTia.SQLControllers
{
    public class EmployeePayController : SQLControllerBase
    {
        /// <summary>
        /// Throws ESCRecordNotFoundException when no row has both keys. The returned model has its
        /// Original keys set, so it can be edited and passed to Modify.
        /// </summary>
        public static Models.EmployeePayModel Load( string ID, string PayItemID )
        {
            return LoadModel( ID, PayItemID );
        }

        public static void Add( Models.EmployeePayModel model )
        {
            AddModel( model );
        }

        public static void Modify( Models.EmployeePayModel model )
        {
            ModifyModel( model );
        }

        public static void Delete( string ID, string PayItemID )
        {
            DeleteModel( ID, PayItemID );
        }

        /// <summary>
        /// Builds criteria with one filter on the EmployeePay_ID schema field, EmpID as its
        /// ValueLBound and no sort, then passes it to the protected List overload, which is the one
        /// chosen because the argument is a criteria model rather than a string.
        /// </summary>
        public static System.Collections.Generic.List<Models.EmployeePayModel> List( string EmpID )
        {
            Models.SQLControllerListCriteriaModel criteria = new Models.SQLControllerListCriteriaModel();
            criteria.Filter.Add( new Models.SQLControllerListFilterField()
            {
                Field = Models.BaseModel.SchemaValueEnum.EmployeePay_ID,
                ValueLBound = EmpID
            } );

            return List( criteria );
        }

        protected static Models.EmployeePayModel LoadModel( string ID, string PayItemID )
        {
            Models.EmployeePayModel model = new Models.EmployeePayModel();
            Recordset rs = new Recordset();

            // A forward-only, read-only cursor is enough because at most the first matching row is
            // read.
            rs.Open( "SELECT * FROM [EmployeePay] WHERE [EmpNo] = '" + Conn.SQLStr( ID ) + "' AND [PayItemID] = '" + Conn.SQLStr( PayItemID ) + "'", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly );

            // The recordset is closed before throwing, so the error path does not leave it open.
            if( rs.EOF )
            {
                rs.Close();
                throw new Exceptions.ESCRecordNotFoundException( "Could not find EmployeePay" );
            }

            ReadFields( rs, model );
            rs.Close();

            return model;
        }

        protected static void AddModel( Models.EmployeePayModel model )
        {
            // Validation runs before any database access, so an invalid model throws without
            // opening a recordset.
            model.Validate();
            Recordset rs = new Recordset();

            // The key query serves as the duplicate check. Because it is opened static with
            // optimistic locking, it is also the updatable recordset that AddNew writes into.
            rs.Open( "SELECT * FROM [EmployeePay] WHERE [EmpNo] = '" + Conn.SQLStr( model.ID ) + "' AND [PayItemID] = '" + Conn.SQLStr( model.PayItemID ) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic );

            if( rs.EOF == false )
            {
                rs.Close();
                throw new Exceptions.ESCRecordAlreadyExistsException( "EmployeePay already exists" );
            }

            // AddNew, WriteFields and Update must run in this order: the fields are set on the new
            // row and then committed.
            rs.AddNew();
            WriteFields( rs, model );
            rs.Update();
            rs.Close();
        }

        protected static void ModifyModel( Models.EmployeePayModel model )
        {
            model.Validate();

            // The row is renamed first only when either key differs from the one recorded by
            // ReadFields, so the lookup below finds it under its new keys. For example, a model
            // loaded as (E1, P1) and changed to (E1, P2) has its row updated from P1 to P2 before
            // the other fields are written.
            if( model.ID != model.OriginalID || model.PayItemID != model.OriginalPayItemID )
            {
                try
                {
                    Conn.Execute( "UPDATE [EmployeePay] SET [EmpNo] = '" + Conn.SQLStr( model.ID ) + "', [PayItemID] = '" + Conn.SQLStr( model.PayItemID ) + "' WHERE [EmpNo] = '" + Conn.SQLStr( model.OriginalID ) + "' AND [PayItemID] = '" + Conn.SQLStr( model.OriginalPayItemID ) + "'" );
                }
                catch( System.Exception )
                {
                    // Any failure of the rename, whatever its cause, is reported as an
                    // already-exists error.
                    throw new Exceptions.ESCRecordAlreadyExistsException( "Could not change the name of the item.  The item you specified may already exist." );
                }
            }

            Recordset rs = new Recordset();

            rs.Open( "SELECT * FROM [EmployeePay] WHERE [EmpNo] = '" + Conn.SQLStr( model.ID ) + "' AND [PayItemID] = '" + Conn.SQLStr( model.PayItemID ) + "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic );

            // Reached when no row has the current keys, for example when the original row was
            // deleted or the rename matched nothing.
            if( rs.EOF )
            {
                rs.Close();
                throw new Exceptions.ESCRecordNotFoundException( "Could not find EmployeePay" );
            }

            // WriteFields also writes EmpNo and PayItemID, which equal the keys just queried.
            rs.Edit();
            WriteFields( rs, model );
            rs.Update();
            rs.Close();
        }

        protected static void DeleteModel( string ID, string PayItemID )
        {
            // Unlike Load and Modify, no existence check is made before the DELETE.
            Conn.Execute( "DELETE FROM [EmployeePay] WHERE [EmpNo] = '" + Conn.SQLStr( ID ) + "' AND [PayItemID] = '" + Conn.SQLStr( PayItemID ) + "'" );
        }

        protected static System.Collections.Generic.List<Models.EmployeePayModel> List( Models.SQLControllerListCriteriaModel criteria )
        {
            System.Text.StringBuilder sql = new System.Text.StringBuilder();
            System.Collections.Generic.List<string> fields = new System.Collections.Generic.List<string>();

            // Each column read in the loop below appears in this list, which BuildListQuery
            // receives together with the table name and the criteria.
            fields.Add( "EmpNo" );

            fields.Add( "PayItemID" );

            fields.Add( "Rate" );

            fields.Add( "Allowances" );

            fields.Add( "Additional" );

            fields.Add( "LimitPerEmp" );

            fields.Add( "SecAllowances" );

            fields.Add( "PayDeptID" );

            fields.Add( "PayJobID" );

            sql.Append( BuildListQuery( "EmployeePay", criteria, fields ) );

            Recordset rs = new Recordset();
            System.Collections.Generic.List<Models.EmployeePayModel> result = new System.Collections.Generic.List<Models.EmployeePayModel>();

            rs.Open( sql.ToString(), Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly );

            // Each row becomes a new model. Unlike ReadFields, the loop leaves OriginalID,
            // OriginalPayItemID and OperationState at whatever a new model holds.
            while( rs.EOF == false )
            {
                Models.EmployeePayModel model = new Models.EmployeePayModel();
                model.ID = ReadString( rs, "EmpNo" );

                model.PayItemID = ReadString( rs, "PayItemID" );

                // Rate, Additional and LimitPerEmp are read as double and cast to decimal,
                // mirroring the double casts in WriteFields.
                model.PayRate = (decimal)ReadDouble( rs, "Rate" );

                model.Allowances = ReadInteger( rs, "Allowances" );

                model.AdditionalAmount = (decimal)ReadDouble( rs, "Additional" );

                model.Limit = (decimal)ReadDouble( rs, "LimitPerEmp" );

                model.SecondaryAllowances = ReadInteger( rs, "SecAllowances" );

                model.PayDeptID = ReadString( rs, "PayDeptID" );

                model.PayJobID = ReadString( rs, "PayJobID" );

                result.Add( model );
                rs.MoveNext();
            }

            rs.Close();

            return result;
        }

        /// <summary>
        /// Fills a model from the current row and stores the loaded keys in OriginalID and
        /// OriginalPayItemID, which ModifyModel compares to detect a key change. OperationState is
        /// reset to None, since the model now matches the row.
        /// </summary>
        private static void ReadFields( Recordset rs, Models.EmployeePayModel model )
        {
            model.ID = ReadString( rs, "EmpNo" );
            model.OriginalID = model.ID;

            model.PayItemID = ReadString( rs, "PayItemID" );
            model.OriginalPayItemID = model.PayItemID;

            model.PayRate = (decimal)ReadDouble( rs, "Rate" );

            model.Allowances = ReadInteger( rs, "Allowances" );

            model.AdditionalAmount = (decimal)ReadDouble( rs, "Additional" );

            model.Limit = (decimal)ReadDouble( rs, "LimitPerEmp" );

            model.SecondaryAllowances = ReadInteger( rs, "SecAllowances" );

            model.PayDeptID = ReadString( rs, "PayDeptID" );

            model.PayJobID = ReadString( rs, "PayJobID" );

            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }

        /// <summary>
        /// Copies every model property to its column on the current row, converting the decimal
        /// amounts to double, and resets OperationState to None. The caller still has to call
        /// Update to commit.
        /// </summary>
        private static void WriteFields( Recordset rs, Models.EmployeePayModel model )
        {
            Write( rs, "EmpNo", model.ID );

            Write( rs, "PayItemID", model.PayItemID );

            Write( rs, "Rate", (double)model.PayRate );

            Write( rs, "Allowances", model.Allowances );

            Write( rs, "Additional", (double)model.AdditionalAmount );

            Write( rs, "LimitPerEmp", (double)model.Limit );

            Write( rs, "SecAllowances", model.SecondaryAllowances );

            Write( rs, "PayDeptID", model.PayDeptID );

            Write( rs, "PayJobID", model.PayJobID );

            model.OperationState = Models.BaseModel.OperationStateEnum.None;
        }
    }
}
