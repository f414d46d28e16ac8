''' <summary>
''' The dialog that adds or edits one piece of a location's equipment (IEquipAdd): the equipment
''' fields of EquipmentEdit, its lists filled from the company, the custom fields labelled as the
''' company named them.
''' </summary>
Public Class EquipAdd
    Implements IEquipAdd

    ''' <summary>
    ''' Set through SetProperties, and needed before Initialize, which takes its connection from it.
    ''' </summary>
    Private m_objProperties As ESCProperties
    Private m_szLoginName As String = ""
    Private m_szCustNo As String = ""
    Private m_szLocNo As String = ""
    ''' <summary>
    ''' This starts True, so closing the dialog any way other than a valid OK reports it as
    ''' cancelled.
    ''' </summary>
    Private m_bCancelled As Boolean = True
    ''' <summary>
    ''' Recomputed by every call to Initialize.
    ''' </summary>
    Private m_bLabelsDefined As Boolean

    Public Sub SetProperties(ByRef objProperties As ESCProperties) Implements IEquipAdd.SetProperties
        m_objProperties = objProperties
    End Sub

    ''' <summary>
    ''' A pass-through to the edit control. After OK, the object read here holds what UpdateValues
    ''' wrote from the controls.
    ''' </summary>
    Public Property EquipmentObject() As EquipmentItem Implements IEquipAdd.EquipmentObject
        Get
            Return ctlEdit.EquipmentObject
        End Get
        Set(ByVal value As EquipmentItem)
            ctlEdit.EquipmentObject = value
        End Set
    End Property

    Public Property LoginName() As String Implements IEquipAdd.LoginName
        Get
            Return m_szLoginName
        End Get
        Set(ByVal value As String)
            m_szLoginName = value
        End Set
    End Property

    Public Property CustNo() As String Implements IEquipAdd.CustNo
        Get
            Return m_szCustNo
        End Get
        Set(ByVal value As String)
            m_szCustNo = value
        End Set
    End Property

    Public Property LocNo() As String Implements IEquipAdd.LocNo
        Get
            Return m_szLocNo
        End Get
        Set(ByVal value As String)
            m_szLocNo = value
        End Set
    End Property

    Public ReadOnly Property Cancelled() As Boolean Implements IEquipAdd.Cancelled
        Get
            Return m_bCancelled
        End Get
    End Property

    ''' <summary>True when the company named at least one of the equipment custom fields.</summary>
    Public ReadOnly Property LabelsDefined() As Boolean Implements IEquipAdd.LabelsDefined
        Get
            Return m_bLabelsDefined
        End Get
    End Property

    Public Sub AddAgreement(ByVal AgrNo As String) Implements IEquipAdd.AddAgreement
        ctlEdit.AddAgreement(AgrNo)
    End Sub

    ''' <summary>Fills the lists and labels the custom fields; custom fields with no label stay hidden.</summary>
    Public Sub Initialize() Implements IEquipAdd.Initialize
        ' Call this before ShowForm. It gives each of the three lists the company connection and
        ' then fills it.
        Dim objConn As SolveTia.DatabaseConnection = m_objProperties.ConnectionObject
        ctlEdit.ComboManufacturer.SetConnection(objConn)
        ctlEdit.ComboManufacturer.FillNameValue(ctlADOFillCombo.FillTypeEnum.Manufacturers)
        ctlEdit.ComboEquipmentType.SetConnection(objConn)
        ctlEdit.ComboEquipmentType.FillNameValue(ctlADOFillCombo.FillTypeEnum.EquipmentType)
        ctlEdit.ComboEquipmentLocation.SetConnection(objConn)
        ctlEdit.ComboEquipmentLocation.FillNameValue(ctlADOFillCombo.FillTypeEnum.EquipmentLocation)
        Dim objFields As New CustomFields("Equip")
        objFields.SetConnection(objConn)
        objFields.Load()
        ' Resetting here means a repeated Initialize does not keep a stale True.
        m_bLabelsDefined = False
        ' All eight custom slots are hidden first, so only fields that have a label show up below.
        For i As Integer = 0 To 7
            ctlEdit.CustomLabel(i).Visible = False
            ctlEdit.CustomCombo(i).Visible = False
        Next
        For Each objField As CustomField In objFields
            ' Field indexes are 1-based, so Index 1 maps to slot 0 and Index 8 to slot 7. Indexes
            ' outside 1 to 8, or fields with an empty label, are ignored.
            Dim i As Integer = objField.Index - 1
            If i >= 0 AndAlso i < 8 AndAlso objField.Label.Length > 0 Then
                ctlEdit.CustomLabel(i).Text = objField.Label
                ctlEdit.CustomLabel(i).Visible = True
                ctlEdit.CustomCombo(i).Visible = True
                m_bLabelsDefined = True
            End If
        Next
    End Sub

    ''' <summary>Shows the dialog; True when OK wrote the fields back into EquipmentObject.</summary>
    Public Function ShowForm() As Boolean Implements IEquipAdd.ShowForm
        ' Reset on every show, so an earlier OK does not carry over to this one.
        m_bCancelled = True
        ShowDialog()
        Return Not m_bCancelled
    End Function

    ''' <summary>
    ''' The interface's Dispose is routed to the form's own Dispose.
    ''' </summary>
    Private Sub DisposeForm() Implements IEquipAdd.Dispose
        Dispose()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim szError As String = ""
        ' When validation fails, the dialog stays open and m_bCancelled stays True.
        If Not ctlEdit.ValidateRequiredFields(szError) Then
            ShowMessageBox(szError, MsgBoxStyle.Exclamation, "Equipment")
            Return
        End If
        ' The values are written back into EquipmentObject before the dialog is marked as accepted
        ' and closed.
        ctlEdit.UpdateValues()
        m_bCancelled = False
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

End Class
