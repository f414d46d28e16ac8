Imports System.Net.Sockets

''' <summary>
''' WaitForDataArrival hands received text back through ReturnBuffer and returns a Boolean. Connect
''' returns a Boolean too, while Send and Close return nothing.
''' </summary>
Public Interface ITCPClientExt


    'Connect to the Server
    Function ConnectToServer(ByVal Address As String, ByVal Port As Integer) As Boolean

    'Wait for data to come in
    Function WaitForDataArrival(ByVal waitSeconds As Integer, ByVal EndString As String, ByRef ReturnBuffer As String) As Boolean

    'Get the data
    Function GetData() As String

    'Close the connection
    Sub Close()

    'Send the data
    Sub Send(ByVal SendData As String)
	
End Interface
