''' <summary>
''' Borderless splash that fades in, loads the components, waits, then fades out and closes itself.
''' </summary>
Friend Class frmSplash


    Private Enum TimerState
        FadeIn
        FadeOut
        Waiting
    End Enum


#Region "Fields"

    Private WithEvents m_objTimer As New Timer
    Private m_eTimerState As TimerState

#End Region

#Region "Form Methods"

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        BeginWaitCursor()

        'set the opacity to 0 so there's no flash before we start
        Me.Opacity = 0

        'start the fade in
        m_eTimerState = TimerState.FadeIn
        m_objTimer.Interval = 5
        m_objTimer.Start()

    End Sub

#End Region

#Region "Constructors"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'set the background color, window style and image transparency
        Dim clr As Color = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Dim bmp As Bitmap = CType(Me.BackgroundImage, Bitmap)

        ' Pure red pixels in the image become transparent, and the red back color matches
        ' TransparencyKey, so only the image's shape shows on screen.
        bmp.MakeTransparent(clr)
        Me.TransparencyKey = clr
        Me.Size = bmp.Size
        Me.BackColor = clr

    End Sub

#End Region

#Region "Timer Methods"

    Private Sub m_objTimer_Tick(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles m_objTimer.Tick

        ' Each branch restarts the timer only if it wants another tick, so after the final
        ' fade-out step the timer stays stopped.
        m_objTimer.Stop()

        Debug.WriteLine(Me.Opacity)

        Select Case m_eTimerState

            Case TimerState.FadeIn

                ' At 0.02 per tick, fading in takes about 50 ticks, and so does fading out.
                If Me.Opacity < 1 Then
                    'form is opaquing
                    Me.Opacity += 0.02
                    m_objTimer.Start()

                Else
                    'the splash form has finished fading in so lets get down to business
                    m_eTimerState = TimerState.Waiting
                    'set the long wait for 3 seconds
                    m_objTimer.Interval = 3000
                    ' Loading runs on the UI thread inside this tick, so the Waiting tick fires
                    ' only once loading has finished and at least 3 seconds after this start.
                    m_objTimer.Start()
                    Dim oLoadComp As ILoadComponents = New LoadComponents()
                    oLoadComp.Dispose()
                    oLoadComp = Nothing
                End If

            Case TimerState.Waiting

                'now set the timer interval to 5 ms for a short wait
                m_eTimerState = TimerState.FadeOut
                m_objTimer.Interval = 5
                m_objTimer.Start()

            Case TimerState.FadeOut

                If Me.Opacity > 0 Then
                    'form is semi transparent so decrement opacity
                    Me.Opacity -= 0.02
                    m_objTimer.Start()

                Else

                    'finished fading out
                    EndWaitCursor()
                    ' Closing ends the modal ShowDialog in SplashForm.Show.
                    Me.Close()

                End If

        End Select

    End Sub

#End Region

End Class
