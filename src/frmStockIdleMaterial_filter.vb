' Collects an idle-day count in a small dialog and keeps a description of the matching date range
' up to date while the count is edited. The count starts at 90, or at the value passed to the
' constructor, and is written into the text box on load. Filtering hands the count to the
' idle-material child window, first creating that window under the main MDI form if it could not
' be activated. The dialog then closes.
Imports AppInfo
Imports AppUtilities
Imports DataHelpers
Imports Diagnostics

Namespace EasyWareHouseManagement
Public Class frmStockIdleMaterial_filter

    ''' <summary>
    ''' The parameterless constructor keeps this 90-day default.
    ''' </summary>
    Dim lngCurrentIdleDay As Long = 90

    Public Sub New(ByVal lngIdleDay As Long)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lngCurrentIdleDay = lngIdleDay
    End Sub
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub frmStockIdleMaterial_filter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call WarehouseHelpers.RestoreFormLocation(Me)
        System.Windows.Forms.Application.DoEvents()
        Try
            ' If a graphic file is missing or cannot be read, the button simply shows no image,
            ' because the error is swallowed.
            btnFilter.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Graphic\rsz_filter.png")
            btnCancel.Image = System.Drawing.Image.FromFile(System.Windows.Forms.Application.StartupPath & "\Graphic\rsz_cancel.png")
        Catch
        End Try

        Try
            ' Setting Text also raises TextChanged, which refreshes the description as well.
            txtIdleDay.Text = lngCurrentIdleDay
            Call UpdateIdleDescription()
        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".load", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub txtIdleDay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIdleDay.KeyPress
        ' Enter moves focus as Tab would, and marking the key handled stops the carriage return
        ' from reaching the box.
        If e.KeyChar = ControlChars.Cr Then
            System.Windows.Forms.SendKeys.Send(Chr(Keys.Tab))
            e.Handled = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, labelCancel.Click
        Me.Close()
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click, labelFilter.Click
        Try
            If IsNumeric(txtIdleDay.Text) = False Then
                MessageBox.Show("Input the idle period. ", AppConfig.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtIdleDay.Focus()
                Exit Sub
            End If
            ' A new window is built only when no existing one can be brought forward; otherwise
            ' the reference stored in WarehouseHelpers is reused.
            If ConversionUtilities.ActivateChildWindow("frmStockIdleMaterial") = False Then
                WarehouseHelpers.ShowWaitingForm("Loading...")
                WarehouseHelpers.StockIdleMaterialForm = New frmStockIdleMaterial()
                WarehouseHelpers.StockIdleMaterialForm.MdiParent = My.Forms.frmMain
                WarehouseHelpers.StockIdleMaterialForm.Show()
                WarehouseHelpers.HideWaitingForm()
            End If
            ' If this conversion or calculation fails, the error is logged and Close is skipped,
            ' so the dialog stays open.
            WarehouseHelpers.StockIdleMaterialForm.CalcShowResult(CLng(txtIdleDay.Text))
            Me.Close()
        Catch ex As Exception
            Call ActivityLogger.WriteLogEntry(Err.Number, Err.Description, Me.Name & ".Filter", MessageBoxIcon.Exclamation, False)
        End Try
    End Sub

    Private Sub txtIdleDay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIdleDay.TextChanged
        ' A count that gives no date (before the year 1, or beyond Integer) leaves the description
        ' as it is, as a text that is no number does.
        Try
            Call UpdateIdleDescription()
        Catch
        End Try
    End Sub

    Private Sub UpdateIdleDescription()
        If IsNumeric(txtIdleDay.Text) = False Then Exit Sub
        ' For example, a count of 30 on 31-03 gives 01-03, and that earlier date is written
        ' second.
        Dim ld As Date = DateAdd(DateInterval.Day, -1 * CInt(txtIdleDay.Text), Today)
        rtDescription.Text = "Material which had not been used since " & Today.ToString("dd-MM-yyyy") & " to " & ld.ToString("dd-MM-yyyy") & " will be shown. "
    End Sub
End Class
End Namespace
