Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The start as Sub Main joins it: the sample company opened as ADMIN (behind the evaluation
''' screen), the main window set up on it, and a command of the main window.
''' </summary>
Public Class StartTests
    ' Of this run alone: the other worktrees run this test too.
    Private ReadOnly TestDatabase As String = "obnofen_start_test_" & Process.GetCurrentProcess().Id

    <Fact>
    Public Sub SampleCompanyOpensAndACommandShowsItsJobWindow()
        Dim net As New ObnoFen.NetworkUtils With {.Server = New ObnoFen.NetworkUtils().DefaultServerInstance, .WindowsAuthenticate = True}
        Dim conn As New SolveTia.DatabaseConnection
        conn.Open(net.ConnectionString("", True))
        conn.Execute("DROP DATABASE IF EXISTS [" & TestDatabase & "]")
        ' The company remembered by this user's program stays as it was.
        Dim names() As String = {"Server", "Database", "Protocol", "WindowsAuthenticate"}
        Dim last() As Object = Array.ConvertAll(names, Function(n) Registry.GetValue("HKEY_CURRENT_USER\Software\ESC", n, Nothing))
        Try
            Dim co As ObnoFen.WelnoRix = ObnoFen.modMain.OpenSampleCompany(TestDatabase)
            Assert.True(co IsNot Nothing, ObnoFen.modMain.LastError)
            Assert.Equal("ADMIN", co.User)
            Assert.Equal(TestDatabase, Registry.GetValue("HKEY_CURRENT_USER\Software\ESC", "Database", ""))

            ' The dashboard's panels report what they can't reach (the vendor's update service) in message boxes.
            Dim seen As New List(Of String)
            Using answer As IDisposable = SalesUI.Messages(seen), frm As New ObnoFen.frmMDI
                frm.SetCompany(co)
                frm.Show()
                Assert.Same(frm, SolveTia.ESCStaticResources.MDIComm)
                Assert.Same(co.ConnectionObject, SolveTia.SQLControllers.SQLControllerBase.Conn)
                Assert.Equal("Sample Heating and Air", SolveTia.ESCBase.ESCBase.Properties.CompanyName)

                Assert.True(frm.RunCommand("A13"))
                Dim child As Form = Assert.Single(frm.MdiChildren, Function(f) TypeOf f Is ObnoFen.frmViewDatabaseTables)
                Assert.True(child.Visible)
                Assert.False(frm.RunCommand("no such command"))
                ' The dashboard builds its panels on a 250 ms timer; let it fire before the window closes.
                Dim tStart As Date = Now
                Do While (Now - tStart).TotalMilliseconds < 500
                Loop
                frm.Close()
            End Using
            Assert.False(co.Opened)
        Finally
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\ESC")
                For i As Integer = 0 To names.Length - 1
                    If last(i) Is Nothing Then key.DeleteValue(names(i), False) Else key.SetValue(names(i), last(i))
                Next
            End Using
            conn.Execute("DROP DATABASE IF EXISTS [" & TestDatabase & "]")
            conn.Close()
        End Try
    End Sub
End Class
