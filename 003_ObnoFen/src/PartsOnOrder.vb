''' <summary>
''' Holds two accounting integration objects and hands them, with the per-call connection,
''' properties, user, dispatch and invoice, to a new frmPartsOnOrder that is shown modally and then
''' disposed. Set the objects before calling ShowDialog; if they are not set, the form gets Nothing
''' for them.
''' </summary>
Public Class PartsOnOrder
    Implements IPartsOnOrder

    ''' <summary>
    ''' Stored as Object, so later uses of these objects bind at run time rather than to the
    ''' declared parameter types.
    ''' </summary>
    Private m_PTObj As Object
    Private m_QBObj As Object
    Public Sub New()
        m_PTObj = Nothing
        m_QBObj = Nothing
    End Sub

    Public Sub SetPeachtreeObject(ByRef PTObject As PeachtreeInt) Implements IPartsOnOrder.SetPeachtreeObject
        m_PTObj = PTObject
    End Sub

    Public Sub SetQuickBooksObject(ByRef QBObject As QBInterface) Implements IPartsOnOrder.SetQuickBooksObject
        m_QBObj = QBObject
    End Sub

    Public Sub Dispose() Implements IPartsOnOrder.Dispose

    End Sub

    Public Sub ShowDialog(ByRef objConn As SolveTia.DatabaseConnection, ByVal objProp As ESCProperties, ByVal CurrentUser As String, ByVal szDispatch As String, ByVal szInvoice As String) Implements IPartsOnOrder.ShowDialog
        Dim frmTmp As New frmPartsOnOrder

        With frmTmp
            .SetConnection(objConn)
            .SetQuickBooksObject(m_QBObj)
            .SetPeachtreeObject(m_PTObj)
            .SetProperties(objProp)
            ' Dispatch and Invoice are set before the form is shown because its Load handler
            ' builds the list from them.
            .Dispatch = szDispatch
            .Invoice = szInvoice
            .CurrentUser = CurrentUser

            .ShowDialog()

            .Dispose()
        End With

        frmTmp = Nothing
    End Sub


End Class
