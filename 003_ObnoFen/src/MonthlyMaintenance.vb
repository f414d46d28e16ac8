''' <summary>
''' Holds a database connection, a settings object and a logon date, which a caller sets through the
''' interface properties. ShowForm passes all three to a new frmMonthlyMaintenance and shows it
''' modally, so the properties must be set before it is called. LogonDate defaults to the moment
''' this instance was created.
''' </summary>
Public Class MonthlyMaintenance
    Implements IMonthlyMaintenance
    Implements IDisposable
    Private m_objConn As SolveTia.DatabaseConnection = Nothing
    Private m_objProperties As ESCProperties = Nothing
    Private m_dtLogonDate As Date = Now

    Public Property ConnectionObject() As SolveTia.DatabaseConnection Implements IMonthlyMaintenance.ConnectionObject
        Get
            Return (m_objConn)
        End Get
        Set(ByVal Value As SolveTia.DatabaseConnection)
            m_objConn = Value
        End Set
    End Property

    Public Property PropertiesObject() As ESCProperties Implements IMonthlyMaintenance.PropertiesObject
        Get
            Return (m_objProperties)
        End Get
        Set(ByVal Value As ESCProperties)
            m_objProperties = Value
        End Set
    End Property

    Public Property LogonDate() As Date Implements IMonthlyMaintenance.LogonDate
        Get
            Return (m_dtLogonDate)
        End Get
        Set(ByVal Value As Date)
            m_dtLogonDate = Value
        End Set
    End Property

    Public Sub ShowForm() Implements IMonthlyMaintenance.ShowForm
        Dim objForm As New frmMonthlyMaintenance()
        With objForm
            .ConnectionObject = m_objConn
            .PropertiesObject = m_objProperties
            .LogonDate = m_dtLogonDate
            .ShowDialog()
        End With
        ' ShowDialog does not dispose the form when it closes, so it is disposed here once the
        ' dialog returns.
        objForm.Dispose()
        objForm = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose

    End Sub
End Class
