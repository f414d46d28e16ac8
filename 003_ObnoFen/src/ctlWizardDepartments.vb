''' <summary>
''' Keeps a user-edited list of department names in a list box. One button prompts for a name, trims
''' it to 20 characters and appends it, and another deletes the selected entry. The list box itself
''' is exposed read-only, so other code reads the collected names straight from its items.
''' </summary>
Public Class ctlWizardDepartments
#Region "Departments Code"
    Private Sub cmdAddDept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddDept.Click
        '-------------------------------------------------------------------------------------------------'
        'PROCEDURE:     cmdAddDept_Click()                                                                 '
        'INPUTS:        <none>                                                                             '
        'OUTPUTS:       <none>                                                                             '
        'PURPOSE:       Add a new department to the list                                                   '
        'DATE WRITTEN:  8/30/97                                                                            '
        '-------------------------------------------------------------------------------------------------'
        Dim mDepartment As String

        mDepartment = InputBox("Type in the name of your new department", "Add a department", "")

        ' InputBox returns an empty string when the user cancels or types nothing, so in that case
        ' nothing is added.
        If Len(mDepartment) <> 0 Then
            ' Names are capped at 20 characters; for example, a 25-character entry keeps only its
            ' first 20.
            If Len(mDepartment) > 20 Then

                mDepartment = Microsoft.VisualBasic.Left(mDepartment, 20)
            End If
            ' There is no duplicate check, so the same name can appear more than once.
            Call lstDepartments.Items.Add(mDepartment)
        End If

        Dim frmInputDialog As frmInput = New frmInput()

    End Sub

    Private Sub cmdRemoveDept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveDept.Click
        '-------------------------------------------------------------------------------------------------'
        'PROCEDURE:     cmdRemoveDept_Click()                                                              '
        'INPUTS:        <none>                                                                             '
        'OUTPUTS:       <none>                                                                             '
        'PURPOSE:       Remove an existing department from the list                                        '
        'DATE WRITTEN:  8/30/97                                                                            '
        '-------------------------------------------------------------------------------------------------'
        If lstDepartments.Items.Count > 0 And lstDepartments.SelectedIndex <> -1 Then
            ' Removing by value deletes the first item equal to the selection, so with duplicate
            ' names an earlier copy may go instead of the highlighted one.
            Call lstDepartments.Items.Remove(lstDepartments.SelectedItem)
        End If
    End Sub
#End Region

#Region "Public Functions/Subs"
    ''' <summary>
    ''' Returns the live list box rather than a copy of its names, so callers can also change its
    ''' items.
    ''' </summary>
    Public ReadOnly Property Departments() As System.Windows.Forms.ListBox
        Get
            Departments = lstDepartments
        End Get
    End Property
#End Region


End Class
