' Declares the class with no members, so it adds no behaviour here.
Option Explicit On
Public Class ctlWizardComplete

End Class
