<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpt
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnColor1 = New System.Windows.Forms.Button
        Me.btnColor2 = New System.Windows.Forms.Button
        Me.btnColor3 = New System.Windows.Forms.Button
        Me.ColorDialog = New System.Windows.Forms.ColorDialog
        Me.btnDefaults = New System.Windows.Forms.Button
        Me.FontDialog = New System.Windows.Forms.FontDialog
        Me.lstFont = New System.Windows.Forms.ListBox
        Me.lstSize = New System.Windows.Forms.ListBox
        Me.btnBackColor = New System.Windows.Forms.Button
        Me.btnTransparent = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnColor1
        '
        Me.btnColor1.Location = New System.Drawing.Point(1, 3)
        Me.btnColor1.Name = "btnColor1"
        Me.btnColor1.Size = New System.Drawing.Size(75, 23)
        Me.btnColor1.TabIndex = 0
        Me.btnColor1.Text = "ЦВЕТ #1"
        Me.btnColor1.UseVisualStyleBackColor = True
        '
        'btnColor2
        '
        Me.btnColor2.Location = New System.Drawing.Point(1, 32)
        Me.btnColor2.Name = "btnColor2"
        Me.btnColor2.Size = New System.Drawing.Size(75, 23)
        Me.btnColor2.TabIndex = 1
        Me.btnColor2.Text = "ЦВЕТ #2"
        Me.btnColor2.UseVisualStyleBackColor = True
        '
        'btnColor3
        '
        Me.btnColor3.Location = New System.Drawing.Point(1, 61)
        Me.btnColor3.Name = "btnColor3"
        Me.btnColor3.Size = New System.Drawing.Size(75, 23)
        Me.btnColor3.TabIndex = 2
        Me.btnColor3.Text = "ЦВЕТ #3"
        Me.btnColor3.UseVisualStyleBackColor = True
        '
        'btnDefaults
        '
        Me.btnDefaults.Location = New System.Drawing.Point(188, 90)
        Me.btnDefaults.Name = "btnDefaults"
        Me.btnDefaults.Size = New System.Drawing.Size(161, 23)
        Me.btnDefaults.TabIndex = 3
        Me.btnDefaults.Text = "ВОССТАНОВИТЬ"
        Me.btnDefaults.UseVisualStyleBackColor = True
        '
        'lstFont
        '
        Me.lstFont.FormattingEnabled = True
        Me.lstFont.Location = New System.Drawing.Point(82, 3)
        Me.lstFont.Name = "lstFont"
        Me.lstFont.Size = New System.Drawing.Size(227, 82)
        Me.lstFont.TabIndex = 4
        '
        'lstSize
        '
        Me.lstSize.FormattingEnabled = True
        Me.lstSize.Items.AddRange(New Object() {"6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25"})
        Me.lstSize.Location = New System.Drawing.Point(315, 2)
        Me.lstSize.Name = "lstSize"
        Me.lstSize.Size = New System.Drawing.Size(34, 82)
        Me.lstSize.TabIndex = 5
        '
        'btnBackColor
        '
        Me.btnBackColor.Location = New System.Drawing.Point(1, 90)
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.Size = New System.Drawing.Size(75, 23)
        Me.btnBackColor.TabIndex = 6
        Me.btnBackColor.Text = "ФОН"
        Me.btnBackColor.UseVisualStyleBackColor = True
        '
        'btnTransparent
        '
        Me.btnTransparent.Location = New System.Drawing.Point(82, 90)
        Me.btnTransparent.Name = "btnTransparent"
        Me.btnTransparent.Size = New System.Drawing.Size(100, 23)
        Me.btnTransparent.TabIndex = 7
        Me.btnTransparent.Text = "ПРОЗРАЧНЫЙ"
        Me.btnTransparent.UseVisualStyleBackColor = True
        '
        'frmOpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(351, 115)
        Me.Controls.Add(Me.btnTransparent)
        Me.Controls.Add(Me.btnBackColor)
        Me.Controls.Add(Me.lstSize)
        Me.Controls.Add(Me.lstFont)
        Me.Controls.Add(Me.btnDefaults)
        Me.Controls.Add(Me.btnColor3)
        Me.Controls.Add(Me.btnColor2)
        Me.Controls.Add(Me.btnColor1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Настройки"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnColor1 As System.Windows.Forms.Button
    Friend WithEvents btnColor2 As System.Windows.Forms.Button
    Friend WithEvents btnColor3 As System.Windows.Forms.Button
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents btnDefaults As System.Windows.Forms.Button
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents lstFont As System.Windows.Forms.ListBox
    Friend WithEvents lstSize As System.Windows.Forms.ListBox
    Friend WithEvents btnBackColor As System.Windows.Forms.Button
    Friend WithEvents btnTransparent As System.Windows.Forms.Button
End Class
