' Describes one flat-rate repair price, split into material, labor, tax, trip and material adder
' amounts, for a repair type. The type name is capped at 15 characters when it is set, and it is
' also the key for data binding and the basis for sorting. Total is not stored; it is recomputed
' from the five amounts each time it is read.
Imports System.ComponentModel

<Serializable()>
Public Class InventoryFlatRateBreakdown
    Implements IComparable
    Private m_RepairType As String = ""
    Private m_Material As Double = 0
    Private m_Labor As Double = 0
    Private m_Tax As Double = 0
    Private m_Trip As Double = 0
    Private m_MaterialAdder As Double = 0
    ''' <summary>
    ''' Marked as the primary key field for data-bound designers. A longer name keeps only its first
    ''' 15 characters, so "ReplaceCompressor1" becomes "ReplaceCompresso".
    ''' </summary>
    <DataObjectFieldAttribute(True)> Public Property RepairType As String
        Get
            RepairType = m_RepairType
        End Get
        Set(Value As String)
            If Value.Length > 15 Then
                m_RepairType = Value.Substring(0, 15)
            Else
                m_RepairType = Value
            End If
        End Set
    End Property
    Public Property Material As Double
        Get
            Material = m_Material
        End Get
        Set(ByVal value As Double)
            m_Material = value
        End Set
    End Property
    Public Property Labor As Double
        Get
            Labor = m_Labor
        End Get
        Set(ByVal value As Double)
            m_Labor = value
        End Set
    End Property
    Public Property Tax As Double
        Get
            Tax = m_Tax
        End Get
        Set(ByVal value As Double)
            m_Tax = value
        End Set
    End Property
    Public Property Trip As Double
        Get
            Trip = m_Trip
        End Get
        Set(ByVal value As Double)
            m_Trip = value
        End Set
    End Property
    Public Property MaterialAdder As Double
        Get
            MaterialAdder = m_MaterialAdder
        End Get
        Set(ByVal value As Double)
            m_MaterialAdder = value
        End Set
    End Property
    ''' <summary>
    ''' Sum of all five amounts, for example 10 + 20 + 1.5 + 5 + 2 gives 38.5.
    ''' </summary>
    ReadOnly Property Total As Double
        Get
            Total = m_Material + m_Labor + m_Tax + m_Trip + m_MaterialAdder
        End Get
    End Property

    ''' <summary>
    ''' Orders items by RepairType using String.Compare, so sorting a list of breakdowns puts them
    ''' in repair type order; obj must be an InventoryFlatRateBreakdown or the cast throws.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        CompareTo = String.Compare(RepairType, CType(obj, InventoryFlatRateBreakdown).RepairType)
    End Function

End Class
