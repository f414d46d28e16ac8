' Holds the settings of one stored print form and loads its layout from the Forms table. Callers
' pass a connection through SetConnection and set WorkingFolder and FormName, then call Load. Load
' reads the matching row into the fields and writes the row's InvData binary to Form.TMP in the
' working folder. It then hands that file to the inherited LoadForm with page-build output.
' Failures are reported through ErrorDescription and a False return instead of a thrown exception.
Imports ADODB

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class DesignForm
   Inherits clsDesignInvoice

   ''' <summary>
   ''' Load runs its Forms query on this connection, so SetConnection must be called before Load.
   ''' </summary>
   Private m_Conn As SolveTia.DatabaseConnection = Nothing
   Private m_WorkingFolder As String = ""
   Private m_FormType As DesignFormTypeEnum
   Private m_TotalDesc As String = ""
   Private m_Memo As String = ""
   ''' <summary>
   ''' Holds the text of the last failure in Load. No code shown resets it, so an old message
   ''' survives a later successful Load.
   ''' </summary>
   Private m_Err As String = ""
   Private m_PackingList As Boolean = False
   Private m_FormName As String = ""
   Private m_InvoiceType As DesignInvoiceTypeEnum = DesignInvoiceTypeEnum.Normal
   Private m_Priority As Integer = 0
   Private m_Default As Boolean
   ''' <summary>
   ''' Filled from the Version column by Load; no property exposes it.
   ''' </summary>
   Private m_Version As Integer = 0
   Private m_Inactive As Boolean = False
   Private m_DefaultPostingDispatch As Boolean = False
   Private m_Batch As String = ""

   Public Property FormType() As DesignFormTypeEnum
      Get
         Return m_FormType
      End Get
      Set(ByVal Value As DesignFormTypeEnum)
         m_FormType = Value
      End Set
   End Property

   ''' <summary>
   ''' Load converts the integer FormType column straight into these values, so the numbers must
   ''' match what is stored.
   ''' </summary>
   Public Enum DesignFormTypeEnum
      Invoice = 0
      PurchaseOrder = 1
      Statement = 2
      Check = 3
      PayrollForm = 4
      Deposit = 5
   End Enum

   Public Property InvoiceType() As DesignInvoiceTypeEnum
      Get
         Return m_InvoiceType
      End Get
      Set(ByVal Value As DesignInvoiceTypeEnum)
         m_InvoiceType = Value
      End Set
   End Property

   ''' <summary>
   ''' Load converts the integer InvType column into these values, so the numbers must match the
   ''' stored codes.
   ''' </summary>
   Public Enum DesignInvoiceTypeEnum
      Normal = 0
      POS = 1
      Quote = 2
      CreditMemo = 3
      CreditPOS = 4
      NoCharge = 5
      CallBack = 6
   End Enum

   Public Property PackingList() As Boolean
      Get
         Return m_PackingList
      End Get
      Set(ByVal Value As Boolean)
         m_PackingList = Value
      End Set
   End Property

   Public ReadOnly Property ErrorDescription() As String
      Get
         Return m_Err
      End Get
   End Property

   Public Property TotalDescription() As String
      Get
         Return m_TotalDesc
      End Get
      Set(ByVal newValue As String)
         m_TotalDesc = newValue
      End Set
   End Property

   Public Property Memo() As String
      Get
         Return m_Memo
      End Get
      Set(ByVal newValue As String)
         m_Memo = newValue
      End Set
   End Property

   Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection)
      m_Conn = Conn
   End Sub

   Public Property WorkingFolder() As String
      Get
         Return m_WorkingFolder
      End Get
      Set(ByVal Value As String)
         m_WorkingFolder = Value
      End Set
   End Property

   Public Property FormName() As String
      Get
         Return m_FormName
      End Get
      Set(ByVal Value As String)
         m_FormName = Value
      End Set
   End Property

   Public Property DefaultForm() As Boolean
      Get
         Return m_Default
      End Get
      Set(ByVal Value As Boolean)
         m_Default = Value
      End Set
   End Property

   Public Property Priority() As Integer
      Get
         Return m_Priority
      End Get
      Set(ByVal Value As Integer)
         m_Priority = Value
      End Set
   End Property

   Public Property Inactive() As Boolean
      Get
         Return m_Inactive
      End Get
      Set(ByVal Value As Boolean)
         m_Inactive = Value
      End Set
   End Property

   Public Property DefaultPostingDispatch() As Boolean
      Get
         Return m_DefaultPostingDispatch
      End Get
      Set(ByVal Value As Boolean)
         m_DefaultPostingDispatch = Value
      End Set
   End Property

   Public Property BatchName() As String
      Get
         Return m_Batch
      End Get
      Set(ByVal newValue As String)
         m_Batch = newValue
      End Set
   End Property

   ''' <summary>
   ''' Returns True when the row was loaded and also when no row has this FormName; in that second
   ''' case every field keeps its earlier value. Returns False with ErrorDescription set for any
   ''' caught error.
   ''' </summary>
   Public Overridable Function Load() As Boolean
      Dim RecSet As New SolveTia.Recordset
      ' Records the step reached, so a message such as "Error loading form in area 7: ..." shows
      ' where Load stopped.
      Dim iCurArea As Short = 0
      Dim sFileName As String = ""

      Try
         iCurArea = 1
         With RecSet
            ' FormName is passed through modADOLib.SQLStr before it goes inside the quoted
            ' literal. A forward-only, read-only cursor is enough because only the first row is
            ' read.
            .Open("SELECT * FROM Forms WHERE FormName = '" & modADOLib.SQLStr(FormName) & "'", m_Conn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            Try
               iCurArea = 3
               ' Only the first matching row is used; any further rows with the same name are
               ' ignored.
               If Not .EOF Then
                  ' Important and Standard values
                  m_FormType = CType(.Fields("FormType").Value, DesignFormTypeEnum)
                  m_Memo = .Fields("MemoText").Value
                  m_InvoiceType = CType(.Fields("InvType").Value, DesignInvoiceTypeEnum)
                  m_Default = .Fields("Default").Value
                  m_Version = .Fields("Version").Value
                  m_Inactive = .Fields("Inactive").Value
                  m_PackingList = .Fields("PackList").Value
                  m_DefaultPostingDispatch = .Fields("DispatchPostInv").Value
                  m_Batch = .Fields("Batch").Value
                  ' Email and Contact are members of the inherited base class, not fields of this
                  ' class.
                  Email = .Fields("EmailAddress").Value
                  Contact = .Fields("Contact").Value

                  ' Not critical -- this field may not exist
                  Try
                     ' An empty or unreadable value also falls back to "TOTAL", so
                     ' TotalDescription is never empty after a row has been loaded.
                     m_TotalDesc = .Fields("TotalDesc").Value
                     If m_TotalDesc.Length = 0 Then m_TotalDesc = "TOTAL"
                  Catch ex As Exception
                     m_TotalDesc = "TOTAL"
                  End Try

                  ' Create the output file
                  iCurArea = 4
                  ' The file name is fixed, so each Load into the same folder replaces the
                  ' previous form's temporary file.
                  sFileName = m_WorkingFolder & "\Form.TMP"
                  iCurArea = 6
                  ' The old file is deleted first. If it cannot be deleted, Load stops with a
                  ' message naming the file instead of writing over it.
                  If Len(Dir(sFileName)) > 0 Then
                     Try
                        Kill(sFileName)
                     Catch excpt As Exception
                        m_Err = "The file " & sFileName & " could not be deleted."
                        .Close()
                        Return False
                     End Try
                  End If
                  ' Writes the binary InvData field into the temporary file that LoadForm reads
                  ' below.
                  modADOLib.ReadImage(.Fields("InvData"), sFileName)

                  ' Open the output file
                  iCurArea = 7
                  ' A zero-length file means the row held no layout data, so the form is reported
                  ' as corrupted and is not loaded.
                  If FileLen(sFileName) = 0 Then
                     m_Err = "The " & FormName & " form has been corrupted and cannot be printed.  Please contact Contoso Dispatch technical support for assistance."
                     .Close()
                     Return False
                  End If
                  iCurArea = 8
                  ' The page-build output type is set just before LoadForm receives the written
                  ' file.
                  OutputType = modDesignInvoice.DesignOutputType.DesignOutputPageBuild
                  iCurArea = 9
                  LoadForm(sFileName)

               End If
               ' Closes the recordset on the normal path, including when no row matched.
               .Close()
            Catch excpt As Exception
               .Close()
               m_Err = "Error loading form in area " & iCurArea.ToString() & ": " & excpt.Message
               Return False
            End Try
         End With


      Catch excpt As Exception
         m_Err = "Error loading form in area " & iCurArea.ToString() & ": " & excpt.Message
         Return False
      End Try
      Return True
   End Function

End Class
