<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormFormatAxis
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.LabelMinimum = New System.Windows.Forms.Label()
        Me.LabelMaximum = New System.Windows.Forms.Label()
        Me.LabelInterval = New System.Windows.Forms.Label()
        Me.TextBoxMinimum = New System.Windows.Forms.TextBox()
        Me.TextBoxMaximum = New System.Windows.Forms.TextBox()
        Me.TextBoxInterval = New System.Windows.Forms.TextBox()
        Me.CheckBoxLogScale = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowGridLine = New System.Windows.Forms.CheckBox()
        Me.ButtonAutoScale = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelMinimum
        '
        Me.LabelMinimum.AutoSize = True
        Me.LabelMinimum.Location = New System.Drawing.Point(12, 15)
        Me.LabelMinimum.Name = "LabelMinimum"
        Me.LabelMinimum.Text = "Minimum"
        '
        'LabelMaximum
        '
        Me.LabelMaximum.AutoSize = True
        Me.LabelMaximum.Location = New System.Drawing.Point(12, 41)
        Me.LabelMaximum.Name = "LabelMaximum"
        Me.LabelMaximum.Text = "Maximum"
        '
        'LabelInterval
        '
        Me.LabelInterval.AutoSize = True
        Me.LabelInterval.Location = New System.Drawing.Point(12, 67)
        Me.LabelInterval.Name = "LabelInterval"
        Me.LabelInterval.Text = "Interval"
        '
        'TextBoxMinimum
        '
        Me.TextBoxMinimum.Location = New System.Drawing.Point(90, 12)
        Me.TextBoxMinimum.Name = "TextBoxMinimum"
        Me.TextBoxMinimum.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxMinimum.TabIndex = 0
        '
        'TextBoxMaximum
        '
        Me.TextBoxMaximum.Location = New System.Drawing.Point(90, 38)
        Me.TextBoxMaximum.Name = "TextBoxMaximum"
        Me.TextBoxMaximum.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxMaximum.TabIndex = 1
        '
        'TextBoxInterval
        '
        Me.TextBoxInterval.Location = New System.Drawing.Point(90, 64)
        Me.TextBoxInterval.Name = "TextBoxInterval"
        Me.TextBoxInterval.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxInterval.TabIndex = 2
        '
        'CheckBoxLogScale
        '
        Me.CheckBoxLogScale.AutoSize = True
        Me.CheckBoxLogScale.Location = New System.Drawing.Point(15, 93)
        Me.CheckBoxLogScale.Name = "CheckBoxLogScale"
        Me.CheckBoxLogScale.TabIndex = 3
        Me.CheckBoxLogScale.Text = "Log scale"
        '
        'CheckBoxShowGridLine
        '
        Me.CheckBoxShowGridLine.AutoSize = True
        Me.CheckBoxShowGridLine.Location = New System.Drawing.Point(110, 93)
        Me.CheckBoxShowGridLine.Name = "CheckBoxShowGridLine"
        Me.CheckBoxShowGridLine.TabIndex = 4
        Me.CheckBoxShowGridLine.Text = "Show grid lines"
        '
        'ButtonAutoScale
        '
        Me.ButtonAutoScale.Location = New System.Drawing.Point(15, 122)
        Me.ButtonAutoScale.Name = "ButtonAutoScale"
        Me.ButtonAutoScale.Size = New System.Drawing.Size(90, 25)
        Me.ButtonAutoScale.TabIndex = 5
        Me.ButtonAutoScale.Text = "Auto scale"
        '
        'ButtonClose
        '
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonClose.Location = New System.Drawing.Point(120, 122)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(90, 25)
        Me.ButtonClose.TabIndex = 6
        Me.ButtonClose.Text = "Close"
        '
        'FormFormatAxis
        '
        Me.AcceptButton = Me.ButtonClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 160)
        Me.Controls.Add(Me.LabelMinimum)
        Me.Controls.Add(Me.LabelMaximum)
        Me.Controls.Add(Me.LabelInterval)
        Me.Controls.Add(Me.TextBoxMinimum)
        Me.Controls.Add(Me.TextBoxMaximum)
        Me.Controls.Add(Me.TextBoxInterval)
        Me.Controls.Add(Me.CheckBoxLogScale)
        Me.Controls.Add(Me.CheckBoxShowGridLine)
        Me.Controls.Add(Me.ButtonAutoScale)
        Me.Controls.Add(Me.ButtonClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormFormatAxis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Format axis"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelMinimum As System.Windows.Forms.Label
    Friend WithEvents LabelMaximum As System.Windows.Forms.Label
    Friend WithEvents LabelInterval As System.Windows.Forms.Label
    Friend WithEvents TextBoxMinimum As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMaximum As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxInterval As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxLogScale As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowGridLine As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonAutoScale As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
