''' <summary>
''' Queues technician messages by inserting one row per call into the MobMsgQue table. SendMobileMsg
''' and IncomingMobileMsg both build the same row under a new key, with Handled and MsgRead starting
''' at 0. They differ only in Direction (1 versus 0) and in whether the caller may supply the
''' timestamp. The enum's integer values are what the MsgType column stores.
''' </summary>
Public Class MobileMessage

    Public Enum eMsgType
        eMsgTypeText
        ''' <summary>
        ''' The numbering jumps from 0 to 7, so each following member goes up by one, ending with
        ''' eMsgTypePushText at 22.
        ''' </summary>
        eMsgTypeSQCanceled = 7
        eMsgTypeSQAdding
        eMsgTypeSQStart
        eMsgTypeSQSuspend
        eMsgTypeSQClose
        eMsgTypeChangeTech
        eMsgTypeSQUpdate
        eMsgTypeSFCreate
        eMsgTypeSFActive
        eMsgTypeSFComplete
        eMsgTypeSFCancel
        eMsgTypeSFUpdCust
        eMsgTypeStatusNotify
        eMsgTypeUsageNotify
        eMsgTypeTechAssigned
        eMsgTypePushText
    End Enum

    Public Shared Function SendMobileMsg(ByVal m_Conn As SolveTia.DatabaseConnection, ByVal TechId As String, ByVal MsgType As eMsgType, ByVal Msg As String, Optional ByVal MsgDate As Date = #12:00:00 AM#) As Integer
        Dim iRetCode As Integer
        Dim objMsgRS As New SolveTia.Recordset
        Dim sMsgID As String
        sMsgID = Guid.NewGuid().ToString
        ' Stripping the hyphens from a GUID gives a 32-character hex key, so the lookup below
        ' normally finds no row and the insert branch runs.
        sMsgID = sMsgID.Replace("-", "")
        With objMsgRS
            .Open("SELECT * FROM MobMsgQue WHERE [ID] = '" & sMsgID & "'", m_Conn, 3, 3)
            If .EOF Then
                .AddNew()
                .Fields("ID").Value = sMsgID
                ' #12:00:00 AM# is the parameter's default value, so an omitted MsgDate means the
                ' row is stamped with the current date and time.
                If MsgDate = #12:00:00 AM# Then
                    .Fields("Date").Value = Date.Today
                    ' Time is kept as a 24-hour text value apart from Date, for example 14:05:09.
                    .Fields("Time").Value = Format(Now(), "HH:mm:ss")
                Else
                    .Fields("Date").Value = MsgDate.Date
                    .Fields("Time").Value = Format(MsgDate, "HH:mm:ss")
                End If
                .Fields("Handled").Value = 0
                .Fields("Direction").Value = 1
                .Fields("MsgType").Value = MsgType
                .Fields("Msg").Value = Msg
                .Fields("TechId").Value = TechId
                .Fields("MsgRead").Value = 0
                .Update()
            End If
            .Close()
        End With
        objMsgRS = Nothing
        Return iRetCode
    End Function

    Public Function IncomingMobileMsg(ByVal m_Conn As SolveTia.DatabaseConnection, ByVal TechId As String, ByVal MsgType As eMsgType, ByVal Msg As String) As Integer
        Dim iRetCode As Integer
        Dim objMsgRS As New SolveTia.Recordset
        Dim sMsgID As String
        sMsgID = Guid.NewGuid().ToString
        sMsgID = sMsgID.Replace("-", "")
        With objMsgRS
            ' This uses the same key scheme and row layout as SendMobileMsg, but always stamps the
            ' current time and sets Direction to 0.
            .Open("SELECT * FROM MobMsgQue WHERE [ID] = '" & sMsgID & "'", m_Conn, 3, 3)
            If .EOF Then
                .AddNew()
                .Fields("ID").Value = sMsgID
                .Fields("Date").Value = Date.Today
                .Fields("Time").Value = Format(Now(), "HH:mm:ss")
                .Fields("Handled").Value = 0
                .Fields("Direction").Value = 0
                .Fields("MsgType").Value = MsgType
                .Fields("Msg").Value = Msg
                .Fields("TechId").Value = TechId
                .Fields("MsgRead").Value = 0
                .Update()
            End If
            .Close()
        End With
        objMsgRS = Nothing
        Return iRetCode
    End Function

End Class
