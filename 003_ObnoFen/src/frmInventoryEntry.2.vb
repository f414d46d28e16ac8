' Adds keyboard navigation and part-specific control state to the inventory entry form.
' ProcessKeyPreview intercepts Tab and Enter so that the editing grid m_fgEditing moves across its
' visible columns and wraps down a row through MoveCursorDown. EnableAssemblyTab reacts to part
' type changes by showing the assembly grid and toggling the pricing fields. SetSpiffEnabled
' reacts to the spiff method by toggling the spiff value box, and the flat-rate grid recomputes a
' row total after each edit. WireHandlers attaches the flat-rate, spiff method and part number
' handlers, while the rest use Handles clauses.
Partial Public Class frmInventoryEntry
   Inherits clsFormBase

   Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean

      ' Returning True marks the key as handled and skips the base preview; keys that don't match
      ' either case fall through to MyBase.
      If Not m_fgEditing Is Nothing Then
         With m_fgEditing

            ' If browsing and tabbing to this control
            ' reset the cursor to the top left
            If (m.Msg = 257 And m.WParam.ToInt32 = System.Windows.Forms.Keys.Tab And _
                m_bEditMode = True) Then
               ' Tab acts on key-up (257) and only in edit mode. From the last visible column it
               ' wraps: with visible columns 1 to 4, Tab at column 4 moves to the next row, column
               ' 1.
               If .Col = FlexGridLastVisibleColumn(m_fgEditing) Then
                  MoveCursorDown()
                  .Col = FlexGridFirstVisibleColumn(m_fgEditing)
               Else
                  .Col = .Col + 1
               End If
               Return True

            ElseIf m.Msg = 258 And m.WParam.ToInt32 = System.Windows.Forms.Keys.Enter _
                 And Me.ActiveControl Is m_fgEditing Then
               ' Enter arrives as a character message (258) and counts only when the grid has
               ' focus. It always moves to the next row at the first visible column.
               MoveCursorDown()
               .Col = FlexGridFirstVisibleColumn(m_fgEditing)
               Return True

            Else
               ' No movement
            End If
         End With
      End If

      Return MyBase.ProcessKeyPreview(m)

   End Function

   Protected Sub MoveCursorDown()

      If m_fgEditing Is Nothing Then Exit Sub

      Try
         ' On the last row the row stays unchanged, so Tab or Enter there returns to the first
         ' column of the same row. Any grid error is swallowed.
         If m_fgEditing.Row < m_fgEditing.Rows.Count - 1 Then
            With m_fgEditing
               .Row = .Row + 1
            End With
         End If
      Catch ex As Exception
         ' Catch only...
      End Try

   End Sub

   ' The body's partial methods (frmInventoryEntry.Body.vb).
   Private Sub PartShown()
      EnableAssemblyTab()
      SetSpiffEnabled()
   End Sub

   Private Sub WireHandlers()
      ' Each call adds another subscription, so calling this twice would run every handler twice.
      AddHandler fgFlatRate.AfterEdit, AddressOf fgFlatRate_AfterEdit
      AddHandler cbSpiffMethod.CommittedValue, AddressOf cbSpiffMethod_CommittedValue
      AddHandler tbPartNumber.Validating, AddressOf tbPartNumber_Validating
   End Sub

   Private Sub cbPartType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPartType.SelectedIndexChanged, cbPartType.SelectedValueChanged

      ' This avoids toggling the assembly grid and price fields while the form is still being
      ' filled.
      If m_bInitializing Then Exit Sub

      EnableAssemblyTab()

   End Sub

   Private Sub EnableAssemblyTab()

      ' The comparison is exact and case-sensitive against the displayed text.
      If cbPartType.Text <> "Assembly" Then
         fgAssembly.Visible = False

         ' Enable pricing for non-assemblies
         txtLastPurchase.Enabled = True
         txtAverageCost.Enabled = True
         txtBasePrice.Enabled = True

      Else

         fgAssembly.Visible = True

         ' Disable pricing for assemblies, calculated in real time
         txtLastPurchase.Enabled = False
         txtAverageCost.Enabled = False
         txtBasePrice.Enabled = False

      End If

   End Sub

   Private Sub cbMarkupCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMarkupCode.SelectedIndexChanged

   End Sub

   Private Sub txtPartNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

   End Sub

   Private Sub linkMarkupCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkMarkupCode.Click

      Dim frm As FormSetupLists
      frm = New FormSetupLists
      frm.Show(m_objProperties.ConnectionObject, m_objProperties, FormSetupLists.ListTypeEnum.FormInvMarkupCodes)
      frm = Nothing

      ' Reloading after the setup list form is shown lets newly added markup codes appear in the
      ' list.
      Me.LoadMarkupCodes()

   End Sub

   Private Sub fgFlatRate_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)

      Try
         With fgFlatRate.Rows(e.Row)
            ' The total is the sum of the row's four cost columns. If reading or adding them
            ' throws, Total keeps its previous value.
            .Item("Total") = .Item("Material") + .Item("Labor") + .Item("Tax") + .Item("Trip")
         End With
      Catch ex As Exception
      End Try

   End Sub

   Private Sub txtPriceA_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPriceA.TextChanged
   End Sub

   Public Sub SetSpiffEnabled()
      ' An empty selection defaults to None, stored as the string of its number, so the cast below
      ' has a value to convert.
      If cbSpiffMethod.Text.Length = 0 Then
         cbSpiffMethod.Value = CInt(InventoryPartEnum.SpiffMethodEnum.None).ToString
      End If
      ' Any method not listed here leaves the spiff value box as it was.
      Select Case CType(cbSpiffMethod.Value, InventoryPartEnum.SpiffMethodEnum)
         Case InventoryPartEnum.SpiffMethodEnum.None
            tbSpiffValue.Enabled = False
         Case InventoryPartEnum.SpiffMethodEnum.FlatAmount, InventoryPartEnum.SpiffMethodEnum.PercentOfPrice
            tbSpiffValue.Enabled = True
      End Select
   End Sub

   Private Sub cbSpiffMethod_CommittedValue(e As System.EventArgs)
      SetSpiffEnabled()
   End Sub

   Private Sub tbPartNumber_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
      ' The part number loses surrounding whitespace on validation, and validation is never
      ' cancelled.
      tbPartNumber.Text = tbPartNumber.Text.Trim
   End Sub

End Class
