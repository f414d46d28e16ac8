Option Explicit On

Imports System.Collections
Imports Infragistics.Win.UltraWinGrid
Imports SolveTia

Namespace VirtualDataList

#Region "Column Collections"

    ''' <summary>
    ''' Adds ability to bind a strongly typed collection of Column objects for display on a UltraGrid using the ComboBox.LoadFromCollection.
    ''' </summary>
    Public Class ColumnCollection : Inherits CollectionBase

        ''' <summary>
        ''' Adds a new column to the collection
        ''' </summary>
        ''' <param name="value">A Column object</param>
        ''' <returns>Integer</returns>
        Public Overridable Function Add(ByVal value As Column) As Integer
            Dim i As Integer
            i = MyBase.List.Add(value)
            ' The event fires after the column is in the list, so handlers already see it at the
            ' returned index.
            RaiseEvent ColumnAdded()
            Return i
        End Function

        ''' <summary>
        ''' Add a range of columns to the collection
        ''' </summary>
        ''' <param name="value">Array of Column objects</param>
        ''' <returns>Integer</returns>
        Public Overridable Function AddRange(ByVal value() As Column) As Integer
            Dim col As Column
            For Each col In value
                ' Each column goes through Add, so ColumnAdded fires once per column before the
                ' single ColumnsAdded below. Handlers that should run once per batch belong on
                ' ColumnsAdded.
                Add(col)
            Next
            ' Raised even for an empty array, so an empty range still sends one ColumnsAdded and
            ' no ColumnAdded.
            RaiseEvent ColumnsAdded()
        End Function

        ''' <summary>
        ''' Get/Sets a Column object in the collection
        ''' </summary>
        Default Public Overridable Property Item(ByVal index As Integer) As Column
            Get
                Return CType(MyBase.List.Item(index), Column)
            End Get
            Set(ByVal Value As Column)
                ' Replacing a column through the indexer raises neither ColumnAdded nor
                ' ColumnsAdded.
                MyBase.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' ColumnAdded is per column and ColumnsAdded marks the end of an AddRange batch. Neither
        ''' carries the column or its index.
        ''' </summary>
        Event ColumnAdded()
        Event ColumnsAdded()

    End Class

    ''' <summary>
    ''' A class representing a column.
    ''' </summary>
    Public Class Column
        ''' <summary>
        ''' A Column made with the empty constructor keeps these values: empty caption, name and
        ''' format, and width 0.
        ''' </summary>
        Dim m_Caption As String = ""
        Dim m_Name As String = ""
        Dim m_StringFormat As String = ""
        Dim m_Width As Integer = 0

        Sub New()

        End Sub

        Sub New(ByVal Caption As String, ByVal Name As String, ByVal Width As String, Optional ByVal StringFormat As String = "")
            m_Caption = Caption
            m_Name = Name
            m_StringFormat = StringFormat
            ' Width arrives as text and CInt converts it. Non-numeric text throws
            ' InvalidCastException, and fractions round to the nearest even number, so "12.5"
            ' gives 12 and "13.5" gives 14.
            m_Width = CInt(Width)
        End Sub

        ''' <summary>
        ''' Gets or sets the column text caption
        ''' </summary>
        Public Property Caption() As String
            Get
                Return m_Caption
            End Get
            Set(ByVal Value As String)
                m_Caption = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the data binding field for this column
        ''' </summary>
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                m_Name = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the string format for this column
        ''' </summary>
        Public Property StringFormat() As String
            Get
                Return m_StringFormat
            End Get
            Set(ByVal Value As String)
                m_StringFormat = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the column width
        ''' </summary>
        Public Property Width() As Integer
            Get
                Return m_Width
            End Get
            Set(ByVal Value As Integer)
                m_Width = Value
            End Set
        End Property

    End Class

#End Region

#Region "Style Collections"

    ''' <summary>
    ''' Adds ability to bind a strongly typed collection of Style objects.  Styles will set specific colors to rows based on field values.
    ''' </summary>
    Public Class StyleCollection : Inherits CollectionBase

        ''' <summary>
        ''' Adds a new Style to the collection
        ''' </summary>
        ''' <param name="value">A Style object</param>
        ''' <returns>Integer</returns>
        Public Overridable Function Add(ByVal value As Style) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' Add a range of styles to the collection
        ''' </summary>
        ''' <param name="value">Array of Style objects</param>
        ''' <returns>Integer</returns>
        Public Overridable Function AddRange(ByVal value() As Style) As Integer
            Dim col As Style
            For Each col In value
                ' This adds straight to the list, so styles added in a range go through no
                ' overridden Add.
                MyBase.List.Add(col)
            Next
        End Function

        ''' <summary>
        ''' Get/Sets a Style object in the collection
        ''' </summary>
        Default Public Overridable Property Item(ByVal index As Integer) As Style
            Get
                Return CType(MyBase.List.Item(index), Style)
            End Get
            Set(ByVal Value As Style)
                MyBase.List.Item(index) = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A class representing a style.
    ''' </summary>
    Public Class Style

        Dim m_ID As String = ""
        ''' <summary>
        ''' A Style made with the empty constructor uses black with an empty field and value.
        ''' </summary>
        Dim m_Color As System.Drawing.Color = Drawing.Color.Black
        Dim m_Field As String = ""
        Dim m_Value As String = ""

        Sub New()

        End Sub

        ''' <summary>
        ''' The argument order is ID, colour, field, value. A call that swaps field and value
        ''' strings still compiles.
        ''' </summary>
        Sub New(ByVal ID As String, ByVal Forecolor As System.Drawing.Color, ByVal Field As String, ByVal Value As String)
            m_Color = Forecolor
            m_Field = Field
            m_Value = Value
            m_ID = ID
        End Sub
        ''' <summary>
        ''' Gets or sets the style ID
        ''' </summary>
        Public Property ID() As String
            Get
                Return m_ID
            End Get
            Set(ByVal Value As String)
                m_ID = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the Forecolor
        ''' </summary>
        Public Property Color() As System.Drawing.Color
            Get
                Return m_Color
            End Get
            Set(ByVal Value As System.Drawing.Color)
                m_Color = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the style field name of the query that will be set to certain fore colors.
        ''' </summary>
        Public Property Field() As String
            Get
                Return m_Field
            End Get
            Set(ByVal Value As String)
                m_Field = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the style field values that are used to set the row forecolor.
        ''' </summary>
        Public Property Value() As String
            Get
                Return m_Value
            End Get
            Set(ByVal Value As String)
                m_Value = Value
            End Set
        End Property
    End Class

#End Region

End Namespace
