Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The start as Sub Main joins it: the sample company opened as ADMIN (behind the evaluation
''' screen), the main window set up on it, and every command of the main window.
''' </summary>
Public Class StartTests
    ' Of this run alone: the other worktrees run this test too.
    Private ReadOnly TestDatabase As String = "obnofen_start_test_" & Process.GetCurrentProcess().Id

    <Fact>
    Public Sub SampleCompanyOpensAndEveryCommandShowsItsJobWindow()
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
                child.Close()
                Dim shown As Dictionary(Of String, List(Of String)) = RunEveryCommand(frm, seen)
                ' Every other command opens its job's window. These don't: the home page is shown already;
                ' a message says where the job is done, or what the licence, the user's rights or this
                ' machine lack; the rest wait for their classes (not in the build yet, WPF hosts, resources).
                Dim noWindow() As String = {"A5", "A11", "A13c", "C5", "C11", "D4", "D7", "D9", "D10", "D11", "E3", "E5", "E7", "G6", "H3", "H7", "J10", "M1", "O2",
                    "C9", "C13", "D6", "I7", "K1", "K2", "K3", "K9", "K6", "K7", "K10", "A7", "ID_SystemSetup", "Manage dESCO Account", "C12", "N5", "I10", "O1", "J1", "J4", "K4", "K5", "K8"}
                Dim missing As String = String.Join(Environment.NewLine, shown.Where(Function(kv) Not noWindow.Contains(kv.Key) AndAlso kv.Value.All(Function(w) w.StartsWith("msg ") OrElse w.StartsWith("EXCEPTION "))).Select(Function(kv) kv.Key & ": " & String.Join(" | ", kv.Value)))
                Assert.True(missing = "", missing)
                Assert.False(frm.IsDisposed)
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

    ''' <summary>
    ''' Runs every command of the main window; what each one showed: its windows (type and caption)
    ''' and its messages ("msg …", answered by SalesUI.Messages) and exceptions. Each window is closed again.
    ''' </summary>
    Private Function RunEveryCommand(ByVal frm As ObnoFen.frmMDI, ByVal Messages As List(Of String)) As Dictionary(Of String, List(Of String))
        Dim jobs As IDictionary = CType(GetType(ObnoFen.frmMDI).GetField("m_Jobs", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), IDictionary)
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim shown As New Dictionary(Of String, List(Of String))
        Dim seen As List(Of String) = Nothing
        Dim Describe As Func(Of Form, String) = Function(f) f.GetType().Name & " """ & f.Text & """"
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     If Not f.Visible OrElse f Is frm OrElse before.Contains(f) OrElse f.IsMdiChild Then Continue For
                                     If f.GetType().Name.Contains("MessageBox") OrElse TypeOf f Is ThreadExceptionDialog Then Continue For
                                     seen.Add(Describe(f))
                                     before.Add(f)
                                     f.Close()
                                     ' A window that refuses to close (it asks first, or checks its fields) goes anyway.
                                     ' (Mono leaves the owner of a modal window disposed so disabled.)
                                     If f.Visible Then
                                         f.Dispose()
                                         frm.Enabled = True
                                     End If
                                 Next
                             End Sub
        Dim Failed As Threading.ThreadExceptionEventHandler = Sub(sender, e) seen.Add("EXCEPTION " & e.Exception.ToString())
        AddHandler Application.ThreadException, Failed
        tmr.Start()
        For Each szKey As String In jobs.Keys
            If {"A3", "ID_OpenSample", "ID_Exit"}.Contains(szKey) Then Continue For
            seen = New List(Of String)
            shown(szKey) = seen
            Dim n As Integer = Messages.Count
            frm.RunCommand(szKey)
            Application.DoEvents()
            For Each f As Form In frm.MdiChildren.Concat(Application.OpenForms.Cast(Of Form)()).Distinct().ToList()
                If f Is frm OrElse before.Contains(f) OrElse TypeOf f Is ObnoFen.frmDashboard Then Continue For
                seen.Add(Describe(f) & If(f.IsMdiChild, " (window)", ""))
                before.Add(f)
                f.Dispose()
            Next
            seen.AddRange(Messages.Skip(n).Select(Function(m) "msg " & m))
        Next
        RemoveHandler Application.ThreadException, Failed
        tmr.Dispose()
        Return shown
    End Function
End Class
