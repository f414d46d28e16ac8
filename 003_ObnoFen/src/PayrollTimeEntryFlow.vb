' Wraps a frmPayrollTimeEntryFlow dialog behind IPayrollTimeEntryFlow, creating the form once in
' the constructor and forwarding each property and setter straight to it. Callers hand over the
' connection, properties, objects and StartDate/EndDate before calling ShowForm, which shows the
' form modally and reports whether it closed with OK. Dispose releases the form and clears the
' reference, so no member can be used afterwards.
Imports SolveTia

'
'================================================================================
'   PayrollTimeEntryFlow      10/11/2006
'================================================================================
'
'       Wrapper class to PayrollTimeEntryFlow form
'

#Region " OVERVIEW "
'   Like all other wrappers, this class provides a hook into the application components.
'   This object will present a PayrollTimeEntryFlow screen for business use.
#End Region
Public Class PayrollTimeEntryFlow
    Inherits System.Object
    Implements IPayrollTimeEntryFlow

    '-------------------------------------------------------------------------------
    '   Data
    '-------------------------------------------------------------------------------
    Private m_objForm As frmPayrollTimeEntryFlow
    '-------------------------------------------------------------------------------
    '   Construction/Destruction
    '-------------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()
        ' The form is created here, so every member below can forward to it without a null check
        ' until Dispose runs.
        m_objForm = New frmPayrollTimeEntryFlow
    End Sub

    Public Sub Dispose() Implements IPayrollTimeEntryFlow.Dispose
        m_objForm.Dispose()
        ' With the field cleared, any later call on this wrapper raises a NullReferenceException
        ' rather than reaching a disposed form.
        m_objForm = Nothing
    End Sub

    '-------------------------------------------------------------------------------
    '   Implementation
    '-------------------------------------------------------------------------------
    Public Property EndDate() As Date Implements IPayrollTimeEntryFlow.EndDate
        Get
            Return m_objForm.EndDate
        End Get
        Set(ByVal Value As Date)
            m_objForm.EndDate = Value
        End Set
    End Property
    ''' <summary>
    ''' Only passes both values through; the form decides how they are stored and used.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As DatabaseConnection, ByVal CurrentUser As String) Implements IPayrollTimeEntryFlow.SetConnection
        m_objForm.SetConnection(Conn, CurrentUser)
    End Sub

    Public Function ShowForm() As Boolean Implements IPayrollTimeEntryFlow.ShowForm
        ' ShowDialog blocks until the form closes, and any result other than OK, such as Cancel or
        ' closing the window, gives False.
        If (m_objForm.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            ShowForm = True
        Else
            ShowForm = False
        End If

    End Function
    ''' <summary>
    ''' The wrapper keeps no copy of either date, so a value set before ShowForm is read from and
    ''' written to the form itself.
    ''' </summary>
    Public Property StartDate() As Date Implements IPayrollTimeEntryFlow.StartDate
        Get
            Return m_objForm.StartDate
        End Get
        Set(ByVal Value As Date)
            m_objForm.StartDate = Value
        End Set
    End Property

    ''' <summary>
    ''' These three setters pass their argument on to the form unchanged.
    ''' </summary>
    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt) Implements IPayrollTimeEntryFlow.SetPeachtreeObject
        m_objForm.SetPeachtreeObject(PTObject)
    End Sub
    Public Sub SetQuickbooksObject(ByRef QBObject As QBInterface) Implements IPayrollTimeEntryFlow.SetQuickbooksObject
        m_objForm.SetQuickbooksObject(QBObject)
    End Sub
    Public Sub SetProperties(ByRef Prop As RENBEDORProperties) Implements IPayrollTimeEntryFlow.SetProperties
        m_objForm.SetProperties(Prop)
    End Sub

End Class
