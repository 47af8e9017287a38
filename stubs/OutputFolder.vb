' Stand-in for the vendor framework's output devices: where the printer, spreadsheet and e-mail
' stand-ins put their files. The setting TELTANOR_OUTPUT (an environment variable) points it elsewhere.
Imports System.IO

Namespace TELTANORSystem.TELTANORNetBase
    Partial Public Class TELTANORGlobal
        ''' <summary>The folder that output files go to; made on first use.</summary>
        Public Shared Function OutputFolder() As String
            Dim folder As String = Environment.GetEnvironmentVariable("TELTANOR_OUTPUT")
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "TELTANOROutput")
            Directory.CreateDirectory(folder)
            Return folder
        End Function
    End Class
End Namespace
