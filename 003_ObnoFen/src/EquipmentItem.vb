''' <summary>
''' Holds one equipment record as string fields plus two dates, for binary and XML serialization,
''' with a label-based lookup for display and a sort order by Counter. Dates use the zero date
''' (midnight of 1/1/0001) to mean "not set", and FieldByName turns that value into an empty string.
''' Notes is kept out of XML and travels through WebNotes instead, which normalizes line breaks on
''' both read and write. OperationState is reset to None by the constructor and is not changed
''' anywhere else in this class. EquipTyp below is a separate type that only passes its name to
''' clsSingleFieldBase.
''' </summary>
<Serializable()> _
Public Class EquipmentItem
    Implements IComparable

#Region " Variables "
    ''' <summary>
    ''' Used as the sort key in CompareTo; FieldByName has no label for it.
    ''' </summary>
    Private _counter As String = ""
    Private _mfg As String = ""
    Private _model As String = ""
    Private _serial As String = ""
    ''' <summary>
    ''' The literal holds only a time, so the value is midnight on 1/1/0001. FieldByName treats
    ''' exactly this value as having no install date, and the same holds for _warranty.
    ''' </summary>
    Private _install As Date = #12:00:00 AM#
    Private _warranty As Date = #12:00:00 AM#
    Private _serAgrNo As String = ""
    Private _equipLoc As String = ""
    Private _notes As String = ""
    Private _sortCode As String = ""
    Private _source As String = ""
    Private _invoice As String = ""
    Private _code As String = ""
    Private _eqType As String = ""
    Private _custom1 As String = ""
    Private _custom2 As String = ""
    Private _custom3 As String = ""
    Private _custom4 As String = ""
    Private _custom5 As String = ""
    Private _custom6 As String = ""
    Private _custom7 As String = ""
    Private _custom8 As String = ""
    Private _selected As Boolean = False
    Private _iD As String = ""
    Private _master As Boolean = False
#End Region

#Region " Public methods "
    Sub New()
        ' A freshly built item reads as neither added nor modified until a caller sets this.
        Me.OperationState = OperationStateEnum.None
    End Sub
    Public Enum OperationStateEnum
        None
        Added
        Modified
    End Enum
    ''' <summary>
    ''' DefaultValue tells the XML serializer to leave the value out when it equals None. The same
    ''' pattern on the string properties below drops empty strings from the output.
    ''' </summary>
    <System.ComponentModel.DefaultValue(OperationStateEnum.None)> _
    Public Property OperationState() As OperationStateEnum

#Region " DEFAULT "
    'Developed 8/27/08
    Default Public ReadOnly Property FieldByName(ByVal szName As String) As String
        Get
            ' Labels must match exactly, including case and spaces. For example, "Type" returns
            ' EqType but "type" returns "". Any other name falls through to the empty string at
            ' the end, and so do properties with no label such as Notes or Master.
            Select Case szName
                Case "ID" : Return ID
                Case "Mfg" : Return Mfg
                Case "Model" : Return Model
                Case "Type" : Return EqType
                Case "Serial" : Return Serial
                Case "Mfg Code" : Return Code
                Case "Installed"
                    ' An unset date shows blank rather than 1/1/0001. A set date uses the current
                    ' culture's short date format.
                    If Install = #12:00:00 AM# Then
                        Return ""
                    Else
                        Return Install.ToShortDateString
                    End If
                Case "Warranty"
                    If Warranty = #12:00:00 AM# Then
                        Return ""
                    Else
                        Return Warranty.ToShortDateString
                    End If
                Case "Agreement" : Return SerAgrNo
                Case "Equip Loc" : Return EquipLoc
                Case "Sort" : Return SortCode
                Case "Custom 1" : Return Custom1
                Case "Custom 2" : Return Custom2
                Case "Custom 3" : Return Custom3
                Case "Custom 4" : Return Custom4
                Case "Custom 5" : Return Custom5
                Case "Custom 6" : Return Custom6
                Case "Custom 7" : Return Custom7
                Case "Custom 8" : Return Custom8
            End Select
            Return ""
        End Get
    End Property
#End Region

#End Region

#Region " Public properties "
    <System.ComponentModel.DefaultValue("")> _
    Property Counter() As String
        Get
            Return _counter
        End Get
        Set(ByVal Value As String)
            _counter = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Mfg() As String
        Get
            Return _mfg
        End Get
        Set(ByVal Value As String)
            _mfg = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Model() As String
        Get
            Return _model
        End Get
        Set(ByVal Value As String)
            _model = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Serial() As String
        Get
            Return _serial
        End Get
        Set(ByVal Value As String)
            _serial = Value
        End Set
    End Property

    Property Install() As Date
        Get
            Return _install
        End Get
        Set(ByVal Value As Date)
            _install = Value
        End Set
    End Property

    Property Warranty() As Date
        Get
            Return _warranty
        End Get
        Set(ByVal Value As Date)
            _warranty = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property SerAgrNo() As String
        Get
            Return _serAgrNo
        End Get
        Set(ByVal Value As String)
            _serAgrNo = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property EquipLoc() As String
        Get
            Return _equipLoc
        End Get
        Set(ByVal Value As String)
            _equipLoc = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Property Notes() As String
        Get
            Return _notes
        End Get
        Set(ByVal Value As String)
            _notes = Value
        End Set
    End Property
    ''' <summary>
    ''' Notes itself is XmlIgnore, so XML reads and writes the notes text through this property
    ''' under the element name "Notes".
    ''' </summary>
    <System.Xml.Serialization.XmlElement("Notes")> _
    <System.ComponentModel.DefaultValue("")> _
    Property WebNotes() As String
        Get
            ' The getter rewrites the stored field too, so reading this once also changes what
            ' Notes returns. Only text with a single kind of line break is converted. For example,
            ' "a\nb" has no CR and becomes "a\r\nb", and "a\rb" has no LF and also becomes
            ' "a\r\nb". Text already holding both, such as "a\r\nb\nc", is left as is.
            If _notes.Contains(ControlChars.Cr) = False Then
                _notes = _notes.Replace(ControlChars.Lf, ControlChars.CrLf)
            ElseIf _notes.Contains(ControlChars.Lf) = False Then
                _notes = _notes.Replace(ControlChars.Cr, ControlChars.CrLf)
            End If
            Return _notes
        End Get
        Set(ByVal Value As String)
            ' Applies the same normalization on the way in, so text read from XML with bare line
            ' feeds is stored with CR LF pairs.
            _notes = Value
            If _notes.Contains(ControlChars.Cr) = False Then
                _notes = _notes.Replace(ControlChars.Lf, ControlChars.CrLf)
            ElseIf _notes.Contains(ControlChars.Lf) = False Then
                _notes = _notes.Replace(ControlChars.Cr, ControlChars.CrLf)
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property SortCode() As String
        Get
            Return _sortCode
        End Get
        Set(ByVal Value As String)
            _sortCode = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Source() As String
        Get
            Return _source
        End Get
        Set(ByVal Value As String)
            _source = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Invoice() As String
        Get
            Return _invoice
        End Get
        Set(ByVal Value As String)
            _invoice = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Code() As String
        Get
            Return _code
        End Get
        Set(ByVal Value As String)
            _code = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property EqType() As String
        Get
            Return _eqType
        End Get
        Set(ByVal Value As String)
            _eqType = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Custom1() As String
        Get
            Return _custom1
        End Get
        Set(ByVal Value As String)
            _custom1 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Custom2() As String
        Get
            Return _custom2
        End Get
        Set(ByVal Value As String)
            _custom2 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Custom3() As String
        Get
            Return _custom3
        End Get
        Set(ByVal Value As String)
            _custom3 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Custom4() As String
        Get
            Return _custom4
        End Get
        Set(ByVal Value As String)
            _custom4 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Custom5() As String
        Get
            Return _custom5
        End Get
        Set(ByVal Value As String)
            _custom5 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Custom6() As String
        Get
            Return _custom6
        End Get
        Set(ByVal Value As String)
            _custom6 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Custom7() As String
        Get
            Return _custom7
        End Get
        Set(ByVal Value As String)
            _custom7 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property Custom8() As String
        Get
            Return _custom8
        End Get
        Set(ByVal Value As String)
            _custom8 = Value
        End Set
    End Property

    ''' <summary>
    ''' Written as an XML attribute on the item element rather than a child element, and omitted
    ''' when False.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    <System.Xml.Serialization.XmlAttribute()> _
    Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal Value As Boolean)
            _selected = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    Property ID() As String
        Get
            Return _iD
        End Get
        Set(ByVal Value As String)
            _iD = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False)> _
    Property Master() As Boolean
        Get
            Return _master
        End Get
        Set(ByVal Value As Boolean)
            _master = Value
        End Set
    End Property

#End Region

#Region " Inteface implementation for sorting "
    ''' <summary>
    ''' The arguments are swapped relative to the usual order, so sorting puts larger Counter
    ''' strings first. For Counter "2" against "1", Compare("1","2") is negative and "2" sorts
    ''' ahead. Because the comparison is textual, "9" sorts ahead of "10". obj must be an
    ''' EquipmentItem, or the cast fails.
    ''' </summary>
    Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
        Return String.Compare(CType(obj, EquipmentItem).Counter, Counter)
    End Function
#End Region

End Class
''' <summary>
''' Passes the fixed name "EquipTyp" to the base constructor. XmlInclude lets the XML serializer
''' handle clsSingleFieldBase.SingleItem objects when it serializes this type.
''' </summary>
<Serializable()> _
<XmlObjectTransfer.Request("EquipTypRequest")> _
<XmlObjectTransfer.Response("EquipTypResponse")> _
<System.Xml.Serialization.XmlInclude(GetType(clsSingleFieldBase.SingleItem))> _
Public Class EquipTyp
    Inherits clsSingleFieldBase

    Public Sub New()
        MyBase.New("EquipTyp")
    End Sub
End Class
