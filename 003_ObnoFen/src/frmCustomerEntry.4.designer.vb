Imports C1.Win.C1FlexGrid
Imports SolveTia.RENBEDORBase

Partial Class frmCustomerEntry
    Inherits clsFormBase

    Friend WithEvents cbCustom7 As ctlADOFillCombo
    Friend WithEvents lblCustom7 As System.Windows.Forms.Label
    Friend WithEvents cbCustom6 As ctlADOFillCombo
    Friend WithEvents lblCustom6 As System.Windows.Forms.Label
    Friend WithEvents cbCustom5 As ctlADOFillCombo
    Friend WithEvents lblCustom5 As System.Windows.Forms.Label
    Friend WithEvents cbCustom4 As ctlADOFillCombo
    Friend WithEvents lblCustom4 As System.Windows.Forms.Label
    Friend WithEvents cbCustom3 As ctlADOFillCombo
    Friend WithEvents lblCustom3 As System.Windows.Forms.Label
    Friend WithEvents cbCustom2 As ctlADOFillCombo
    Friend WithEvents lblCustom2 As System.Windows.Forms.Label
    Friend WithEvents cbCustom1 As ctlADOFillCombo
    Friend WithEvents lblCustom1 As System.Windows.Forms.Label
    Friend WithEvents lblLocationName1 As System.Windows.Forms.Label
    Friend WithEvents btnDefineFields As System.Windows.Forms.Button
    Friend WithEvents lblLocationName2 As System.Windows.Forms.Label
    Friend WithEvents lblLocationName3 As System.Windows.Forms.Label
    Friend WithEvents lblLocationName4 As System.Windows.Forms.Label
    Friend WithEvents tbNotes As SpellCheckNotes
    Friend WithEvents lblNoFields As System.Windows.Forms.Label
    Friend WithEvents fgSort As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ctlDocs As ctlAttachedDocuments
    Friend WithEvents pnlAddlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlContacts As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblDateAdded As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If RENBEDORBase.Properties.LegacyMode = False Then
            ' hide the qualify and disqualify menu items (Activities, Opportunities Menu)
            Me.tb.Tools.Remove(Me.tb.Tools("ID_QUALIFICATION"))
        End If

        ' Added in support for Limit Control Access for users
        Activities.InitializeToolbar()
    End Sub
    Friend WithEvents pnlLocNotes As System.Windows.Forms.Panel
    Friend WithEvents tbLocNotes As SpellCheckNotes
    Friend WithEvents tbAcctKey As System.Windows.Forms.TextBox
    Friend WithEvents tabEquipment As System.Windows.Forms.TabPage
    Friend WithEvents ctlEquipmentGrid As ctlEquipmentGrid
    Friend WithEvents cbPriority As ctlADOFillCombo
    Friend WithEvents lblDefaultPriority As System.Windows.Forms.Label
    Friend WithEvents lblCreditRating As System.Windows.Forms.Label
    Friend WithEvents cbCreditRating As ctlADOFillCombo
    Friend WithEvents Activities As ActivitiesToolbar
    Friend WithEvents chkReceivesNotifications As System.Windows.Forms.CheckBox
    Friend WithEvents tabHistory As System.Windows.Forms.TabPage
    Friend WithEvents ctlHistory As ctlHistory
    Friend WithEvents lblLocationName5 As System.Windows.Forms.Label
    Friend WithEvents lblLocationName6 As System.Windows.Forms.Label
    Friend WithEvents lblCustNo As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents m_SortCodes As ctlAutoFillCombo
End Class
