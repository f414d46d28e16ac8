''' <summary>
''' Tech selection for routing. SetSimpleSelectMode and SetCalcOnlyMode change what the form does,
''' and FormResult tells how it closed.
''' </summary>
Public Interface IRouteOptimizeTechSelect

    'Set/get the date
    Property OptimizeDate() As Date


    'Return the form result
    ReadOnly Property FormResult() As DialogResults


    'Return the list of selected techs
    ReadOnly Property SelectedTechs() As String()


    'Dispose of the form
    Sub Dispose()


    'Add a tech to the list
    Sub AddTech(ByVal szTech As String, ByVal szID As String)

    'Show the form
    Sub ShowForm()

    'Set the form mode to select techs simply, without optimizing
    Sub SetSimpleSelectMode()

    'Set the form to just calculate techs routing only
    Sub SetCalcOnlyMode()

    ''' <summary>
    ''' Cancel is 0, so an unset DialogResults reads as cancelled. OptimizePrint is 2.
    ''' </summary>
    Enum DialogResults
        Cancel
        Optimize
        OptimizePrint
    End Enum

End Interface
