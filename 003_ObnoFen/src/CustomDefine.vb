' Wraps a frmCustomDefine created in the constructor and passes every property, ShowForm and
' Dispose straight through to that one form instance. Callers set ConnectionObject, TableName and
' FieldCount before ShowForm, because the form reads them only when it loads. Warning can also be
' set beforehand to show a message on the form.
Imports SolveTia

Public Class CustomDefine
    Implements ICustomDefine
    Private m_frmCustomDefine As frmCustomDefine

    Public Sub New()
        m_frmCustomDefine = New frmCustomDefine
    End Sub

    Public Property ConnectionObject As DatabaseConnection Implements ICustomDefine.ConnectionObject
        Get
            Return m_frmCustomDefine.Connection
        End Get
        Set(value As DatabaseConnection)
            m_frmCustomDefine.Connection = value
        End Set
    End Property

    Public Sub Dispose() Implements ICustomDefine.Dispose
        ' Only the wrapped form is disposed, and no new form is created afterwards, so this
        ' wrapper cannot show the dialog again after Dispose.
        m_frmCustomDefine.Dispose()
    End Sub

    Public Property FieldCount As Integer Implements ICustomDefine.FieldCount
        Get
            Return m_frmCustomDefine.FieldCount
        End Get
        Set(value As Integer)
            m_frmCustomDefine.FieldCount = value
        End Set
    End Property

    Public Sub ShowForm() Implements ICustomDefine.ShowForm
        ' Modal call that returns once the user saves or cancels; its DialogResult is not passed
        ' back to the caller.
        m_frmCustomDefine.ShowDialog()
    End Sub

    Public Property TableName As String Implements ICustomDefine.TableName
        Get
            Return m_frmCustomDefine.TableName
        End Get
        Set(value As String)
            m_frmCustomDefine.TableName = value
        End Set
    End Property

    Public Property Warning As String Implements ICustomDefine.Warning
        Get
            Return m_frmCustomDefine.Warning
        End Get
        Set(value As String)
            m_frmCustomDefine.Warning = value
        End Set
    End Property
End Class
