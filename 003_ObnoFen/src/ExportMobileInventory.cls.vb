'<summary>
'This code file exposes report methods and properties
'</summary>
Public Class ExportMobileInventory
    Implements IExportMobileInventory

#Region " Local Variables "
    Private m_frmExportMobileInventory As frmExportMobileInventory
#End Region

#Region " Constructor "

    ' <summary>
    ' Class constructor
    ' </summary>
    ' <remarks></remarks>
    Public Sub New()

        ' One form instance is created here and reused by every ShowDialog call until Dispose.
        m_frmExportMobileInventory = New frmExportMobileInventory

    End Sub

    ' <summary>
    ' Sets Properties object
    ' </summary>
    ' <param name="objProperties"></param>
    ' <remarks></remarks>
    Sub SetPropertiesObject(ByRef objProperties As RENBEDORProperties) Implements IExportMobileInventory.SetPropertiesObject

        m_frmExportMobileInventory.SetPropertiesObject(objProperties)

    End Sub

    ' <summary>
    ' Open the form
    ' </summary>
    ' <returns></returns>
    ' <remarks></remarks>
    Function ShowDialog() As Boolean Implements IExportMobileInventory.ShowDialog

        ' Any result other than OK, including closing from the title bar, is reported as False.
        If (m_frmExportMobileInventory.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Return True
        Else
            Return False
        End If

    End Function

    ' <summary>
    ' Dispose Object
    ' </summary>
    ' <remarks></remarks>
    Sub Dispose() Implements IExportMobileInventory.Dispose

        ' The wrapped form cannot be shown again after this.
        m_frmExportMobileInventory.Dispose()

    End Sub
#End Region


End Class
