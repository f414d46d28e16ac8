' Shows the standard Windows Forms print dialog with a remembered printer name and copy count
' already filled in, and keeps what the user picks. The two fields are shared by the dialog method
' and the properties. Setting PrinterName or Copies before calling ShowPrinterDialog preselects
' those values, and the user's choices can be read back afterwards.
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public Class CustomDialog
    Implements ICustomDialog

    ''==============================================================================
    ''Class name:    CustomDialog
    ''
    ''Description:   Displays a dialog that lets the user choose a printer, number of
    ''               copies etc. 
    ''
    ''Date:          01/6/2014
    ''
    ''Revisions:
    ''==============================================================================

    Private m_PrinterName As String = ""
    Private m_Copies As Integer = 1

    Public Function ShowPrinterDialog() As Boolean Implements ICustomDialog.ShowPrinterDialog
        Dim bReturn As Boolean = True
        Dim objPrintSettings As New PrinterSettings

        Try

            Dim objPrintDialog As New System.Windows.Forms.PrintDialog
            ' The printer name goes through the property. An empty name leaves the printer that a
            ' new PrinterSettings picks by default.
            If Len(PrinterName) > 0 Then objPrintSettings.PrinterName = m_PrinterName
            ' A count of zero or less is not passed on, so the dialog shows the settings' own
            ' default count.
            If m_Copies > 0 Then objPrintSettings.Copies = m_Copies

            With objPrintDialog
                .PrinterSettings = objPrintSettings
                ' Only OK updates the stored values. Cancel returns False and keeps the previous
                ' printer and copy count.
                If .ShowDialog() = DialogResult.OK Then
                    m_PrinterName = objPrintSettings.PrinterName
                    m_Copies = objPrintSettings.Copies
                Else
                    bReturn = False
                End If
                .Dispose()
            End With
            objPrintDialog = Nothing
            Return bReturn
        Catch ex As Exception
            ' Any failure while building or showing the dialog reports False, the same result as a
            ' cancel.
            Return False
        End Try
    End Function

    Public Property PrinterName As String Implements ICustomDialog.PrinterName
        Get
            Return m_PrinterName
        End Get
        Set(value As String)
            m_PrinterName = value
        End Set
    End Property

    Public Property Copies As Integer Implements ICustomDialog.Copies
        Get
            Return m_Copies
        End Get
        Set(value As Integer)
            m_Copies = value
        End Set
    End Property

End Class
