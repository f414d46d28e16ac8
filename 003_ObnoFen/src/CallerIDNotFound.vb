' Shows the caller-ID-not-found dialog modally and keeps the customer and location numbers it ends
' with, so callers read CustNo and LocNo after ShowForm returns.
Imports SolveTia

Public Class CallerIDNotFound
    Implements ICallerIDNotFound

    Public Function ShowForm(ByRef Conn As DatabaseConnection, ByVal Name As String, ByVal Phone As String) As ICallerIDNotFound.ResultCode Implements ICallerIDNotFound.ShowForm

        Dim frmCIDNotFound As New frmCallerIDNotFound
        With frmCIDNotFound
            .Init(Conn, Name, Phone)
            .ShowDialog()
            ShowForm = .ResultCode
            ' The results are copied out before Dispose so the properties stay readable once the
            ' form is gone.
            m_szCustNo = .CustNo
            m_szLocNo = .LocNo
            .Dispose()
        End With
        frmCIDNotFound = Nothing

    End Function

    ''' <summary>
    ''' Stays empty until ShowForm has run, and each call overwrites it.
    ''' </summary>
    Private m_szCustNo As String = ""
    Public ReadOnly Property CustNo As String Implements ICallerIDNotFound.CustNo
        Get
            Return m_szCustNo
        End Get
    End Property

    Private m_szLocNo As String = ""
    Public ReadOnly Property LocNo As String Implements ICallerIDNotFound.LocNo
        Get
            Return m_szLocNo
        End Get
    End Property

End Class
