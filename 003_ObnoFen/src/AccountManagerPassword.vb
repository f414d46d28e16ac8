''' <summary>
''' Collects a password and a security value for an account through the frmAMPassword dialog.
''' Callers set EmailAddress and PropertiesObj, may preset Password and Security, then call Show and
''' read Cancelled and the two values back. PropertiesObj has to be set before Show, because Show
''' reads the sender address, subject and body from it for the dialog.
''' </summary>
Public Class AccountManagerPassword
    Implements IAccountManagerPassword

    Private m_szEmail As String = ""
    Private m_objProperties As ESCProperties
    Private m_bCancelled As Boolean = False
    Private m_szPassword As String = ""
    Private m_szSecurity As String = ""

    Public ReadOnly Property Cancelled() As Boolean
        Get
            Cancelled = m_bCancelled
        End Get
    End Property

    Public Property Password() As String
        Get
            Password = m_szPassword
        End Get
        Set(ByVal value As String)
            m_szPassword = value
        End Set
    End Property

    Public Property Security() As String
        Get
            Security = m_szSecurity
        End Get
        Set(ByVal value As String)
            m_szSecurity = value
        End Set
    End Property

    Public Sub Show()
        Dim f As New frmAMPassword
        With f
            .SetProperties(m_objProperties)
            .EmailAddress = m_szEmail
            .Password = m_szPassword
            .Security = m_szSecurity
            .FromEmail = m_objProperties.Value(ESCPropertiesBase.eProperties.propSendAcctEmail)
            .Subject = m_objProperties.Value(ESCPropertiesBase.eProperties.propSendAcctSubj)
            .Body = m_objProperties.Value(ESCPropertiesBase.eProperties.propSendAcctBody)
            .ShowDialog()
            ' A Cancel result leaves Password and Security as they were before Show. Any other
            ' result copies the dialog's values back and clears Cancelled, so calling Show again
            ' resets that flag.
            If .DialogResult = DialogResult.Cancel Then
                m_bCancelled = True
            Else
                m_bCancelled = False
                m_szPassword = .Password
                m_szSecurity = .Security
            End If
        End With
    End Sub

    ' Set the AM email address in the object (not returned as property)
    Public WriteOnly Property EmailAddress() As String Implements IAccountManagerPassword.EmailAddress
        Set(ByVal Value As String)
            m_szEmail = Value
        End Set
    End Property

    Public WriteOnly Property PropertiesObj() As ESCProperties Implements IAccountManagerPassword.PropertiesObj
        Set(ByVal Value As ESCProperties)
            m_objProperties = Value
        End Set
    End Property
End Class
