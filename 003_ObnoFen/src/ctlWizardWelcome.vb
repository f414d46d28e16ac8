''' <summary>
''' Declares ctlWizardWelcome as a class with no members of its own.
''' </summary>
Public Class ctlWizardWelcome

End Class
