''' <summary>
''' Wraps the frmInput dialog behind IInputForm. Setup stores the label and default text, and Show
''' builds a new dialog, passes both values in and shows it modally. Show then keeps the text box's
''' final contents, which Text returns until Show is called again.
''' </summary>
Public Class InputForm
    Implements IInputForm

    Private m_szLabel As String = ""
    Private m_szDefault As String = ""
    Private m_szText As String = ""


    Public Sub Setup(ByRef szLabel As String, ByRef szDefault As String) Implements IInputForm.Setup
        m_szLabel = szLabel
        m_szDefault = szDefault
    End Sub

    Public Function Show() As Boolean Implements IInputForm.Show
        Dim objForm As New frmInput
        Dim bRetVal As Boolean = False

        With objForm
            .Setup(m_szLabel, m_szDefault)
            .ShowDialog()
            m_szText = .TextValue
            bRetVal = True

            .Dispose()
        End With
        objForm = Nothing

        Return bRetVal
    End Function

    Public ReadOnly Property Text() As String Implements IInputForm.Text
        Get
            Return m_szText
        End Get
    End Property
End Class
