''' <summary>
''' Declares a splash form with only a parameterless Show method.
''' </summary>
Public Interface ISplashForm
    Sub Show()
End Interface
