''' <summary>
''' Sends ("pages") a dispatch to a technician by e-mail: BuildDispatch writes the call as a short
''' text (the condensed form when the company pages condensed), Send mails it to the technician's
''' e-mail address (his pager address when he has none) through the company's SMTP server, with the
''' company's page subject. ErrorDescription tells why a send failed.
''' </summary>
Public Class EmailDispatch

    ''' <summary>
    ''' Set through SetPropertiesObject before BuildDispatch or Send is called, because both methods
    ''' read its connection and the company's SMTP settings from it.
    ''' </summary>
    Private m_Prop As ESCProperties
    ''' <summary>
    ''' Send clears this at its start. BuildDispatch sets it only when the record fails to load and
    ''' never clears it.
    ''' </summary>
    Private m_szErr As String = ""

    Public Sub SetPropertiesObject(ByVal Prop As ESCProperties)
        m_Prop = Prop
    End Sub

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return m_szErr
        End Get
    End Property

    ''' <summary>The call for this technician: customer, location, contact, time promised, type, priority, requests and notes.</summary>
    Public Function BuildDispatch(ByVal Dispatch As String, ByVal Tech As String) As String
        Dim objDisp As New DispatchRecord
        objDisp.SetProperties(m_Prop)
        objDisp.SetConnection(m_Prop.ConnectionObject)
        ' When the dispatch cannot be loaded, the method copies the record's error and returns an
        ' empty string, so callers should test for "" before sending.
        If Not objDisp.Load(Dispatch) Then
            m_szErr = objDisp.ErrorDescription
            Return ""
        End If
        ' FillLocation runs before the address lines below read .Address.
        objDisp.FillLocation()
        ' The condensed choice comes from the global ESCBase properties, not from m_Prop. When
        ' those global properties are Nothing, the full text is written.
        Dim bCondensed As Boolean = SolveTia.ESCBase.ESCBase.Properties IsNot Nothing AndAlso SolveTia.ESCBase.ESCBase.Properties.PageCondensedBool
        Dim sb As New System.Text.StringBuilder
        With objDisp
            ' For example, dispatch 1042 with priority High gives "Dispatch 1042 (High)". An empty
            ' priority leaves the parentheses out.
            sb.AppendLine("Dispatch " & .Dispatch & If(.Priority.Length > 0, " (" & .Priority & ")", ""))
            ' Only the first technician row whose Tech matches exactly supplies the Promised line.
            ' If no row matches, no Promised line is written.
            For i As Integer = 0 To .Techs.Count - 1
                Dim objTech As DispatchTech = .Techs.Item(i)
                If objTech.Tech = Tech Then
                    sb.AppendLine("Promised " & Format(objTech.TruePromisedDate, "Short Date") & " " & objTech.TruePromisedTime)
                    Exit For
                End If
            Next
            sb.AppendLine(.Address.LocName)
            sb.AppendLine(.Address.Add1)
            ' Add1 is always written, even when blank, but Add2 is written only when it has text.
            If .Address.Add2.Length > 0 Then sb.AppendLine(.Address.Add2)
            sb.AppendLine(.Address.City & ", " & .Address.State & " " & .Address.Zip)
            If .CalledInBy.Length > 0 Then sb.AppendLine("Contact: " & .CalledInBy)
            ' The condensed form keeps the header, promise, address and contact lines, and drops
            ' the type, requests and notes.
            If Not bCondensed Then
                If .Terms.Length > 0 Then sb.AppendLine("Type: " & .Terms)
                ' Each of the four requests gets its own line, and Nothing or empty requests are
                ' skipped.
                For Each szRequest As String In New String() {.ServiceRequest1, .ServiceRequest2, .ServiceRequest3, .ServiceRequest4}
                    If Not String.IsNullOrEmpty(szRequest) Then sb.AppendLine("Request: " & szRequest)
                Next
                If .Notes.Length > 0 Then sb.AppendLine(.Notes)
            End If
        End With
        ' TrimEnd drops the line break that the last AppendLine added.
        Return sb.ToString.TrimEnd
    End Function

    ''' <summary>Mails Message to the technician; Subject and From default to the company's page subject and SMTP address.</summary>
    Public Function Send(ByVal Tech As String, ByVal Message As String, ByVal Subject As String, ByVal FromAddress As String) As Boolean
        m_szErr = ""
        Dim szTo As String = ""
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = m_Prop.ConnectionObject.BaseConnection
        ' The employee number goes in as a parameter (adVarChar, size 100) rather than being
        ' joined into the SQL.
        cmd.CommandText = "SELECT Email, PagerNo FROM Employee WHERE EmpNo = ?"
        cmd.Parameters.Append(cmd.CreateParameter("EmpNo", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 100, Tech))
        Dim rs As New SolveTia.Recordset
        rs.Open(cmd, cmd.ActiveConnection, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        If Not rs.EOF Then
            szTo = ObjectToString(rs.Fields("Email").Value).Trim
            ' The pager address is used only when the Email column is blank.
            If szTo.Length = 0 Then szTo = ObjectToString(rs.Fields("PagerNo").Value).Trim
        End If
        rs.Close()
        ' An unknown employee, a blank address or any address without "@" ends here, so a plain
        ' pager number is rejected. A message box is shown and the method returns False.
        If szTo.Length = 0 OrElse Not szTo.Contains("@") Then
            m_szErr = "Technician " & Tech & " has no e-mail or pager address."
            ShowMessageBox(m_szErr, MsgBoxStyle.Exclamation, "Page Technician")
            Return False
        End If
        If Len(CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPServer))) = 0 Then
            m_szErr = "No SMTP server is set up for the company."
            ShowMessageBox(m_szErr, MsgBoxStyle.Exclamation, "Page Technician")
            Return False
        End If
        ' The subject is chosen in this order: the caller's subject, then the company's
        ' PageSubject, then "Dispatch".
        If String.IsNullOrEmpty(Subject) AndAlso SolveTia.ESCBase.ESCBase.Properties IsNot Nothing Then Subject = SolveTia.ESCBase.ESCBase.Properties.PageSubject
        If String.IsNullOrEmpty(Subject) Then Subject = "Dispatch"
        If String.IsNullOrEmpty(FromAddress) Then FromAddress = CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPNotifyAddr))
        Dim objSMTP As New ObnoFen.SMTP
        objSMTP.LoginMethod = CInt(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPLoginMethod))
        objSMTP.UseSSL = CBool(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPUseSSL))
        objSMTP.UseStartTLS = CBool(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPUseStartTLS))
        Dim bSent As Boolean = False
        ' When Logon fails, bSent stays False and the error text comes from the SMTP object.
        If objSMTP.Logon(CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPServer)), "", FromAddress, CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPServerUser)), CStr(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPServerPW)), CInt(m_Prop.Value(ESCPropertiesBase.eProperties.propSMTPPort))) Then
            objSMTP.AddRecipient(szTo)
            objSMTP.Subject = Subject
            objSMTP.Message = Message
            bSent = objSMTP.Send
            If Not bSent Then m_szErr = objSMTP.ErrorDescription()
            ' Logoff runs after any send, whether or not the send succeeded.
            objSMTP.Logoff()
        Else
            m_szErr = objSMTP.ErrorDescription()
        End If
        ' Every failure after the SMTP check reaches this one message box, with the reason that
        ' was stored in m_szErr.
        If Not bSent Then ShowMessageBox("The dispatch was not sent: " & m_szErr, MsgBoxStyle.Exclamation, "Page Technician")
        Return bSent
    End Function

End Class
