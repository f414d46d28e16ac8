' Reads a tab-separated list embedded as ZipCodes.txt with zip, city, county and state columns,
' skipping its header line. GetStateList collects the distinct states in sorted order.
' GetZipCodesByState streams each row of one state to listeners through ReturnZipCode, between the
' Begin and Finished events.
Imports System.IO

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ZipCodes


    Public Event Begin()
    Public Event ReturnZipCode(ByVal ZipCode As String, ByVal City As String, ByVal State As String, ByVal County As String, ByVal Length As Integer, ByVal Pos As Integer)
    Public Event Finished()

    Public Sub GetStateList(ByRef States() As String)
        Dim StateList As New ArrayList()

        Dim FileStream = modUtils.GetEmbeddedFileStream("ZipCodes.txt")
        Dim TextStream As New StreamReader(FileStream)
        Dim Line As String
        Dim Fields() As String
        Dim CurrentState As String
        Dim i As Integer

        ' Omit header row
        TextStream.ReadLine()

        Do Until TextStream.EndOfStream
            Line = TextStream.ReadLine
            Fields = Line.Split(vbTab)
            ' A line with fewer than four tab-separated fields throws here.
            CurrentState = Fields(3)
            If Not StateList.Contains(CurrentState) Then
                StateList.Add(CurrentState)
            End If
        Loop

        StateList.Sort()

        ' With no data lines, this gives States(-1), an empty array.
        ReDim States(StateList.Count - 1)
        i = 0
        For Each CurrentState In StateList
            States(i) = CurrentState
            i += 1
        Next

        ' Cleanup
        StateList.Clear()
        TextStream.Close()
        FileStream.Close()
    End Sub

    Public Sub GetZipCodesByState(ByVal State As String)
        Dim FileStream = modUtils.GetEmbeddedFileStream("ZipCodes.txt")
        Dim TextStream As New StreamReader(FileStream)

        ' Omit header row
        TextStream.ReadLine()
        RaiseEvent Begin()

        Do Until TextStream.EndOfStream
            Dim line As String = TextStream.ReadLine
            Dim values() As String = line.Split(vbTab)
            ' Val followed by Format pads the code to five digits, so "501" becomes "00501".
            Dim ZipCode As String = Format(Val(values(0)), "00000")
            Dim City As String = values(1)
            Dim County As String = values(2)
            Dim CurrentState As String = values(3)

            ' The match is exact and case-sensitive, which is why ZipCodeImport passes the state
            ' uppercased.
            If CurrentState = State Then
                ' Pos is the stream's current byte position and Length is the fixed value 1900000;
                ' listeners divide one by the other to get progress.
                RaiseEvent ReturnZipCode(ZipCode, City, CurrentState, County, 1900000, CInt(FileStream.Position))
            End If
        Loop
        TextStream.Close()
        FileStream.Close()
        RaiseEvent Finished()
    End Sub

End Class
