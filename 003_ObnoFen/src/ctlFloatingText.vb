''' <summary>
''' A TextBox for decimal numbers. Reading Value parses Text and rounds it to Digits places. Writing
''' Value, or validating on leaving the field, rewrites Text using FormatString when that is
''' non-empty, and otherwise a pattern built from Digits.
''' </summary>
Public Class ctlFloatingText
    Inherits TextBox
    Dim m_sDigits As Short
    Dim m_szFormatString As String = ""

    
    Public Property Digits() As Short
        Get
            Return m_sDigits
        End Get
        Set(ByVal Value As Short)
            m_sDigits = Value
        End Set
    End Property

    
    Public Property FormatString() As String
        Get
            Return m_szFormatString
        End Get
        Set(ByVal Value As String)
            m_szFormatString = value
        End Set
    End Property
    Public Property Value() As Double
        Get
            ' Val reads the leading number in Text, so with Digits = 2 the text "3.14159" yields
            ' 3.14.
            Return Math.Round(Val(Me.Text), m_sDigits)
        End Get
        Set(ByVal Value As Double)
            If m_szFormatString.Length Then
                Me.Text = Format$(Value, m_szFormatString)
            Else
                ' Mid$ takes Digits zeros from a ten-zero string, so Digits = 3 gives the pattern
                ' "######0.000" and 2.5 shows as "2.500".
                Me.Text = Format$(Value, "######0." + Mid$("0000000000", 1, m_sDigits))
            End If
        End Set
    End Property
    Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
        If m_szFormatString.Length Then
            Me.Text = Format$(Val(Me.Text), m_szFormatString)
        Else
            Me.Text = Format$(Val(Me.Text), "######0." + Mid$("0000000000", 1, m_sDigits))
        End If
        MyBase.OnValidating(e)
    End Sub
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        'To allow a dblClick event to select current contents of field.
        MyBase.OnMouseDown(e)
        Me.SelectionStart = 0
        Me.SelectionLength = Me.TextLength
    End Sub
End Class
