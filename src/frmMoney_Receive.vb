Imports System.Data.OleDb

Namespace EasyWareHouseManagement
''' <summary>
''' Enters one receipt into tblMoneyInOut: its date (DocDate) and InvoiceType "0", which
''' frmMoneyInOutList shows as "Thu tiền". Opened as a dialog by frmMoneyInOutList.Money_Receive_new, which
''' reloads its list when the dialog closes.
''' </summary>
Partial Public Class frmMoney_Receive
    ''' <summary>The kind of entry: "0" a receipt, "1" a payment (frmMoney_Pay).</summary>
    Protected invoiceType As String = "0"

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Using connection As OleDbConnection = AppInfo.AppConfig.GetConnection()
                Dim command As New OleDbCommand("INSERT INTO tblMoneyInOut (DocDate, InvoiceType) VALUES (?, ?)", connection)
                command.Parameters.AddWithValue("@DocDate", dtmDocDate.Value.Date)
                command.Parameters.AddWithValue("@InvoiceType", invoiceType)
                command.ExecuteNonQuery()
            End Using
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' The dialog stays open with the date as entered.
            Global.Diagnostics.ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".btnSave_Click", MessageBoxIcon.Error, False)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
