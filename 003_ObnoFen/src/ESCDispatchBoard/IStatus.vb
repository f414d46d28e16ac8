' Describes a status list that works by selection: SelectByID, SelectByTag or Selected picks one
' entry, and the parameterless ID, Name, Billable and icon properties take no index, so they refer
' to that picked entry. Each status also carries a class from eStatusClass.
Namespace ESCDispatchBoard
Public Interface IStatus
    Sub AddStatus(ID As Integer, Name As String, StatusClass As eStatusClass, Billable As Boolean, Icon As clsImages.eImage, IconLate As clsImages.eImage, IconMobile As clsImages.eImage, Tag As String)
    Sub Load()
    Function SelectByID(ID As Integer) As Boolean
    Function SelectByTag(Tag As String) As Boolean
    Property Selected As Integer
    Function Count() As Integer
    ReadOnly Property ID As Integer
    ReadOnly Property Name As String
    ReadOnly Property Billable As Boolean
    ReadOnly Property Icon As clsImages.eImage
    ReadOnly Property IconLate As clsImages.eImage
    ReadOnly Property IconMobile As clsImages.eImage
    Sub Clear()
    Sub Dispose()

    ''' <summary>
    ''' Values step by 100, from eInactive at 100 up to eComplete at 500.
    ''' </summary>
    Enum eStatusClass
        eInactive = 100
        eTravel = 200
        eActive = 300
        eOffJob = 400
        eComplete = 500
    End Enum

End Interface
End Namespace
