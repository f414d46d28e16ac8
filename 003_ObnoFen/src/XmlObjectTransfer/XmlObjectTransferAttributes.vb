Namespace XmlObjectTransfer
    ''' <summary>
    ''' Names the XML request element a class answers.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class RequestAttribute
        Inherits Attribute
        Public ReadOnly RequestName As String
        Public Sub New(ByVal RequestName As String)
            Me.RequestName = RequestName
        End Sub
    End Class

    ''' <summary>
    ''' Names the XML response element a class writes.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class ResponseAttribute
        Inherits Attribute
        Public ReadOnly ResponseName As String
        Public Sub New(ByVal ResponseName As String)
            Me.ResponseName = ResponseName
        End Sub
    End Class

    ''' <summary>Marks the method that loads the object for a select request.</summary>
    <AttributeUsage(AttributeTargets.Method)>
    Public Class SelectMethodAttribute
        Inherits Attribute
    End Class

    ''' <summary>Marks the method that saves the object for an update request.</summary>
    <AttributeUsage(AttributeTargets.Method)>
    Public Class UpdateMethodAttribute
        Inherits Attribute
    End Class

    ''' <summary>Marks the method that deletes the object for a delete request.</summary>
    <AttributeUsage(AttributeTargets.Method)>
    Public Class DeleteMethodAttribute
        Inherits Attribute
    End Class

    ''' <summary>Marks the method that receives the properties object before any other call.</summary>
    <AttributeUsage(AttributeTargets.Method)>
    Public Class SetPropertiesMethodAttribute
        Inherits Attribute
    End Class

    ''' <summary>Marks the property that holds the text of the last error.</summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class ErrorPropertyAttribute
        Inherits Attribute
    End Class

    ''' <summary>
    ''' The order of invoking and (de)serializing for a method.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Method Or AttributeTargets.Class)>
    Public Class SequenceTypeAttribute
        Inherits Attribute
        Public ReadOnly Sequence As SequenceTypes
        Public Sub New(ByVal Sequence As SequenceTypes)
            Me.Sequence = Sequence
        End Sub
    End Class
End Namespace
