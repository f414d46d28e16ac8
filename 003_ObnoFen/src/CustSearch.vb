' Holds customer, location and equipment identifiers plus search settings, and hands them to a
' frmCustSearch dialog in Show. Callers set the properties and call SetSearch first, then call
' Show with a connection and properties object. After a non-cancel result, they read back the
' customer, location and equipment values the form ended with. Show passes the search type,
' default search and search text to the form but never reads them back.
Option Strict Off
Option Explicit On
Public Class CustSearch
  Implements ICustSearch


	Private m_szCustomer As String = ""
	Private m_szLocation As String = ""
	Private m_szEquipID As String = ""
	Private m_iDefaultSearch As Integer = 0
  Private m_szDefSearch As String = ""
  ''' <summary>
  ''' The search type stays CustomerLocation until the SearchType property is set.
  ''' </summary>
  Private m_eSearchType As CustSearchTypeEnum = CustSearchTypeEnum.CustomerLocation

#Region "Properites"

#Region "Enumerations"

  Public Enum CustSearchTypeEnum
    CustomerLocation = 0
    CustomerOnly
  End Enum

#End Region


  Public Property SearchType() As CustSearchTypeEnum
    Get
      SearchType = m_eSearchType
    End Get
    Set(ByVal Value As CustSearchTypeEnum)
      m_eSearchType = Value
    End Set
  End Property


  Public Property CustomerNumber() As String Implements ICustSearch.CustomerNumber
    Get
      CustomerNumber = m_szCustomer
    End Get
    Set(ByVal Value As String)
      m_szCustomer = Value
    End Set
  End Property

  Public Property LocationNumber() As String Implements ICustSearch.LocationNumber
    Get
      LocationNumber = m_szLocation
    End Get
    Set(ByVal Value As String)
      m_szLocation = Value
    End Set
  End Property

  Public Property EquipmentID() As String Implements ICustSearch.EquipmentID
    Get
      EquipmentID = m_szEquipID
    End Get
    Set(ByVal Value As String)
      m_szEquipID = Value
    End Set
  End Property

  ''' <summary>
  ''' Returns False only when the dialog result is Cancel, and leaves the stored identifiers
  ''' unchanged in that case. Any other result copies the form's three identifiers into this object
  ''' and returns True.
  ''' </summary>
  Public Function Show(ByRef objConn As SolveTia.DatabaseConnection, ByRef objProperties As ESCProperties) As Boolean Implements ICustSearch.Show

    Dim objForm As New frmCustSearch
    With objForm
      .SetConnection(objConn)
      .SetProperties(objProperties)

      .SearchType = m_eSearchType
      .CustomerNumber = m_szCustomer
      .LocationNumber = m_szLocation
      .EquipmentID = m_szEquipID
      .DefaultSearch = m_iDefaultSearch
      .SetSearch(m_szDefSearch)
      ' Fill is called only after every value has been assigned to the form.
      .Fill()
      If .ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
        Show = False
      Else
        m_szCustomer = .CustomerNumber
        m_szLocation = .LocationNumber
        m_szEquipID = .EquipmentID

        Show = True
      End If
      ' The form is disposed on both paths, after its values have been read.
      .Dispose()
    End With
    objForm = Nothing

  End Function

  Public Property DefaultSearch() As Integer Implements ICustSearch.DefaultSearch
    Get
      DefaultSearch = m_iDefaultSearch
    End Get
    Set(ByVal Value As Integer)
      m_iDefaultSearch = Value
    End Set
  End Property

  Public Sub SetSearch(ByVal Srch As String) Implements ICustSearch.SetSearch
    ' Nothing is stored as an empty string, so m_szDefSearch never holds Nothing, as with its
    ' initial value.
    If IsNothing(Srch) Then
      m_szDefSearch = ""
    Else
      m_szDefSearch = Srch
    End If
  End Sub


#End Region

End Class
