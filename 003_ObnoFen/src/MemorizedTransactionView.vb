' Hosts a memorized-transaction form inside a window supplied by the caller, and exposes it to COM
' through an auto-dual class interface. The caller first hands over the connection, properties,
' user, logon date, accounting-package and license objects. ShowForm then creates the form and
' passes all of them in. SetParentWindow must follow ShowForm, because it reparents the form's
' handle and sizes the form to the host window.
Option Strict Off
Option Explicit On

Imports SolveTia

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class MemorizedTransactionView
	
	Private m_objConn As DatabaseConnection
	Private WithEvents m_frmMemorizedTransaction As frmMemorizedTransactionViewInh
	Private m_hWnd As IntPtr
	Private m_Properties As ESCProperties
	Private m_szUser As String
	Private m_LogonDate As Date
    Private m_objQB As QBInterface
    Private m_objPT As PeachtreeInt
	Private m_Lic As Interfaces.ILansaZo
	
	Public Sub New()
		MyBase.New()
		m_objConn = Nothing
		m_szUser = ""
		m_LogonDate = Now().Date
		m_objQB = Nothing
		m_objPT = Nothing
		m_Lic = Nothing
	End Sub
	
    Public Sub SetLicenseObject(ByRef Lic As Interfaces.ILansaZo)
        m_Lic = Lic
    End Sub

    Public Sub SetQuickBooksObject(ByRef QB As QBInterface)
        m_objQB = QB
    End Sub

    Public Sub SetPeachtreeObject(ByRef PT As PeachtreeInt)
        m_objPT = PT
    End Sub

	Public Sub SetConnectionObject(ByRef Conn As DatabaseConnection)
		m_objConn = Conn
	End Sub
	
    ''' <summary>
    ''' Setters called after this point only update fields, so the open form keeps the values it was
    ''' given here.
    ''' </summary>
    Public Sub ShowForm()
        m_frmMemorizedTransaction = New frmMemorizedTransactionViewInh
        With m_frmMemorizedTransaction
            .SetConnection(m_objConn)
            .SetProperties(m_Properties)
            .CurrentUser = m_szUser
            .LogonDate = m_LogonDate
            .SetQuickBooksObject(m_objQB)
            .SetPeachtreeObject(m_objPT)
            .SetLicenseObject(m_Lic)
            .Show()
        End With
    End Sub
	
    Public Sub Dispose()
        ' Requires ShowForm to have run first, because the form field is otherwise Nothing.
        m_frmMemorizedTransaction.Dispose()
        m_frmMemorizedTransaction = Nothing
    End Sub
	
	Public Sub SetParentWindow(ByVal hWnd As IntPtr)
		
		' Stored so that later ReSize calls measure the same host window.
		m_hWnd = hWnd
		modAPI.SetParent(m_frmMemorizedTransaction.Handle, hWnd)
		ReSize()
	End Sub
	
	Public Sub SetFocus()
		' Any failure, including having no form yet, is swallowed, so focusing is best-effort.
		Try 
			m_frmMemorizedTransaction.fgTransactions.Focus()
		Catch ex As Exception
			
		End Try
	End Sub
	
    Public Sub ReSize()
        If m_frmMemorizedTransaction Is Nothing Then Return
        Dim R As modAPI.RECT
        ' The client rectangle starts at 0,0, so Right and Bottom give the inner width and height;
        ' a 640x480 client area sizes the form to 640x480.
        modAPI.GetClientRect(m_hWnd, R)

        m_frmMemorizedTransaction.SetSize(R.Right, R.Bottom)
    End Sub
	
	Public Sub SetProperties(ByRef Prop As ESCProperties)
		m_Properties = Prop
	End Sub
	
	Public Property CurrentUser() As String
		Get
			Return m_szUser
		End Get
		Set(ByVal Value As String)
			m_szUser = Value
		End Set
	End Property
	
	Public Property LogonDate() As Date
		Get
			Return m_LogonDate
		End Get
		Set(ByVal Value As Date)
			m_LogonDate = Value
		End Set
	End Property
	
End Class
