' Options form contract whose zone and priority ranges, terms, screen, display and date mode are
' read and written as properties around ShowForm. Connection and properties objects are passed by
' value.
Option Strict Off
Option Explicit On
Imports System.DateTime
Public Interface IEDBOptionsForm
    Sub SetConnection(ByVal objConn As SolveTia.DatabaseConnection)
    Sub SetProperties(ByVal objProperties As ESCProperties)

    Property SelectedScreen() As String
    Property PriorityBegin() As String
    Property PriorityEnd() As String
    Property ZoneBegin() As String
    Property ZoneEnd() As String
    Property DispTerms() As String
    Property DispDisplay() As Integer
    Property DateMode() As Integer

    Function ShowForm() As Boolean

    Property LogonName() As String

End Interface
