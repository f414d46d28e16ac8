Option Strict Off
Option Explicit On

Imports System.ComponentModel
Public Interface ILocation

	Property Contacts() As LocationContacts
	''' <summary>
	''' Trailing comments give each property's starting value, which a new instance should match.
	''' </summary>
	Property Committed As Boolean 'initialize to false
	Property Changed As Boolean 'initialize to false
	Property LocNo As String 'initialize to blank
	Property LocName As String 'initialize to blank
	Property Add1 As String 'vbnullstring
	Property Add2 As String 'vbnullstring
	Property City As String 'vbnullstring
	Property State As String 'vbnullstring
	Property Zip As String 'vbnullstring
	Property Notes As String 'vbnullstring
	''' <summary>
	''' TaxCode and LaborID start from the global location defaults, not blank.
	''' </summary>
	Property TaxCode As String 'Global locations.taxcode

	Property LaborID As String 'Global locations.laborid

	Property Zone As String  'vbnullstring
	Property Branch As String 'vbnullstring
	Property TripCharge As Double '0
	Property DisableEmails As Boolean
	Property ReceivesNotifications As Boolean

	Property SalesRef As String 'vbnullstring
	Property Password As String 'vbnullstring
	Property Security As String 'vbnullstring

	Property Custom1 As String 'vbnullstring
	Property Custom2 As String 'vbnullstring
	Property Custom3 As String 'vbnullstring
	Property Custom4 As String 'vbnullstring
	Property Custom5 As String 'vbnullstring
	Property Custom6 As String 'vbnullstring
	Property Custom7 As String 'vbnullstring
	Property Custom8 As String 'vbnullstring
	Property Custom9 As String 'vbnullstring
	Property Custom10 As String 'vbnullstring
	Property Custom11 As String 'vbnullstring
	Property Custom12 As String 'vbnullstring
	Property Custom13 As String 'vbnullstring
	Property Custom14 As String 'vbnullstring
	Property Custom15 As String 'vbnullstring
	Property Custom16 As String 'vbnullstring

	Property Inactive As Boolean 'false
	Property OriginalInactive As Boolean 'false

	''' <summary>
	''' Latitude and Longitude are Integers, not Doubles, so fractional degrees cannot be stored as
	''' they are.
	''' </summary>
	Property Latitude As Integer 'GPS Latitude value
	Property Longitude As Integer 'GPS Longitude value

	''' <summary>
	''' SortCodes is an untyped Collection whose items are ICustomerSortCode objects added through
	''' SortCodeAdd; SortCodeCount gives its size.
	''' </summary>
	ReadOnly Property SortCodes As Collection 'of ICustomerSortCode
	ReadOnly Property SortCodeCount As Integer
	Sub SortCodeAdd(ByRef SortCodeObj As ICustomerSortCode)
	Sub SortCodesClear()

	Sub Dispose()

End Interface
