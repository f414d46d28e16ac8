''' <summary>
''' Typed list of DesignForm objects built on CollectionBase, with extra lookups that find a form by
''' its FormName.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class DesignFormCollection
   Inherits CollectionBase

   Public Overridable Function Add(ByVal value As DesignForm) As Integer
      Return MyBase.List.Add(value)
   End Function

   Default Public Overridable Property Item(ByVal Index As Integer) As DesignForm
      Get
         ' Index is zero-based; an index out of range makes the underlying list throw.
         Return MyBase.List.Item(Index)
      End Get
      Set(ByVal Value As DesignForm)
         MyBase.List.Item(Index) = Value
      End Set
   End Property

   ''' <summary>
   ''' Scans the list in order and returns True at the first form whose FormName equals the
   ''' argument.
   ''' </summary>
   Public ReadOnly Property Contains(ByVal FormName As String) As Boolean
      Get
         Dim Item As DesignForm

         For Each Item In MyBase.List
            If Item.FormName = FormName Then Return True
         Next
         Return False
      End Get
   End Property

   ''' <summary>
   ''' Returns the first match, so a later entry with a duplicate name is never returned. Returns
   ''' Nothing when no form matches, so callers must test the result.
   ''' </summary>
   Public ReadOnly Property ItemByName(ByVal FormName As String) As DesignForm
      Get
         Dim Entry As DesignForm

         For Each Entry In MyBase.List
            If Entry.FormName = FormName Then Return Entry
         Next
         Return Nothing
      End Get
   End Property
End Class
