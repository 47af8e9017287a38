Option Strict Off
Option Explicit On
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Module modAppDates

  Friend APPDateCurFY As AppDatesType
  Friend strRetMsg As String
  Friend booValidRecord As Boolean
  Friend booServerResponse As Boolean

  Friend Structure AppDatesType
    Dim fy_no As Integer
    Dim App_date As Date
    Dim fy_date_beg As Date
    Dim fy_date_end As Date
  End Structure

  ''' <summary>
  ''' Sends command 36 with the user year and blocks until the reply handler sets booServerResponse.
  ''' TaskInfo is set back to MPE afterwards, because later commands use the same proxy.
  ''' </summary>
  Friend Sub GetAppDates()

    AddHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGetAppDateCommand
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleAppDateTimeout
    booServerResponse = False
    Dim strSendString As String = TELTANORClass.UserYear
    With EntryPoint._MySocketProxy
      .TaskInfo = New ServerTaskInfo("GLD", "GLD", "GENERAL")
      .SendCommand(New ServerCommandInfo(.TaskInfo, "36", "01", "00", "Y", strSendString))
      .TaskInfo = New ServerTaskInfo("GLD", "MPE", "GENERAL")
    End With
    If ServerResponse(booServerResponse) Then

      RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGetAppDateCommand
      RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleAppDateTimeout
      If booValidRecord Then
        ' The reply layout is: characters 0-1 hold the fiscal-year number, 2-9 the app date, 10-17
        ' the year start and 18-25 the year end, each date as year, month, day. Mid is 1-based, so
        ' Mid(s, 15, 2) is Substring(14, 2). Each date is read as yyyy-MM-dd, which every locale
        ' reads alike. Any field that fails its check keeps its earlier value. A reply shorter
        ' than 26 characters makes Substring throw.
        If IsNumeric(strRetMsg.Substring(0, 2)) Then
          APPDateCurFY.fy_no = CInt(strRetMsg.Substring(0, 2))
        End If
        If IsDate(strRetMsg.Substring(2, 4) & "-" & strRetMsg.Substring(6, 2) & "-" & strRetMsg.Substring(8, 2)) Then
          APPDateCurFY.App_date = strRetMsg.Substring(2, 4) & "-" & strRetMsg.Substring(6, 2) & "-" & strRetMsg.Substring(8, 2)
        End If
        If IsDate(Mid(strRetMsg, 11, 4) & "-" & Mid(strRetMsg, 15, 2) & "-" & Mid(strRetMsg, 17, 2)) Then
          APPDateCurFY.fy_date_beg = strRetMsg.Substring(10, 4) & "-" & strRetMsg.Substring(14, 2) & "-" & strRetMsg.Substring(16, 2)
        End If
        If IsDate(Mid(strRetMsg, 19, 4) & "-" & Mid(strRetMsg, 23, 2) & "-" & Mid(strRetMsg, 25, 2)) Then
          APPDateCurFY.fy_date_end = strRetMsg.Substring(18, 4) & "-" & strRetMsg.Substring(22, 2) & "-" & strRetMsg.Substring(24, 2)
        End If
      End If

    End If

  End Sub

  Friend Sub ProcessGetAppDateCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

    Select Case MH.strCmd
      Case "01"
        Select Case MH.strStatus
          Case "00"

          Case "01"

        End Select
      Case "36"
        Try
          ' If the status is not numeric, CLng throws and booValidRecord keeps its value from the
          ' previous call.
          If CLng(MH.strStatus) = 0 Then
            booValidRecord = True
            strRetMsg = strInfo
          Else
            booValidRecord = False
          End If
        Catch ex As Exception
          'Ignore
        End Try
        RemoveHandler EntryPoint._SCB.NotifyProcessCommand, AddressOf ProcessGetAppDateCommand
        booServerResponse = True

    End Select


  End Sub

  ''' <summary>
  ''' A server timeout ends the wait with no valid record, so the dates keep their earlier values.
  ''' </summary>
  Private Sub HandleAppDateTimeout(ByVal sender As Object)
    booValidRecord = False
    booServerResponse = True
  End Sub

  ''' <summary>
  ''' BooToCheckFor is passed by reference, so changes made by the handler are seen inside the loop.
  ''' The loop has no timeout of its own; a reply or a server timeout ends it, and True is the only
  ''' possible result.
  ''' </summary>
  Friend Function ServerResponse(ByRef BooToCheckFor As Boolean) As Boolean
    'this function waits for a response from the server, and returns true
    'when response is received.
    While Not BooToCheckFor
      System.Windows.Forms.Application.DoEvents()
    End While
    Return True

  End Function
End Module
