''' <summary>
''' UpdateTemplate takes szGUID ByRef, so adding a template can hand its ID back to the caller. The
''' delete and extract calls take the ID by value.
''' </summary>
Public Interface IWPTemplates

    'Set/return the connection object to use
    Property ConnectionObject() As SolveTia.DatabaseConnection
	''' <summary>
	''' SelectedTemplateID and SelectedTemplateName can be both set and read.
	''' </summary>
	Property SelectedTemplateID() As String
	Property SelectedTemplateName() As String
	Property Source() As WPTemplates.WPTemplatesSource

    'Show the templates list
    Function ShowTemplatesDialog() As WPTemplates.WPTemplatesAction

    'Show the add templates dialog
    Function ShowAddTemplateDialog() As Boolean

    'Show the add WP document dialog
    Function ShowAddWPDocumentDialog() As Boolean

    'Adds or updates a template in the database.
    Function UpdateTemplate(ByRef szGUID As String, ByVal szName As String, ByVal szFilename As String) As Boolean

    'Deletes a template from the database.
    Function DeleteTemplate(ByVal szID As String) As Boolean

    'Extracts a template to disk
    Function ExtractTemplateToDisk(ByVal szID As String, ByVal szFilename As String) As Boolean
	
End Interface
