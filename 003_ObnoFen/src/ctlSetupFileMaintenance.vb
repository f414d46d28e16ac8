''' <summary>
''' Shows and saves, per module, how many months of data to keep, reading and writing the PurgeMon
''' table through six numeric inputs. SetProperties must run first: it stores the properties object
''' whose connection every query uses, then fills each input through GetNumberMonths. Save writes
''' each input back through PutNumberMonths, but only when UpdateSystemProperties is True. The
''' history input is held at a minimum of 24 when it is validated.
''' </summary>
Public Class ctlSetupFileMaintenance
    Private m_Prop As RENBEDORProperties
    Public Property UpdateSystemProperties As Boolean = False

    Public Sub SetProperties(ByRef Prop As RENBEDORProperties)
        m_Prop = Prop
        tbSales.Value = GetNumberMonths("SALES")
        tbRec.Value = GetNumberMonths("RECEIVE")
        tbDisp.Value = GetNumberMonths("DISPATCH")
        tbHist.Value = GetNumberMonths("HISTORY")
        tbPagerHist.Value = GetNumberMonths("PAGER")
        tbDocs.Value = GetNumberMonths("DOCUMENTS")

    End Sub
    Function GetNumberMonths(ByVal ModuleName As String)
        '--retrieve number of monthe to keep

        Dim RS As New SolveTia.Recordset
        With RS
            ' Single quotes in the module name are doubled before it goes into the SQL literal, so
            ' O'X is sent as 'O''X'.
            .Open("SELECT * FROM [PurgeMon] WHERE [Module] = '" & Replace(ModuleName, "'", "''") & "'", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            If Not .EOF Then
                GetNumberMonths = .Fields.Item("Months").Value
            Else
                ' A module with no row in PurgeMon reads as 999 months.
                GetNumberMonths = 999
            End If
            .Close()
        End With
    End Function
    Sub PutNumberMonths(ByVal ModuleName As String, ByVal num As Integer)
        '--put number of months to keep on the file
        Dim RS As New SolveTia.Recordset
        With RS
            .Open("SELECT * FROM [PurgeMon] WHERE [Module] = '" & Replace(ModuleName, "'", "''") & "'", m_Prop.ConnectionObject, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
            ' Adds a row when no row matches and edits the existing one otherwise. Module is set
            ' in both cases, so a new row can be found by later reads.
            If .EOF Then
                .AddNew()
            Else
                .Edit()
            End If
            .Fields.Item("Module").Value = ModuleName
            .Fields.Item("Months").Value = num
            .Update()
            .Close()
        End With

    End Sub

    Sub Save()

        ' When the flag is False nothing is written, so changes made in the inputs are dropped.
        If UpdateSystemProperties Then
            PutNumberMonths("SALES", CInt(tbSales.Value))
            PutNumberMonths("RECEIVE", CInt(tbRec.Value))
            PutNumberMonths("DISPATCH", CInt(tbDisp.Value))
            PutNumberMonths("HISTORY", CInt(tbHist.Value))
            PutNumberMonths("PAGER", CInt(tbPagerHist.Value))
            PutNumberMonths("DOCUMENTS", CInt(tbDocs.Value))
        End If

    End Sub

    Private Sub tbHist_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbHist.Validating
        'check to see if less than 24 months
        If tbHist.Value < 24 Then
            ShowMessageBox("Service History Must Not Be Deleted Before 24 Months!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Warning")
            ' A value below 24, such as 12, is raised to 24 after the message. The event is not
            ' cancelled, so focus can still leave the input.
            tbHist.Value = 24
        End If
    End Sub

End Class
