''' <summary>
''' Connection, Properties and MapPointObject are write-only, so callers cannot read them back.
''' Optimize optimizes by default and reports failure through ErrorDescription.
''' </summary>
Public Interface IRouteOptimizeESC


    'Set the conn object
	WriteOnly Property Connection() As SolveTia.DatabaseConnection

    'Set the properties object
	WriteOnly Property Properties() As ESCProperties

    'Route and optimize techs
    Function Optimize(Optional ByVal DoOptimize As Boolean = True) As Boolean

    'Returns the error description for the Optimize call
	ReadOnly Property ErrorDescription() As String


    'Sets the MapPoint object to use
    WriteOnly Property MapPointObject() As Object

	'Returns the number of dispatches in the dispatch list
	ReadOnly Property DispatchListCount() As Integer

    'Get the dialog result
    ReadOnly Property DialogResult() As IRouteOptimizeTechSelect.DialogResults

    'Get the list of techs to optimize		
    ReadOnly Property SelectedTechs() As String()
	
    'Gets the list of mobile-enabled techs to resend tour
	ReadOnly Property MobileResendTechs() As String()

    'Get/set optimization date
	Property OptimizedDate() As Date

    'Add a tech 
    Sub AddTech(ByVal EmpNo As String)
	
	Sub Dispose()
	
End Interface
