''' <summary>
''' Applies the program's spell-check settings to a spell dialog and a spell checker passed in as
''' Object, so each member is resolved late-bound at runtime. Both get the user dictionary from the
''' application data folder and the main dictionary from the program folder, and both ignore
''' capitalized words.
''' </summary>
Public Class SystemPreferences
    Implements ISpellPreferences
    Private Const vsspellUnderline As Integer = 2
    Private Const vsspellBeepAndUnderline As Integer = 3
    Private m_bHideChecksheet As Boolean = False

    Sub SetSpellPreferencesRS(ByRef SpellDialog As Object, ByRef Spell As Object) Implements ISpellPreferences.SetSpellPreferencesRS
        ' Each dictionary path is set inside its own Try, so a failure is ignored and the later
        ' settings still apply.
        Try

            SpellDialog.UserDictionaryFile = ApplicationDataPath() & "\ESC_CUSTOM.VTC"
            Spell.UserDictionaryFile = ApplicationDataPath() & "\ESC_CUSTOM.VTC"
        Catch ex As Exception
        End Try
        Try

            SpellDialog.DictFilePath = EXEPath() & "\DICT-EN-US-USEnglish.dict"
            Spell.DictFilePath = EXEPath() & "\DICT-EN-US-USEnglish.dict"
        Catch ex As Exception

        End Try
        SpellDialog.IgnoreCapitalizedWords = True
        Spell.IgnoreCapitalizedWords = True
        Spell.UnderlineStyle = CType(4, Keyoti.RapidSpell.UnderlineStyle)

    End Sub

    Private m_SysPath As String = ""

    Public Property SysPath() As String Implements ISpellPreferences.SysPath
        Get
            Return m_SysPath
        End Get
        Set(ByVal Value As String)
            m_SysPath = Value
        End Set
    End Property
    Private m_Focus As Boolean = False
End Class
