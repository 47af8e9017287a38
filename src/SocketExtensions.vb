Option Explicit On
Option Strict On

Imports TELTANORSystem.Databases

''' <summary>
''' Structures are copied on assignment, so changing a field of a copy leaves the original
''' unchanged.
''' </summary>
Public Structure CommandKey
    Dim CK_TaskApp As String             ' 003
    Dim CK_TaskModule As String          ' 003
    Dim CK_TaskTask As String            ' 008
    Dim CK_Command As String             ' 002
    Dim CK_Option As String              ' 002
    Dim CK_ipStatus As String            ' 002
    Dim CK_ipEncrypt As String           ' 001
    Dim CK_Key As String                 ' 014
    Dim CK_BufferSize As Integer         ' 004
    Dim CK_StatusMessageSuccess As String   ' 040
    Dim CK_StatusMessageFail As String      ' 040
    Dim CK_BypassWait As Boolean            ' 001 ' whether or not we can bypass standard waiting
    Dim CK_NumberofRecords As Integer       ' 004
    Dim CK_RecordSize As Integer            ' 004
End Structure

Friend Interface IString
    Function AsString() As String
End Interface

''' <summary>
''' As a value type this is copied when passed ByVal, so a callee's changes to Count or Length do
''' not reach the caller.
''' </summary>
Public Structure RecordNumberOf
    ' this structure can be used to specify how many records
    ' have been passed and/or the length of each individual
    ' record.  This is useful to compare the number of rows 
    ' in a table with the number of records passed OR the  
    ' length of the row in the table vs. the length of the 
    ' record passed, etc.
    Dim Count As Integer
    Dim StartIndex As Integer
    Dim Length As Integer
    Dim UseRecordHeader As Boolean
End Structure

Public Delegate Sub InsertRecordDelegate(ByVal SBCRecords() As String, ByVal Found As Boolean)
Public Delegate Sub InsertRecordsMessageDelegate(ByVal SBCRecords() As String, ByVal Mess As String, ByVal Found As Boolean)
