Namespace EasyWareHouseManagement
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMCalc
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtFormula = New System.Windows.Forms.TextBox
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.txtValue_Round2 = New System.Windows.Forms.TextBox
        Me.txtRMBUpperCase_E = New System.Windows.Forms.TextBox
        Me.txtRMBUpperCase = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnDivide = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnMulti = New System.Windows.Forms.Button
        Me.btnRightBracket = New System.Windows.Forms.Button
        Me.btnMinus = New System.Windows.Forms.Button
        Me.btnLeftBracket = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDot = New System.Windows.Forms.Button
        Me.btn0 = New System.Windows.Forms.Button
        Me.btn00 = New System.Windows.Forms.Button
        Me.btn9 = New System.Windows.Forms.Button
        Me.btn8 = New System.Windows.Forms.Button
        Me.btn7 = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn1 = New System.Windows.Forms.Button
        Me.btnOpenSystemCalc = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnCopy_N = New System.Windows.Forms.Button
        Me.btnCopy_E = New System.Windows.Forms.Button
        Me.btnCopy = New System.Windows.Forms.Button
        Me.btnCopy_value = New System.Windows.Forms.Button
        Me.labelExit = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFormula
        '
        Me.txtFormula.BackColor = System.Drawing.SystemColors.Window
        Me.txtFormula.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormula.Location = New System.Drawing.Point(7, 7)
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(373, 31)
        Me.txtFormula.TabIndex = 0
        '
        'txtValue
        '
        Me.txtValue.BackColor = System.Drawing.SystemColors.Control
        Me.txtValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtValue.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue.Location = New System.Drawing.Point(7, 44)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.ReadOnly = True
        Me.txtValue.Size = New System.Drawing.Size(312, 14)
        Me.txtValue.TabIndex = 1
        '
        'txtValue_Round2
        '
        Me.txtValue_Round2.BackColor = System.Drawing.SystemColors.Control
        Me.txtValue_Round2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtValue_Round2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue_Round2.Location = New System.Drawing.Point(7, 68)
        Me.txtValue_Round2.Name = "txtValue_Round2"
        Me.txtValue_Round2.ReadOnly = True
        Me.txtValue_Round2.Size = New System.Drawing.Size(312, 14)
        Me.txtValue_Round2.TabIndex = 3
        '
        'txtRMBUpperCase_E
        '
        Me.txtRMBUpperCase_E.BackColor = System.Drawing.SystemColors.Control
        Me.txtRMBUpperCase_E.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRMBUpperCase_E.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRMBUpperCase_E.Location = New System.Drawing.Point(7, 116)
        Me.txtRMBUpperCase_E.Name = "txtRMBUpperCase_E"
        Me.txtRMBUpperCase_E.ReadOnly = True
        Me.txtRMBUpperCase_E.Size = New System.Drawing.Size(312, 14)
        Me.txtRMBUpperCase_E.TabIndex = 7
        '
        'txtRMBUpperCase
        '
        Me.txtRMBUpperCase.BackColor = System.Drawing.SystemColors.Control
        Me.txtRMBUpperCase.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRMBUpperCase.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRMBUpperCase.Location = New System.Drawing.Point(7, 92)
        Me.txtRMBUpperCase.Name = "txtRMBUpperCase"
        Me.txtRMBUpperCase.ReadOnly = True
        Me.txtRMBUpperCase.Size = New System.Drawing.Size(312, 14)
        Me.txtRMBUpperCase.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnClear)
        Me.GroupBox1.Controls.Add(Me.btnDivide)
        Me.GroupBox1.Controls.Add(Me.btnBack)
        Me.GroupBox1.Controls.Add(Me.btnMulti)
        Me.GroupBox1.Controls.Add(Me.btnRightBracket)
        Me.GroupBox1.Controls.Add(Me.btnMinus)
        Me.GroupBox1.Controls.Add(Me.btnLeftBracket)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.btnDot)
        Me.GroupBox1.Controls.Add(Me.btn0)
        Me.GroupBox1.Controls.Add(Me.btn00)
        Me.GroupBox1.Controls.Add(Me.btn9)
        Me.GroupBox1.Controls.Add(Me.btn8)
        Me.GroupBox1.Controls.Add(Me.btn7)
        Me.GroupBox1.Controls.Add(Me.btn6)
        Me.GroupBox1.Controls.Add(Me.btn5)
        Me.GroupBox1.Controls.Add(Me.btn4)
        Me.GroupBox1.Controls.Add(Me.btn3)
        Me.GroupBox1.Controls.Add(Me.btn2)
        Me.GroupBox1.Controls.Add(Me.btn1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 140)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(373, 212)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(308, 158)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(57, 40)
        Me.btnClear.TabIndex = 0
        Me.btnClear.Text = "C"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnDivide
        '
        Me.btnDivide.Font = New System.Drawing.Font("宋体", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDivide.Location = New System.Drawing.Point(239, 158)
        Me.btnDivide.Name = "btnDivide"
        Me.btnDivide.Size = New System.Drawing.Size(57, 40)
        Me.btnDivide.TabIndex = 16
        Me.btnDivide.Text = "/"
        Me.btnDivide.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.Location = New System.Drawing.Point(308, 112)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(57, 40)
        Me.btnBack.TabIndex = 19
        Me.btnBack.Text = "←"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnMulti
        '
        Me.btnMulti.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMulti.Location = New System.Drawing.Point(239, 112)
        Me.btnMulti.Name = "btnMulti"
        Me.btnMulti.Size = New System.Drawing.Size(57, 40)
        Me.btnMulti.TabIndex = 15
        Me.btnMulti.Text = "*"
        Me.btnMulti.UseVisualStyleBackColor = True
        '
        'btnRightBracket
        '
        Me.btnRightBracket.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRightBracket.Location = New System.Drawing.Point(308, 66)
        Me.btnRightBracket.Name = "btnRightBracket"
        Me.btnRightBracket.Size = New System.Drawing.Size(57, 40)
        Me.btnRightBracket.TabIndex = 18
        Me.btnRightBracket.Text = ")"
        Me.btnRightBracket.UseVisualStyleBackColor = True
        '
        'btnMinus
        '
        Me.btnMinus.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMinus.Location = New System.Drawing.Point(239, 66)
        Me.btnMinus.Name = "btnMinus"
        Me.btnMinus.Size = New System.Drawing.Size(57, 40)
        Me.btnMinus.TabIndex = 14
        Me.btnMinus.Text = "-"
        Me.btnMinus.UseVisualStyleBackColor = True
        '
        'btnLeftBracket
        '
        Me.btnLeftBracket.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLeftBracket.Location = New System.Drawing.Point(308, 20)
        Me.btnLeftBracket.Name = "btnLeftBracket"
        Me.btnLeftBracket.Size = New System.Drawing.Size(57, 40)
        Me.btnLeftBracket.TabIndex = 17
        Me.btnLeftBracket.Text = "("
        Me.btnLeftBracket.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(239, 20)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(57, 40)
        Me.btnAdd.TabIndex = 12
        Me.btnAdd.Text = "+"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnDot
        '
        Me.btnDot.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDot.Location = New System.Drawing.Point(146, 158)
        Me.btnDot.Name = "btnDot"
        Me.btnDot.Size = New System.Drawing.Size(57, 40)
        Me.btnDot.TabIndex = 11
        Me.btnDot.Text = "."
        Me.btnDot.UseVisualStyleBackColor = True
        '
        'btn0
        '
        Me.btn0.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.Location = New System.Drawing.Point(77, 158)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(57, 40)
        Me.btn0.TabIndex = 10
        Me.btn0.Text = "0"
        Me.btn0.UseVisualStyleBackColor = True
        '
        'btn00
        '
        Me.btn00.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn00.Location = New System.Drawing.Point(8, 158)
        Me.btn00.Name = "btn00"
        Me.btn00.Size = New System.Drawing.Size(57, 40)
        Me.btn00.TabIndex = 9
        Me.btn00.Text = "00"
        Me.btn00.UseVisualStyleBackColor = True
        '
        'btn9
        '
        Me.btn9.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.Location = New System.Drawing.Point(146, 112)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(57, 40)
        Me.btn9.TabIndex = 8
        Me.btn9.Text = "9"
        Me.btn9.UseVisualStyleBackColor = True
        '
        'btn8
        '
        Me.btn8.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.Location = New System.Drawing.Point(77, 112)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(57, 40)
        Me.btn8.TabIndex = 7
        Me.btn8.Text = "8"
        Me.btn8.UseVisualStyleBackColor = True
        '
        'btn7
        '
        Me.btn7.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7.Location = New System.Drawing.Point(8, 112)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(57, 40)
        Me.btn7.TabIndex = 6
        Me.btn7.Text = "7"
        Me.btn7.UseVisualStyleBackColor = True
        '
        'btn6
        '
        Me.btn6.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.Location = New System.Drawing.Point(146, 66)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(57, 40)
        Me.btn6.TabIndex = 5
        Me.btn6.Text = "6"
        Me.btn6.UseVisualStyleBackColor = True
        '
        'btn5
        '
        Me.btn5.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.Location = New System.Drawing.Point(77, 66)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(57, 40)
        Me.btn5.TabIndex = 4
        Me.btn5.Text = "5"
        Me.btn5.UseVisualStyleBackColor = True
        '
        'btn4
        '
        Me.btn4.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.Location = New System.Drawing.Point(8, 66)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(57, 40)
        Me.btn4.TabIndex = 3
        Me.btn4.Text = "4"
        Me.btn4.UseVisualStyleBackColor = True
        '
        'btn3
        '
        Me.btn3.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.Location = New System.Drawing.Point(146, 20)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(57, 40)
        Me.btn3.TabIndex = 2
        Me.btn3.Text = "3"
        Me.btn3.UseVisualStyleBackColor = True
        '
        'btn2
        '
        Me.btn2.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.Location = New System.Drawing.Point(77, 20)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(57, 40)
        Me.btn2.TabIndex = 1
        Me.btn2.Text = "2"
        Me.btn2.UseVisualStyleBackColor = True
        '
        'btn1
        '
        Me.btn1.Font = New System.Drawing.Font("宋体", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.Location = New System.Drawing.Point(8, 20)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(57, 40)
        Me.btn1.TabIndex = 0
        Me.btn1.Text = "1"
        Me.btn1.UseVisualStyleBackColor = True
        '
        'btnOpenSystemCalc
        '
        Me.btnOpenSystemCalc.Location = New System.Drawing.Point(7, 358)
        Me.btnOpenSystemCalc.Name = "btnOpenSystemCalc"
        Me.btnOpenSystemCalc.Size = New System.Drawing.Size(373, 24)
        Me.btnOpenSystemCalc.TabIndex = 9
        Me.btnOpenSystemCalc.Text = "打开系统计算器"
        Me.btnOpenSystemCalc.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.Location = New System.Drawing.Point(171, 398)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(50, 40)
        Me.btnExit.TabIndex = 10
        Me.btnExit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnCopy_N
        '
        Me.btnCopy_N.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCopy_N.Location = New System.Drawing.Point(324, 67)
        Me.btnCopy_N.Name = "btnCopy_N"
        Me.btnCopy_N.Size = New System.Drawing.Size(57, 20)
        Me.btnCopy_N.TabIndex = 4
        Me.btnCopy_N.Text = "复制N"
        Me.btnCopy_N.UseVisualStyleBackColor = True
        '
        'btnCopy_E
        '
        Me.btnCopy_E.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCopy_E.Location = New System.Drawing.Point(324, 115)
        Me.btnCopy_E.Name = "btnCopy_E"
        Me.btnCopy_E.Size = New System.Drawing.Size(57, 20)
        Me.btnCopy_E.TabIndex = 8
        Me.btnCopy_E.Text = "复制元"
        Me.btnCopy_E.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCopy.Location = New System.Drawing.Point(324, 91)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(57, 20)
        Me.btnCopy.TabIndex = 6
        Me.btnCopy.Text = "复制大写"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'btnCopy_value
        '
        Me.btnCopy_value.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCopy_value.Location = New System.Drawing.Point(324, 43)
        Me.btnCopy_value.Name = "btnCopy_value"
        Me.btnCopy_value.Size = New System.Drawing.Size(57, 20)
        Me.btnCopy_value.TabIndex = 2
        Me.btnCopy_value.Text = "复制Val"
        Me.btnCopy_value.UseVisualStyleBackColor = True
        '
        'labelExit
        '
        Me.labelExit.Location = New System.Drawing.Point(171, 442)
        Me.labelExit.Name = "labelExit"
        Me.labelExit.Size = New System.Drawing.Size(50, 13)
        Me.labelExit.TabIndex = 11
        Me.labelExit.Text = "退出"
        Me.labelExit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSMCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(386, 460)
        Me.Controls.Add(Me.labelExit)
        Me.Controls.Add(Me.btnCopy_value)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnCopy_E)
        Me.Controls.Add(Me.btnCopy_N)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOpenSystemCalc)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtRMBUpperCase_E)
        Me.Controls.Add(Me.txtRMBUpperCase)
        Me.Controls.Add(Me.txtValue_Round2)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.txtFormula)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmSMCalc"
        Me.Opacity = 0R
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMCalc"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFormula As System.Windows.Forms.TextBox
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents txtValue_Round2 As System.Windows.Forms.TextBox
    Friend WithEvents txtRMBUpperCase_E As System.Windows.Forms.TextBox
    Friend WithEvents txtRMBUpperCase As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btnDot As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn00 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnDivide As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnMulti As System.Windows.Forms.Button
    Friend WithEvents btnRightBracket As System.Windows.Forms.Button
    Friend WithEvents btnMinus As System.Windows.Forms.Button
    Friend WithEvents btnLeftBracket As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnOpenSystemCalc As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnCopy_N As System.Windows.Forms.Button
    Friend WithEvents btnCopy_E As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnCopy_value As System.Windows.Forms.Button
    Friend WithEvents labelExit As System.Windows.Forms.Label
End Class
End Namespace
