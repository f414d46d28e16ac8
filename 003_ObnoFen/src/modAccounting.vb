''' <summary>
''' The accounting package the company posts to, and the open financial period.
''' </summary>
Public Module modAccounting
    Public Enum eAccounting
        None = 0
        QB2003
        Peachtree
        Navision
        RENBEDOR
    End Enum

    ''' <summary>
    ''' The open financial period (Setup.OpenPeriod, e.g. "200801"); "" when Setup has no row.
    ''' </summary>
    Public Function OpenPeriod(ByVal Conn As DatabaseConnection) As String
        Dim rs As New SolveTia.Recordset
        OpenPeriod = ""
        rs.Open("SELECT [OpenPeriod] FROM [Setup]", Conn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then OpenPeriod = rs.Fields("OpenPeriod").Value & ""
        rs.Close()
    End Function
End Module
