' Stand-in for the vendor framework's constants and structures (TELTANORSystem.ConstantsAndStructures):
' the enumerations the controls and status strips take, and the task/command descriptors sent to the server.
Namespace TELTANORSystem.ConstantsAndStructures

    Public Class GlobalEnums
        Public Enum TELTANORProducts
            GL
        End Enum
    End Class

End Namespace

Namespace TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
    Public Enum TELTANORStatusStripMode
        TELTANORMode
        DataEntry
    End Enum
    Public Enum DATA_FORM_MODE
        HISTORY_VIEW_MODE
        AddChangeDeleteMode
    End Enum
    Public Enum TELTANORCaptionlabelPosition
        Left
        Top
        Right
    End Enum
    Public Enum TELTANORControlGrowToFitSpecs
        None
        [Enum]
    End Enum
    Public Enum TELTANORDateOnErrorSpecs
        ResetAndSelect
        QSDateTimeNull
        UseHoldDateIfErrorInEntry
    End Enum
    Public Enum TELTANORDateTimeFormat
        dt_yyyyMMdd
        TELTANORMonthDayYearFourDigits
        Shortdate
    End Enum
    Public Enum TELTANORDatePickerStyle
        NormalDates
        CustomFormat
        None
    End Enum
    Public Enum TELTANORTextSpec
        Normal
        NoSpec
        Any
    End Enum
End Namespace

Namespace TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

    ''' <summary>Which program, module and task a request belongs to.</summary>
    Public Structure ServerTaskInfo
        Public Task_App As String
        Public Task_Module As String
        Public Task_Task As String

        Public Sub New(ByVal app As String, ByVal [module] As String, ByVal task As String)
            Task_App = app : Task_Module = [module] : Task_Task = task
        End Sub
    End Structure

    ''' <summary>One command for the server: command, option, status, encryption flag and record.</summary>
    Public Class ServerCommandInfo
        Public TaskInfo As ServerTaskInfo
        Public Command, CmdOption, Status, Encrypt, Record, Key, Message As String
        Public RecordLength As Integer
        Public NumberOfRecords As Integer
        Public Property RecordSize As String = ""

        Public Sub New(ByVal taskInfo As ServerTaskInfo, ByVal command As String, ByVal cmdOption As String, ByVal status As String, ByVal encrypt As String, ByVal record As String)
            Me.New(taskInfo, command, cmdOption, status, encrypt, record, "", "", 0, 0)
        End Sub

        Public Sub New(ByVal taskInfo As ServerTaskInfo, ByVal command As String, ByVal cmdOption As String, ByVal status As String, ByVal encrypt As String, ByVal record As String, ByVal key As String, ByVal message As String, ByVal recordLength As Integer, ByVal numberOfRecords As Integer)
            Me.TaskInfo = taskInfo : Me.Command = command : Me.CmdOption = cmdOption : Me.Status = status
            Me.Encrypt = encrypt : Me.Record = If(record, "") : Me.Key = key : Me.Message = message
            Me.RecordLength = recordLength : Me.NumberOfRecords = numberOfRecords
        End Sub
    End Class

End Namespace
