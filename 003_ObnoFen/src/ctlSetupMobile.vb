''' <summary>
''' Shows four contract texts from a shared property object, the authorize and acceptance titles and
''' bodies, and lets the user edit them. SetProperties must run first: it keeps the object in m_Prop
''' and fills the text boxes. Save then writes the box contents back into that same object through
''' ValueStr.
''' </summary>
Public Class ctlSetupMobile

    Private m_Prop As RENBEDORProperties
    ''' <summary>
    ''' Save writes nothing unless the caller sets this to True, because it defaults to False.
    ''' </summary>
    Public Property UpdateSystemProperties As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop

        tbAuthorizeContractTitle.Text = m_Prop.Value(RENBEDORPropertiesBase.eProperties.propAuthorizeContractTitle)
        tbAuthorizeContract.Text = m_Prop.Value(RENBEDORPropertiesBase.eProperties.propAuthorizeContract)

        tbAcceptanceContractTitle.Text = m_Prop.Value(RENBEDORPropertiesBase.eProperties.propAcceptanceTitle)
        tbAcceptanceContract.Text = m_Prop.Value(RENBEDORPropertiesBase.eProperties.propAcceptanceContract)

    End Sub

    Public Sub Save()
        ' When the flag is False, any edits made in the text boxes are dropped and m_Prop stays
        ' unchanged.
        If UpdateSystemProperties Then
            With m_Prop
                .ValueStr(RENBEDORPropertiesBase.eProperties.propAuthorizeContractTitle) = tbAuthorizeContractTitle.Text
                .ValueStr(RENBEDORPropertiesBase.eProperties.propAuthorizeContract) = tbAuthorizeContract.Text

                .ValueStr(RENBEDORPropertiesBase.eProperties.propAcceptanceTitle) = tbAcceptanceContractTitle.Text
                .ValueStr(RENBEDORPropertiesBase.eProperties.propAcceptanceContract) = tbAcceptanceContract.Text
            End With
        End If
    End Sub
End Class
