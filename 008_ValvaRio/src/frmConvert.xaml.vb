' Shows progress for an IConvert job that runs on its own thread, and closes when the job ends.
' Initialize subscribes to the job's four events. Each handler passes its work to the UI thread
' through Dispatcher.BeginInvoke, since the events are raised from the worker thread and WPF
' controls may only be touched from their own thread. The Loaded handler starts the worker, so
' Initialize (or Create) must have run before the window is shown. An error shows a message and
' closes the window; success simply closes it.
Imports SolveTia
Imports SolveTia.Interfaces


Partial Public Class frmConvert
    Inherits System.Windows.Window


#Region "Declarations"


    ''' <summary>
    ''' The job being run; set once by Initialize and used by the worker thread.
    ''' </summary>
    Private _Convert As IConvert


#End Region


#Region "Delegates"


    Delegate Sub DrawMeterDelegate(ByVal Percent As Integer)
    Delegate Sub SetMeterLabelDelegate(ByVal Label As String)
    Delegate Sub ErrorConditionDelegate(Err As String)
    Delegate Sub FinishedDelegate()


#End Region


#Region "Main Form's Events"


    Public Sub New()
        InitializeComponent()
    End Sub

    Public Shared Function Create(ByVal ConvertObject As IConvert) As frmConvert
        Dim frm As New frmConvert
        frm.Initialize(ConvertObject)
        Return frm
    End Function

    Public Sub Initialize(ByVal ConvertObject As IConvert)
        _Convert = ConvertObject
        ' These handlers are attached but never removed here.
        AddHandler _Convert.DrawMeterEvent, AddressOf _Convert_DrawMeterEvent
        AddHandler _Convert.ErrorResultsEvent, AddressOf _Convert_ErrorResultsEvent
        AddHandler _Convert.SetMeterLabelEvent, AddressOf _Convert_SetMeterLabelEvent
        AddHandler _Convert.SuccessEvent, AddressOf _Convert_SuccessEvent
    End Sub

    Private Sub _Convert_DrawMeterEvent(ByVal Percent As System.Int32)
        ' BeginInvoke queues the update and returns at once, so the worker is not blocked waiting
        ' on the UI.
        Dispatcher.BeginInvoke(New DrawMeterDelegate(AddressOf DrawMeter), New Object() {Percent})
    End Sub
    Private Sub DrawMeter(ByVal Percent As Integer)
        pb.Value = Percent
    End Sub

    Private Sub _Convert_ErrorResultsEvent(Results As System.String)
        Dispatcher.BeginInvoke(New ErrorConditionDelegate(AddressOf ErrorCondition), New Object() {Results})
    End Sub
    ''' <summary>
    ''' Runs on the UI thread, after the marshalled error event arrives.
    ''' </summary>
    Private Sub ErrorCondition(Err As String)
        MsgBox(Err, MsgBoxStyle.Critical, "Errors During Conversion")
        Close()
    End Sub

    Private Sub _Convert_SetMeterLabelEvent(ByVal Label As System.String)
        Dispatcher.BeginInvoke(New SetMeterLabelDelegate(AddressOf SetMeterLabel), New Object() {Label})
    End Sub
    Private Sub SetMeterLabel(ByVal Label As String)
        tbDesc.Text = Label
    End Sub

    Private Sub _Convert_SuccessEvent()
        ' With no arguments, only the delegate is passed.
        Dispatcher.BeginInvoke(New FinishedDelegate(AddressOf Finished))
    End Sub
    Private Sub Finished()
        Close()
    End Sub

    Private Sub frmConvert_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' A plain thread is used so the conversion does not freeze the window while the progress
        ' bar updates.
        Dim Thrd As New System.Threading.Thread(AddressOf ConvertAsync)

        Thrd.Start()
    End Sub

    Public Sub ConvertAsync()
        ' Runs on the worker thread; progress and results come back only through the subscribed
        ' events.
        _Convert.Convert()
    End Sub


#End Region


End Class
