' Sends a header and a table of transaction rows to the server through the shared socket proxy,
' then reports the outcome through Result, Response and the ValidationDone event. A caller sets
' Header and Transactions and then calls Validate. Validate wires three handlers on _SCB and sends
' a header command, one or two record commands and a final command, without waiting for a reply.
' Whichever of ProcessValidation, HandleError or HandleTimeout runs first removes all three
' handlers and raises ValidationDone, so Result and Response should be read only after that event.
Imports TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetBase

Public Class AddValidation

    ''' <summary>
    ''' Validate joins the three fields in this order, with no padding, to form the payload of the
    ''' option 01 command.
    ''' </summary>
    Public Structure PE_Header_Structure
        Public DistrictNo As String
        Public YearNum As String
        Public PEDate As String
    End Structure

#Region "Events"

    Event ValidationDone()

#End Region

#Region "Private Variables"

    ''' <summary>
    ''' These flags are Shared, so every AddValidation instance sees and changes the same values.
    ''' </summary>
    Private Shared _IsChecking As Boolean
    Private Shared _IsProcessing As Boolean

    Private _Header As PE_Header_Structure
    Private _Transactions As DataSet = New DataSet
    ''' <summary>
    ''' Validate resets this to False, and only a server status of "03" sets it to True.
    ''' </summary>
    Private _Result As Boolean = False
    Private _Response As String = ""

#End Region

#Region "Properties"

    Public ReadOnly Property Result() As Boolean
        Get
            Return _Result
        End Get
    End Property

    Public ReadOnly Property Response() As String
        Get
            Return _Response
        End Get
    End Property

    Public Property Header() As PE_Header_Structure
        Get
            Return _Header
        End Get
        Set(ByVal Value As PE_Header_Structure)
            _Header = Value
        End Set
    End Property

    Public Property Transactions() As DataSet
        Get
            Return _Transactions
        End Get
        Set(ByVal Value As DataSet)
            _Transactions = Value
        End Set
    End Property

#End Region


#Region "Public Methods"

    ''' <summary>
    ''' Requires Transactions to hold at least one table whose rows have at least four columns,
    ''' since only Tables(0) and columns 0 to 3 are read.
    ''' </summary>
    Protected Friend Sub Validate()
        'GLD
        'send header info
        With _SCB
            '***************************************
            ' Since you are expecting to accumulate 
            ' data as separate records you must set
            ' the Caching mode of _SCB as shown at
            ' this time since the default for _SCB
            ' is CACHE_RECORDS mode. This mode 
            ' combines the header information with 
            ' each of the first records data. If you 
            ' were expecting only one big chunk of
            ' data header combined with its data 
            ' would be usefull. If more than one 
            ' record exists then each successive record
            ' information should be accessed by 
            ' _SCB.DataRows
            '****************************************
            .Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            .ResetRecords()
            .SuppressStatus = True
            ' The callbacks remove these handlers, so each Validate call subscribes again before
            ' it sends anything.
            AddHandler _SCB.NotifyReceiveComplete, AddressOf ProcessValidation
            AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            AddHandler _SCB.NotifyErrorInfo, AddressOf HandleError
            _Result = False
            '***************************************

            'send data values to server

            'GLD
            _MySocketProxy.TaskInfo = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerTaskInfo("GLD", "MPE", "GENERAL")
            _IsProcessing = False

            _IsChecking = True

            Dim ValHeader As String

            ValHeader = _Header.DistrictNo & _Header.YearNum & _Header.PEDate

            Dim RecVal As String = ""

            ' The option 02 command in the single-chunk branch reports this total as its record
            ' count.
            Dim intTranCount As Integer = Transactions.Tables(0).Rows.Count

            With _MySocketProxy
                'GLD
                Dim ServerCommand As New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(.TaskInfo, "10", "02", "01", "Y", ValHeader)
                .SendCommand(ServerCommand)
                ' Lets pending window and socket messages run between sends, because this method
                ' runs on the UI thread.
                Application.DoEvents()

                'Added the send data values to the server in 80 record chunks

                Dim intTCount As Integer

                intTCount = Transactions.Tables(0).Rows.Count
                ' Each row is encoded as a 94-character record (50+1+13+30). Up to 80 rows go in
                ' one command. With more rows, the first 80 go in one command and all remaining
                ' rows go in a second, so 200 rows are sent as 80 and then 120.
                If intTCount < 81 Then
                    RecVal = ""
                    For Rows As Integer = 0 To intTCount - 1
                        With Transactions.Tables(0).Rows
                            ' Passes columns 0 to 3 through GetFixedLengthString with lengths 50,
                            ' 1, 13 and 30 and a space fill character, then appends the results to
                            ' RecVal.
                            RecVal = RecVal & TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Item(Rows).Item(0).ToString(), 50, " "c, True) & TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Item(Rows).Item(1).ToString(), 1, " "c, True) & TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Item(Rows).Item(2).ToString(), 13, " "c, True) & TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Item(Rows).Item(3).ToString(), 30, " "c, True)
                        End With
                    Next

                    ServerCommand = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(.TaskInfo, "10", "02", "02", "Y", RecVal, "", "", 0, intTranCount)
                    .SendCommand(ServerCommand)
                    Application.DoEvents()
                Else
                    Dim intLeft As Integer = 80
                    RecVal = ""
                    For Rows As Integer = 0 To 79
                        With Transactions.Tables(0).Rows
                            RecVal = RecVal & TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Item(Rows).Item(0).ToString(), 50, " "c, True) & TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Item(Rows).Item(1).ToString(), 1, " "c, True) & TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Item(Rows).Item(2).ToString(), 13, " "c, True) & TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Item(Rows).Item(3).ToString(), 30, " "c, True)
                        End With
                    Next
                    ServerCommand = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(.TaskInfo, "10", "02", "02", "Y", RecVal, "", "", 0, intLeft)
                    .SendCommand(ServerCommand)
                    Application.DoEvents()
                    RecVal = ""
                    ' This is the count for the second chunk, for example 100 rows leaves 20.
                    intLeft = intTCount - 80
                    For Rows As Integer = 80 To intTCount - 1
                        With Transactions.Tables(0).Rows
                            RecVal = RecVal & TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Item(Rows).Item(0).ToString(), 50, " "c, True) & TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Item(Rows).Item(1).ToString(), 1, " "c, True) & TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Item(Rows).Item(2).ToString(), 13, " "c, True) & TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.Item(Rows).Item(3).ToString(), 30, " "c, True)
                        End With
                    Next
                    ServerCommand = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(.TaskInfo, "10", "02", "02", "Y", RecVal, "", "", 0, intLeft)
                    .SendCommand(ServerCommand)
                    Application.DoEvents()
                End If

                ' The final option 03 command has an empty payload, and its reply arrives through
                ' the handlers wired above.
                ServerCommand = New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(.TaskInfo, "10", "02", "03", "Y", "")
                .SendCommand(ServerCommand)
            End With

        End With

    End Sub

    ''' <summary>
    ''' Status "03" marks success, and "04", "05" and "06" mark failure with the trimmed server text
    ''' as Response. Any other status leaves Result False and keeps the previous Response.
    ''' </summary>
    Private Sub ProcessValidation(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, _
    ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        RemoveHandlers()

        _IsProcessing = True
        _IsChecking = False

        Select Case MH.strStatus

            Case "03"

                _Result = True
                _Response = Trim(strInfo)

            Case "04"

                _Result = False
                _Response = Trim(strInfo)

            Case "05", "06"

                _Result = False
                _Response = Trim(strInfo)

        End Select

        ' Clears the main form's status line before the completion event is raised.
        _mainForm.DisplayStatus("")

        TELTANORSystem.TELTANORNetBase.TELTANORGlobal.CloseProgress()
        _IsProcessing = False
        RaiseEvent ValidationDone()

    End Sub

    ''' <summary>
    ''' Response is not updated here, so it may still hold text from an earlier validation, and the
    ''' error number and text appear only in the main form's status line.
    ''' </summary>
    Private Sub HandleError(ByVal sender As Object, ByRef errnum As Integer, ByVal errdesc As String)
        RemoveHandlers()
        _Result = False
        _IsChecking = False
        _IsProcessing = False
        _mainForm.DisplayStatus("Error " & errnum.ToString & " returned from server: " & errdesc)
        RaiseEvent ValidationDone()
    End Sub

    ''' <summary>
    ''' As in HandleError, the outcome is shown only in the status line, and Result is False.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        RemoveHandlers()
        _Result = False
        _IsChecking = False
        _IsProcessing = False
        _mainForm.DisplayStatus("Error: Application timed out while performing odometer check with the server.")
        RaiseEvent ValidationDone()
    End Sub

    ''' <summary>
    ''' Each removal sits in its own Try block, so a failure on one handler does not stop the other
    ''' two from being removed.
    ''' </summary>
    Private Sub RemoveHandlers()
        Try
            RemoveHandler _SCB.NotifyReceiveComplete, AddressOf ProcessValidation
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyErrorInfo, AddressOf HandleError
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
    End Sub


#End Region

End Class
