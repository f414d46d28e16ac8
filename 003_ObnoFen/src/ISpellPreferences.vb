Public Interface ISpellPreferences


    'Procedure to set connection object
    Sub SetSpellPreferencesRS(ByRef SpellDialog As Object, ByRef Spell As Object)


    'Procedure to set system path object
    Property SysPath() As String
	''' <summary>
	''' By declaration order, ePrefReport is 0, ePrefSpell is 1 and ePrefSummary is 2.
	''' </summary>
	Enum PrefWindowEnum
        ePrefReport     'Report Spell Pref Codes
        ePrefSpell      'Select Spell Pref Codes and to Show Spell Check Results Window
        ePrefSummary    'Pref Codes when a Summary File should be created
	End Enum
End Interface
