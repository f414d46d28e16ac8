''' <summary>
''' One credit rating (CreditRatings table) as the customer screens and the credit rating list use
''' it: loaded by name, saved through SolveTia's CreditRatingController.
''' </summary>
Public Class CreditRating

    Private m_Model As New SolveTia.Models.CreditRatingModel With {.Name = "", .OriginalName = ""}
    Private m_szErr As String = ""

    Public Sub SetProperties(ByVal Prop As ESCProperties)
    End Sub

    Public Property Name() As String
        Get
            Return m_Model.Name
        End Get
        Set(ByVal value As String)
            m_Model.Name = value
        End Set
    End Property

    Public Property Active() As Boolean
        Get
            Return m_Model.Active
        End Get
        Set(ByVal value As Boolean)
            m_Model.Active = value
        End Set
    End Property

    ''' <summary>The colour as a Win32 colour value (what ColorPicker.Color gives).</summary>
    Public Property Color() As Integer
        Get
            Return m_Model.Color
        End Get
        Set(ByVal value As Integer)
            m_Model.Color = value
        End Set
    End Property

    Public Property RestrictDispatch() As Boolean
        Get
            Return m_Model.RestrictDispatch
        End Get
        Set(ByVal value As Boolean)
            m_Model.RestrictDispatch = value
        End Set
    End Property

    Public Function ErrorDescription() As String
        Return m_szErr
    End Function

    Public Function Load(ByVal szName As String) As Boolean
        Try
            m_Model = SolveTia.SQLControllers.CreditRatingController.Load(szName)
            m_Model.OriginalName = m_Model.Name
            Return True
        Catch ex As Exception
            m_szErr = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>Adds the rating, or updates the one loaded (renaming it follows into Customer.CreditRate).</summary>
    Public Function Save() As Boolean
        Try
            If String.IsNullOrEmpty(m_Model.OriginalName) Then
                SolveTia.SQLControllers.CreditRatingController.Add(m_Model)
            Else
                SolveTia.SQLControllers.CreditRatingController.Modify(m_Model)
            End If
            m_Model.OriginalName = m_Model.Name
            Return True
        Catch ex As Exception
            m_szErr = ex.Message
            Return False
        End Try
    End Function

End Class
