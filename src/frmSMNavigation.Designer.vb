Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMNavigation
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents Button02 As System.Windows.Forms.Button
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents Button42 As System.Windows.Forms.Button
    Friend WithEvents Button01 As System.Windows.Forms.Button
    Friend WithEvents button49 As System.Windows.Forms.Button
    Friend WithEvents Button48 As System.Windows.Forms.Button
    Friend WithEvents Button47 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents Button43 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents Button03 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Arrow01 As System.Windows.Forms.PictureBox
    Friend WithEvents Arrow02 As System.Windows.Forms.PictureBox
    Friend WithEvents Arrow04 As System.Windows.Forms.PictureBox
    Friend WithEvents Arrow03 As System.Windows.Forms.PictureBox
    Friend WithEvents Arrow08 As System.Windows.Forms.PictureBox
    Friend WithEvents Arrow07 As System.Windows.Forms.PictureBox
    Friend WithEvents Arrow06 As System.Windows.Forms.PictureBox
    Friend WithEvents Arrow05 As System.Windows.Forms.PictureBox
    Friend WithEvents Arrow11 As System.Windows.Forms.PictureBox
    Friend WithEvents Arrow13 As System.Windows.Forms.PictureBox
    Friend WithEvents Arrow12 As System.Windows.Forms.PictureBox
    Friend WithEvents ClsPanel_ex1 As clsPanel_ex
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ClsPanel_ex2 As clsPanel_ex
    Friend WithEvents Button54 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ClsPanel_ex4 As clsPanel_ex
    Friend WithEvents pb1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button81 As System.Windows.Forms.Button
    Friend WithEvents Button83 As System.Windows.Forms.Button
    Friend WithEvents Button88 As System.Windows.Forms.Button
    Friend WithEvents Button86 As System.Windows.Forms.Button
    Friend WithEvents Button55 As System.Windows.Forms.Button
    Friend WithEvents Button00 As System.Windows.Forms.Button
    Friend WithEvents Button87 As System.Windows.Forms.Button
    Friend WithEvents Button82 As System.Windows.Forms.Button
    Friend WithEvents button912 As System.Windows.Forms.Button
    Friend WithEvents Button56 As System.Windows.Forms.Button
    Friend WithEvents setRegisterPayStatusTimer As System.Windows.Forms.Timer
    Friend WithEvents periodListButton As System.Windows.Forms.Button
    Friend WithEvents Button93 As System.Windows.Forms.Button
    Friend WithEvents Button89 As System.Windows.Forms.Button
    Friend WithEvents payMoneyButton As System.Windows.Forms.Button
    Friend WithEvents receiveMoneyButton As System.Windows.Forms.Button
    Friend WithEvents SecondPicture As System.Windows.Forms.PictureBox
    Friend WithEvents Arrow10 As System.Windows.Forms.PictureBox
    Friend WithEvents Arrow09 As System.Windows.Forms.PictureBox
    Friend WithEvents payableReceivableButton As System.Windows.Forms.Button
    Friend WithEvents moneyInOutDetailButton As System.Windows.Forms.Button
    Friend WithEvents newUserGuideLabel As System.Windows.Forms.Label
    Friend WithEvents faqLabel As System.Windows.Forms.Label
    Friend WithEvents contactUsLabel As System.Windows.Forms.Label
End Class
End Namespace
