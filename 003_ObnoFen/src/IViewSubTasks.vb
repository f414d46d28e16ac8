Public Interface IViewSubTasks

    'Procedure to set properties object
    Sub SetProperties(ByRef Prop As ESCProperties)

    'Procedure to dispose of the object
    Sub Dispose()

    'Procedure to run the form
    Function ShowForm() As Boolean

    'Procedures to get/set cust/loc agreement
    Property CustNo() As String
    ''' <summary>
    ''' All four keys are strings and can be both set and read.
    ''' </summary>
    Property LocNo() As String
    Property AgrmtNo() As String
    Property MasterTask() As String




   
End Interface
