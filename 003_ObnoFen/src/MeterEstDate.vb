' Asks the user for an estimated meter date through a modal form and keeps the accepted date for
' callers.
Option Strict Off
Option Explicit On
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class MeterEstDate

    Dim dtEstDate As Date

    Public Property EstDate() As Date
        Get
            Return dtEstDate
        End Get
        Set(ByVal Value As Date)
            dtEstDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the form closes with OK. After a cancel, EstDate keeps its earlier
    ''' value, which starts as midnight from the constructor.
    ''' </summary>
    Public Function ShowDialog() As Boolean
        ShowDialog = False
        Dim fEnterDate As New frmMeterEstDate
        With fEnterDate
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                dtEstDate = .EstDate
                ShowDialog = True
            End If
            ' Each call creates a new form and disposes it here, after its date has been copied.
            .Dispose()
        End With
        fEnterDate = Nothing
    End Function

    Public Sub New()
        MyBase.New()
        dtEstDate = #12:00:00 AM#
    End Sub

End Class
