' Stand-in for the vendor framework's record classes (TELTANORSystem.Databases): the masterfile records
' the program reads, filled by the in-process server stand-in (ServerStandIn.vb) from its data file.
Imports TELTANORSystem.TELTANORNetBase

Namespace TELTANORSystem.Databases.GLDSYS

    ''' <summary>A district's record: its name and the layout of its account class.</summary>
    Public Class DISTRICT
        Implements IMasterfileRetriever
        Public No As String = ""
        Public YrNo As String = ""
        Public Name As String = ""
        Public AcctTitle As String = ""
        Public AcctclassLen As Integer
        Public AcNoFields As Integer
        Public AcFieldLen(15) As Integer
        Public AcFieldDelim(15) As String
        Public AcFieldType(15) As String
        Public AcFieldStart(15) As Integer
        Public AcFieldId(15) As String
        Public ObjectLoc As Integer
        Public SubobjectLoc As Integer

        Public Sub New()
            For i As Integer = 0 To 15
                AcFieldDelim(i) = " " : AcFieldType(i) = "N" : AcFieldId(i) = ""
            Next
        End Sub

        Public Sub New(ByVal record As Object)
            Me.New()
        End Sub
    End Class

    ''' <summary>One account field (segment) known to the general ledger.</summary>
    Public Class M_FIELD_MASTER
        Implements IMasterfileRetriever
        Public FieldId As String = ""
        Public FieldMnemonic As String = ""
        Public FieldName As String = ""
        Public FieldSize As Integer

        Public Sub New(ByVal record As Object)
        End Sub
    End Class

    Public Class CSSF_OPTION
        Implements IMasterfileRetriever
        Public Key As String = ""
        Public PyLiab As String = ""
        Public PayBeg As String = ""
        Public PayEnd As String = ""
    End Class

    Public Class PAYROLL_ENC
        Public Sub New(ByVal record As Object)
        End Sub
    End Class

End Namespace

Namespace TELTANORSystem.Databases.RETSYS
    Public Class M_TRANS_CTL
        Public Sub New(ByVal mode As String)
        End Sub
    End Class
End Namespace

Namespace TELTANORSystem.Databases.SYSCTL
    ''' <summary>A settings record as the server stores it.</summary>
    Public Class D_SETTINGS
        Public UserId, KeyUserId, KeyAppId, KeyModId, KeySection, KeyKey As String
        Public SeAppId, SeModId, SeSection, SeUserId, Value As String

        ''' <summary>The record as one line of fixed-width fields.</summary>
        Public Function AsString(ByVal serverDataType As String) As String
            Dim parts() As String = {KeyUserId, KeyAppId, KeyModId, KeySection, KeyKey, Value}
            Dim widths() As Integer = {20, 8, 8, 20, 40, 0}
            Dim s As New System.Text.StringBuilder()
            For i As Integer = 0 To parts.Length - 1
                Dim p As String = If(parts(i), "")
                s.Append(If(widths(i) = 0, p, p.PadRight(widths(i)).Substring(0, widths(i))))
            Next
            Return s.ToString()
        End Function
    End Class
End Namespace
