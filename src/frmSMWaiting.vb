Namespace EasyWareHouseManagement
''' <summary>
''' The wait notice that WarehouseHelpers.ShowWaitingForm shows (and HideWaitingForm hides) around
''' long work: it names the job under way.
''' </summary>
Partial Public Class frmSMWaiting

    Public Sub ShowJob(ByVal strText As String)
        labelJob.Text = strText
        ' A form that HideWaitingForm hid shows again with the new job.
        Me.Visible = True
        ' The caller's work blocks the message loop, so the text is painted now.
        Me.Refresh()
    End Sub
End Class
End Namespace
