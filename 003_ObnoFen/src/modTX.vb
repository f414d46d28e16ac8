Module modTX
    ''' <summary>
    ''' Retries the read up to six times and swallows each failure; when every attempt fails or the
    ''' name is empty, "Arial" is returned.
    ''' </summary>
    Function TXFontName(ByRef TX As Object) As String
        Dim sz As String = ""
        Dim Cnt As Integer

        TXFontName = ""
        For Cnt = 0 To 5
            Try
                sz = TX.Selection.FontName
                Exit For
            Catch ex As Exception
            End Try
        Next
        If sz.Length = 0 Then sz = "Arial"
        TXFontName = sz
    End Function

    Function TXPageTop(ByRef TX As TXTextControl.TextControl) As Integer
        Dim PPageTop As Integer
        Dim pageSizeHeight As Integer
        With TX
            ' Page 1 gives 0; each earlier page adds its height plus 39.36. Example: height 15840
            ' on page 3 gives (15840 + 39.36) * 2 = 31758.72, stored as 31759.
            pageSizeHeight = CInt(((.PageSize.Height) + 39.36) * (.InputPosition.Page - 1))
            PPageTop = pageSizeHeight
        End With
        TXPageTop = PPageTop
    End Function
    ''' <summary>
    ''' The result is capped both by Size and by the inner cell width, so the image never scales
    ''' past either limit.
    ''' </summary>
    Sub TXScaleImage(ByRef txWrite As TXTextControl.TextControl, ByRef Im As TXTextControl.Image, ByVal Size As Single, ByRef Cell As TXTextControl.TableCell)
        Dim Scale As Integer
        Dim LineScale As Integer
        Dim CellWidth As Integer
        Dim NewScale As Integer

        Scale = 100      'Set the default scale to 100% - leave unchanged

        If Size <> 0 Then
            'Calculate the scale to reduce the Image down to the spec
            Scale = (((Size * 1440) / (Im.Size.Width)) * 100)
        End If

        'Calculate the size of the Cell and the scale to fit the Image into the Cell minus 2 pixels (left and
        'right margins)
        With Cell
            CellWidth = (.Width) - (.CellFormat.RightBorderWidth) - (.CellFormat.LeftBorderWidth)
        End With
        ' The 1 is taken off after the division, so an image exactly as wide as the cell lands at
        ' 99, not 100.
        LineScale = ((CellWidth / (Im.Size.Width)) * 100) - 1

        'Change the scale to the Cell scale if required
        If LineScale < Scale Then Scale = LineScale

        'Now scale the Image
        With Im
            ' The same value on both axes keeps the aspect ratio.
            .HorizontalScaling = Scale
            .VerticalScaling = Scale
        End With


    End Sub
    ''' <summary>
    ''' Finds the cell through the editor's current table and cell; when either is Nothing, only
    ''' Size limits the scale.
    ''' </summary>
    Sub TXScaleImage(ByRef txWrite As TXTextControl.TextControl, ByRef Im As TXTextControl.Image, ByVal Size As Single)
        Dim Scale As Integer
        Dim LineScale As Integer
        Dim CellWidth As Integer
        Dim NewScale As Integer
        Dim TabItem As TXTextControl.Table
        Dim CellItem As TXTextControl.TableCell


        '///////////////////////////////////////////////////////
        'The following sub procedure was obsoleted but will serve
        'its purpose until "better" code is actualized.
        'Goal: To change image scale pertaining to new text control version
        Scale = 100      'Set the default scale to 100% - leave unchanged

        If Size <> 0 Then
            'Calculate the scale to reduce the Image down to the spec
            Scale = (((Size * 1440) / (Im.Size.Width)) * 100)
        End If

        'Calculate the size of the Cell and the scale to fit the Image into the Cell minus 2 pixels (left and
        'right margins)
        With txWrite
            TabItem = .Tables.GetItem()
            If TabItem Is Nothing Then

            Else
                CellItem = TabItem.Cells.GetItem()
                If CellItem Is Nothing Then

                Else

                    With CellItem
                        CellWidth = (.Width) - (.CellFormat.RightBorderWidth) - (.CellFormat.LeftBorderWidth)
                    End With
                    LineScale = ((CellWidth / (Im.Size.Width)) * 100) - 1

                    'Change the scale to the Cell scale if required
                    If LineScale < Scale Then Scale = LineScale

                End If
            End If
        End With
        'Now scale the Image
        With Im
            .HorizontalScaling = Scale
            .VerticalScaling = Scale
        End With


    End Sub

End Module
