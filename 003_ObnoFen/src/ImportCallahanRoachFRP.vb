' Runs the flat-rate import and keeps a progress window current until the importer reports that it
' is finished. ShowForm sets up the importer from the properties, logon name and directory, resets
' its eight column headers to their defaults and starts it. It then polls three fields that the
' importer's Progress, ErrorOccured and Complete handlers write. SetProperties must come before
' ShowForm, and the run ends with a message showing either the error or the count of imported
' parts.
Option Strict Off
Option Explicit On

''' <summary>
''' Imports the Callahan &amp; Roach flat-rate book (Kimmons1.dat and Kimmons2.dat in Directory)
''' through clsFlatRateImportCallahanRoach, with a progress window while the import's thread runs.
''' </summary>
Public Class ImportCallahanRoachFRP
    Implements IImportCallahanRoachFRP

    Private m_objProperties As ESCProperties
    Private WithEvents m_objImport As clsFlatRateImportCallahanRoach
    ''' <summary>
    ''' Written by the Complete handler and read by the polling loop in ShowForm.
    ''' </summary>
    Private m_bDone As Boolean
    Private m_szMessage As String = ""
    Private m_iPercent As Integer
    Private m_szError As String = ""

    Public Property LogonName() As String = "" Implements IImportCallahanRoachFRP.LogonName
    Public Property Directory() As String = "" Implements IImportCallahanRoachFRP.Directory

    ''' <summary>
    ''' The connection passed in is not kept.
    ''' </summary>
    Public Sub SetConnection(ByRef Conn As SolveTia.DatabaseConnection) Implements IImportCallahanRoachFRP.SetConnection
        ' The importer works over the properties' connection.
    End Sub

    Public Sub SetProperties(ByRef Prop As ESCProperties) Implements IImportCallahanRoachFRP.SetProperties
        m_objProperties = Prop
    End Sub

    Public Sub ShowForm() Implements IImportCallahanRoachFRP.ShowForm
        m_objImport = New clsFlatRateImportCallahanRoach()
        With m_objImport
            .PropertiesObject = m_objProperties
            .LogonName = LogonName
            .Directory = Directory
            ' Each of the eight column headers is reset to the importer's default value.
            .ColHeader1 = .ColHeader1Default : .ColHeader2 = .ColHeader2Default
            .ColHeader3 = .ColHeader3Default : .ColHeader4 = .ColHeader4Default
            .ColHeader5 = .ColHeader5Default : .ColHeader6 = .ColHeader6Default
            .ColHeader7 = .ColHeader7Default : .ColHeader8 = .ColHeader8Default
        End With
        Dim frm As New frmProgress
        frm.Text = "Callahan & Roach Import"
        frm.Show()
        ' Cleared before Start, so a flag left over from an earlier run cannot end the loop at
        ' once.
        m_bDone = False
        m_objImport.Start()
        ' The import's events come on its own thread; the window is brought up to date here.
        Do Until m_bDone
            frm.SetLabel(m_szMessage)
            ' The percentage is clamped to the 0 to 100 range the bar accepts.
            frm.Progress = Math.Max(0, Math.Min(100, m_iPercent))
            System.Windows.Forms.Application.DoEvents()
            ' The window refreshes about every 50 ms, and the loop ends only when Complete is
            ' raised.
            System.Threading.Thread.Sleep(50)
        Loop
        frm.Close()
        frm.Dispose()
        If m_szError <> "" Then
            ShowMessageBox(m_szError, MsgBoxStyle.Exclamation, "Callahan & Roach Import")
        Else
            ShowMessageBox(m_objImport.ImportedPartsCount & " part(s) imported.", MsgBoxStyle.Information, "Callahan & Roach Import")
        End If
        m_objImport = Nothing
    End Sub

    Private Sub m_objImport_Progress(szMessage As String, iProgressPosition As Long, iProgressTotal As Long) Handles m_objImport.Progress
        m_szMessage = szMessage
        ' For example, position 37 of 250 gives 3700 \ 250 = 14. A total of 0 keeps the previous
        ' percentage.
        If iProgressTotal > 0 Then m_iPercent = CInt(iProgressPosition * 100 \ iProgressTotal)
    End Sub

    Private Sub m_objImport_ErrorOccured(szMessage As String) Handles m_objImport.ErrorOccured
        ' Only the last error reported is kept.
        m_szError = szMessage
    End Sub

    Private Sub m_objImport_Complete() Handles m_objImport.Complete
        m_bDone = True
    End Sub

End Class
