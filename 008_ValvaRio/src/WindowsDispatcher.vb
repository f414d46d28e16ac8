Imports System.Windows.Threading
Imports SolveTia.MvvmFramework
Imports SolveTia.ViewModels

''' <summary>
''' Puts SolveTia's view models on screen for the desktop program. Pages navigate inside the
''' host control's NavigationBorder (set by MivaRo's ctlViewList and ctlEDBDetails); each page gets
''' a dispatcher of its own that shares the host's page stack, with the first page as its
''' ViewModelRoot. Dialogs and windows open in a Window of their own whose dispatcher closes it.
''' A view model is shown as the content of its border or window, so its look is the DataTemplate
''' that the application's resources give its type.
''' </summary>
Public Class WindowsDispatcher
    Implements IViewDispatcher

    Private m_Host As FrameworkElement
    Private m_Window As Window
    Private m_Pages As List(Of PageViewModel)

    Public Event OperationEvent As OperationEventHandler Implements IViewDispatcher.OperationEvent

    Public Property NavigationFrame As Object Implements IViewDispatcher.NavigationFrame
    Public Property NavigationBorder As Object Implements IViewDispatcher.NavigationBorder
    Public Property IsLoaded As Boolean Implements IViewDispatcher.IsLoaded
    Public Property IsPageActive As Boolean Implements IViewDispatcher.IsPageActive
    Public Property ViewModelRoot As BaseViewModel Implements IViewDispatcher.ViewModelRoot

    ''' <summary>The host may be Nothing when the dispatcher only opens dialogs.</summary>
    Public Sub New(ByVal host As UserControl)
        m_Host = host
        m_Pages = New List(Of PageViewModel)
    End Sub

    Private Sub New(ByVal host As FrameworkElement, ByVal pages As List(Of PageViewModel))
        m_Host = host
        m_Pages = pages
    End Sub

    Public Sub Close() Implements IViewDispatcher.Close
        Dim wnd As Window = m_Window
        If wnd Is Nothing AndAlso m_Host IsNot Nothing Then wnd = Window.GetWindow(m_Host)
        If wnd IsNot Nothing Then wnd.Close()
    End Sub

    Public Sub ReportError(ByVal [Error] As String, ByVal Details As String) Implements IViewDispatcher.ReportError
        MessageBox.Show([Error] & vbCrLf & vbCrLf & Details, "Error", MessageBoxButton.OK, MessageBoxImage.Error)
    End Sub

    Public Function DialogYesNo(ByVal Caption As String, ByVal Details As String) As Boolean Implements IViewDispatcher.DialogYesNo
        Return MessageBox.Show(Details, Caption, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes
    End Function

    Public Sub ShowDialog(ByVal viewmodel As BaseViewModel) Implements IViewDispatcher.ShowDialog
        ShowDialog(viewmodel, Nothing)
    End Sub

    Public Sub ShowDialog(ByVal viewmodel As BaseViewModel, ByVal OperationEventTarget As OperationEventHandler) Implements IViewDispatcher.ShowDialog
        OpenWindow(viewmodel, OperationEventTarget).ShowDialog()
    End Sub

    Public Sub Show(ByVal viewmodel As BaseViewModel) Implements IViewDispatcher.Show
        Show(viewmodel, Nothing)
    End Sub

    Public Sub Show(ByVal viewmodel As BaseViewModel, ByVal OperationEventTarget As OperationEventHandler) Implements IViewDispatcher.Show
        OpenWindow(viewmodel, OperationEventTarget).Show()
    End Sub

    ''' <summary>A window showing the view model; its Loaded and Closed commands run with the window's.</summary>
    Private Function OpenWindow(ByVal viewmodel As BaseViewModel, ByVal OperationEventTarget As OperationEventHandler) As Window
        Dim wnd As New Window With {.Content = viewmodel, .DataContext = viewmodel, .SizeToContent = SizeToContent.WidthAndHeight, .WindowStartupLocation = WindowStartupLocation.CenterScreen}
        Dim disp As New WindowsDispatcher(wnd, New List(Of PageViewModel)) With {.m_Window = wnd}
        If OperationEventTarget IsNot Nothing Then AddHandler disp.OperationEvent, OperationEventTarget
        viewmodel.Dispatcher = disp
        AddHandler wnd.Loaded, Sub()
                                   disp.IsLoaded = True
                                   viewmodel.Loaded.Execute(Nothing)
                               End Sub
        AddHandler wnd.Closed, Sub() viewmodel.Closed.Execute(Nothing)
        Return wnd
    End Function

    Public Sub DoOperation(ByVal operation As DispatcherOperations, ByVal param As Object) Implements IViewDispatcher.DoOperation
        RaiseEvent OperationEvent(Me, New OperationEvengArgs With {.operation = operation, .param = param})
    End Sub

    ''' <summary>Starts a new page stack with this page.</summary>
    Public Sub NavigateBegin(ByVal viewmodel As PageViewModel) Implements IViewDispatcher.NavigateBegin
        For Each page As PageViewModel In m_Pages
            page.Dispatcher.IsPageActive = False
        Next
        m_Pages.Clear()
        NavigateTo(viewmodel)
    End Sub

    Public Sub NavigateTo(ByVal viewmodel As PageViewModel) Implements IViewDispatcher.NavigateTo
        viewmodel.Dispatcher = New WindowsDispatcher(m_Host, m_Pages) With {
            .NavigationBorder = NavigationBorder, .IsPageActive = True, .IsLoaded = True,
            .ViewModelRoot = If(m_Pages.Count > 0, m_Pages(0), Nothing)}
        m_Pages.Add(viewmodel)
        ShowPage(viewmodel)
    End Sub

    Public Sub NavigateBack() Implements IViewDispatcher.NavigateBack
        If m_Pages.Count < 2 Then Return
        Dim page As PageViewModel = m_Pages(m_Pages.Count - 1)
        page.Dispatcher.IsPageActive = False
        m_Pages.RemoveAt(m_Pages.Count - 1)
        page.Closed.Execute(Nothing)
        ShowPage(m_Pages(m_Pages.Count - 1))
    End Sub

    Private Sub ShowPage(ByVal viewmodel As PageViewModel)
        Dim border As Border = TryCast(NavigationBorder, Border)
        If border Is Nothing Then Return
        border.Child = New ContentControl With {.Content = viewmodel, .DataContext = viewmodel}
        viewmodel.Loaded.Execute(Nothing)
    End Sub

    ''' <summary>Runs the action on the thread of the host (or window); with neither, on this thread.</summary>
    Public Sub ExecuteOnDispatcherThread(ByVal action As Action) Implements IViewDispatcher.ExecuteOnDispatcherThread
        Dim d As Dispatcher = If(m_Host IsNot Nothing, m_Host.Dispatcher, If(Application.Current IsNot Nothing, Application.Current.Dispatcher, Nothing))
        If d Is Nothing OrElse d.CheckAccess() Then action() Else d.Invoke(action)
    End Sub

    Public Sub ExecuteOnDispatcherThread(Of T)(ByVal action As Action(Of T), ByVal parameter As Object) Implements IViewDispatcher.ExecuteOnDispatcherThread
        ExecuteOnDispatcherThread(Sub() action(CType(parameter, T)))
    End Sub
End Class
