''' <summary>
''' Opens or closes the link to the accounting package chosen in the properties: code 5 initializes
''' a Peachtree interface, and code 4 opens a QuickBooks connection and session. Any other code does
''' nothing, and the open functions then report success.
''' </summary>
Module modAccounting3rdParty

  Public Function PTOpen(ByRef objProperties As ESCProperties, objPT As PeachtreeInt) As Boolean
    PTOpen = True
    If objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 5 Then 'Peachtree accounting
      PTOpen = True
      If objPT Is Nothing Then objPT = New PeachtreeInt
      With objPT
        If .Opened = False Then  'Open it
          ' A failed Init is the only way PTOpen returns False; an object that is already open is
          ' reused as it is.
          If .Init = False Then
            PTOpen = False
          End If
        End If
      End With
    End If
  End Function

  Public Function QBOpen(ByRef objProperties As ESCProperties, objQB As QBInterface) As Boolean
    If objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 4 Then 'QuickBooks
      If objQB Is Nothing Then objQB = New QBInterface
      With objQB
        If .Opened = False Then  'Open it
          .SetProperties(objProperties)
          If .OpenConnection("ESC") = False Then
            Return False
          End If
          ' If the session fails, the connection opened just before is closed, so the object is
          ' not left half open.
          If .BeginSession(SolveTia.ESCBase.ESCBase.LocalProperties.QuickBooksPath, 2) = False Then
            .CloseConnection()
            Return False
          End If
        End If
      End With
    End If

    Return True
  End Function

  Public Sub QBClose(ByRef objProperties As ESCProperties, objQB As QBInterface)
    If objProperties.Value(ESCPropertiesBase.eProperties.propAcctPackageInt) = 4 Then 'QuickBooks
      If objQB.Opened Then
        objQB.CloseConnection()
      End If
    End If
  End Sub
End Module
