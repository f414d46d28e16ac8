''' <summary>
''' Edits a long description, a time and a skill level in a modal form that keeps its own copies of
''' the three strings. The caller sets the properties before showing the form, and the Load handler
''' copies them into the LongDesc, TaskTime and Skill boxes. Save copies the box text back, sets
''' Cancelled False and closes with an OK result. Exit leaves the strings unchanged, sets Cancelled
''' True and closes with Cancel. Cancelled starts False, so closing the form any other way reports
''' not cancelled.
''' </summary>
Friend Class frmEditLongDesc
    Private m_szLongDesc As String = ""
    Private m_szTime As String = ""
    Private m_szSkill As String = ""
    Private m_bCancelled As Boolean = False

    Public ReadOnly Property Cancelled() As Boolean
        Get
            Cancelled = m_bCancelled
        End Get
    End Property

    Public Property LongDescription() As String
        Get
            LongDescription = m_szLongDesc
        End Get
        Set(ByVal Value As String)
            m_szLongDesc = Value
        End Set
    End Property

    Public Property Time() As String
        Get
            Time = m_szTime
        End Get
        Set(ByVal Value As String)
            m_szTime = Value
        End Set
    End Property

    Public Property SkillLevel() As String
        Get
            SkillLevel = m_szSkill
        End Get
        Set(ByVal Value As String)
            m_szSkill = Value
        End Set
    End Property

    Private Sub frmEditLongDesc_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LongDesc.Text = m_szLongDesc
        TaskTime.Text = m_szTime
        Skill.Text = m_szSkill
    End Sub

    Private Sub CommandSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandSave.Click
        m_bCancelled = False
        m_szLongDesc = LongDesc.Text
        m_szTime = TaskTime.Text
        m_szSkill = Skill.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CommandExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CommandExit.Click
        m_bCancelled = True
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
