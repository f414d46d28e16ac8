' Lets a user with the customer template privilege manage customer-level word processor templates
' in a loop until they cancel. Each pass shows the template list and acts on the chosen action:
' delete, add or open. Add and Open both stage a template in one fixed file under the application
' data path, edit it in the word processor with a sample customer as merge data, and then store
' the file back through UpdateTemplate. The two differ in how they seed that file and whether
' saving is conditional.
Option Explicit On

Imports SolveTia
Public Class WPManageTemplates
    Inherits ObjectBase
    Public Sub ManageCustomerWordProcTemplates()

        '-------------------------------------------------------------------------------------
        ' Description: Manage the Customer level MCI templates. User may choose from existing 
        '   templates to edit, delete, create a new template, etc.
        '-------------------------------------------------------------------------------------

        If Not CheckPrivilege(m_objProperties.ConnectionObject, m_LogonName, "Manage Customer Word Proc Templates", False) Then Exit Sub

        ' The same staging file is reused on every pass, so each branch must overwrite or delete
        ' it before editing.
        Dim strWPTemplateFile As String = ApplicationDataPath() & "\ESCWPTemplate.ESCWord"
        Dim objWPTemplates As New WPTemplates
        Dim strTemplateID As String
        Dim strTemplateName As String

        With objWPTemplates
            .ConnectionObject = m_objProperties.ConnectionObject
            .Source = WPTemplates.WPTemplatesSource.Customer
            Do
                Select Case .ShowTemplatesDialog()
                    Case WPTemplates.WPTemplatesAction.Cancel
                        Exit Do
                    Case WPTemplates.WPTemplatesAction.Delete
                        strTemplateID = .SelectedTemplateID
                        .DeleteTemplate(strTemplateID)
                    Case WPTemplates.WPTemplatesAction.Add
                        If .ShowAddTemplateDialog() Then
                            strTemplateID = .SelectedTemplateID
                            strTemplateName = .SelectedTemplateName
                            ' An empty ID means the user picked no existing template to start
                            ' from.
                            If strTemplateID <> "" Then
                                'Get a copy of the ESCWord template selected by the user
                                .ExtractTemplateToDisk(strTemplateID, strWPTemplateFile)
                            Else
                                ' Deletes any staging file left by an earlier pass. The editor
                                ' then starts blank, and the later existence check reflects only
                                ' this edit.
                                If Len(Dir(strWPTemplateFile)) > 0 Then Kill(strWPTemplateFile)
                            End If
                            Dim objFillMergeCodes As New FillMergeCodes
                            objFillMergeCodes.AddSampleCustomer()
                            Dim objWordProc As New WordProcessor
                            With objWordProc
                                .SetConnection(m_objProperties.ConnectionObject)
                                .SetProperties(m_objProperties)
                                .MergeCodes = objFillMergeCodes
                                'Open the WordProcessor
                                .ShowDialog(strWPTemplateFile)
                            End With
                            objWordProc = Nothing
                            ' The merge codes are released only after the editor dialog has
                            ' closed.
                            objFillMergeCodes.Dispose()
                            objFillMergeCodes = Nothing
                            ' If the file is still absent, the user did not produce a template, so
                            ' nothing is saved.
                            If Len(Dir(strWPTemplateFile)) > 0 Then
                                'If a template file was created on the WordProcessor OK button then create a customer template 
                                .UpdateTemplate("", strTemplateName, strWPTemplateFile)
                            End If
                        End If
                    Case WPTemplates.WPTemplatesAction.Open
                        'Get a copy of the ESCWord template selected by the user
                        .ExtractTemplateToDisk(.SelectedTemplateID, strWPTemplateFile)
                        Dim objFillMergeCodes As New FillMergeCodes
                        objFillMergeCodes.AddSampleCustomer()
                        Dim objWordProc As New WordProcessor
                        With objWordProc
                            .SetConnection(m_objProperties.ConnectionObject)
                            .SetProperties(m_objProperties)
                            .MergeCodes = objFillMergeCodes
                            'Open the WordProcessor
                            .ShowDialog(strWPTemplateFile)
                        End With
                        objWordProc = Nothing
                        objFillMergeCodes.Dispose()
                        objFillMergeCodes = Nothing
                        ' Unlike Add, this saves every time and passes the selected template's ID
                        ' and name rather than an empty ID.
                        .UpdateTemplate(.SelectedTemplateID, .SelectedTemplateName, strWPTemplateFile)
                End Select
            Loop
        End With
        objWPTemplates = Nothing

    End Sub

End Class
