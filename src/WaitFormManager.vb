Imports TELTANORSystem.TELTANORNetBase
Imports System.ComponentModel

Public Class WaitFormManager

    ''' <summary>
    ''' One shared form is reused, and CloseWaitForm only hides it so it can be shown again.
    ''' </summary>
    Private Shared _waitForm As frmWait = New frmWait()

    Private Shared WithEvents BW As BackgroundWorker = New BackgroundWorker()
    Private Shared T As Threading.Thread

    ''' <summary>
    ''' The form is shown and painted at once, so it is on screen while the caller works on the UI
    ''' thread.
    ''' </summary>
    Friend Shared Sub ShowWaitForm(ByVal theMessage As String)
        _waitForm.WaitMessage = theMessage
        ShowtheForm()
    End Sub

    Friend Shared Sub CloseWaitForm()
        _waitForm.Hide()
    End Sub

    Private Shared Sub ShowtheForm()
        _waitForm.Show()
        _waitForm.Refresh()
    End Sub

    Private Shared Sub BW_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW.RunWorkerCompleted
        ShowtheForm()
    End Sub

End Class
