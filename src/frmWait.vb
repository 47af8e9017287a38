''' <summary>A small window that tells the user to wait while the program works.</summary>
Public Class frmWait

    Public Property WaitMessage As String
        Get
            Return lblMessage.Text
        End Get
        Set(ByVal value As String)
            lblMessage.Text = value
            lblMessage.Refresh()
        End Set
    End Property

End Class
