<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelIntakeTemp = New System.Windows.Forms.Label()
        Me.TextBoxPolyIndex = New System.Windows.Forms.TextBox()
        Me.TextBoxIntakeTemp = New System.Windows.Forms.TextBox()
        Me.LabelPolyIndex = New System.Windows.Forms.Label()
        Me.LabelInjectAngle = New System.Windows.Forms.Label()
        Me.TextBoxInjectAngle = New System.Windows.Forms.TextBox()
        Me.GridView = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel1.SuspendLayout
        Me.TableLayoutPanel2.SuspendLayout
        CType(Me.GridView,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ButtonOK.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonOK.ForeColor = System.Drawing.Color.Aquamarine
        Me.ButtonOK.Location = New System.Drawing.Point(810, 343)
        Me.ButtonOK.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 2
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = false
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 71.71717!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.28283!))
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonOK, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GridView, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(891, 375)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.82569!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 59.17431!))
        Me.TableLayoutPanel2.Controls.Add(Me.LabelIntakeTemp, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxPolyIndex, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxIntakeTemp, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelPolyIndex, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelInjectAngle, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxInjectAngle, 1, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(641, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(247, 329)
        Me.TableLayoutPanel2.TabIndex = 5
        '
        'LabelIntakeTemp
        '
        Me.LabelIntakeTemp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelIntakeTemp.AutoSize = true
        Me.LabelIntakeTemp.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.LabelIntakeTemp.Location = New System.Drawing.Point(3, 47)
        Me.LabelIntakeTemp.Name = "LabelIntakeTemp"
        Me.LabelIntakeTemp.Size = New System.Drawing.Size(73, 26)
        Me.LabelIntakeTemp.TabIndex = 6
        Me.LabelIntakeTemp.Text = "Intake Temp. (Kelvin)"
        '
        'TextBoxPolyIndex
        '
        Me.TextBoxPolyIndex.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxPolyIndex.Location = New System.Drawing.Point(103, 10)
        Me.TextBoxPolyIndex.Name = "TextBoxPolyIndex"
        Me.TextBoxPolyIndex.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxPolyIndex.TabIndex = 4
        Me.TextBoxPolyIndex.Text = "1.32"
        '
        'TextBoxIntakeTemp
        '
        Me.TextBoxIntakeTemp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxIntakeTemp.Location = New System.Drawing.Point(103, 50)
        Me.TextBoxIntakeTemp.Name = "TextBoxIntakeTemp"
        Me.TextBoxIntakeTemp.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxIntakeTemp.TabIndex = 4
        Me.TextBoxIntakeTemp.Text = "300"
        '
        'LabelPolyIndex
        '
        Me.LabelPolyIndex.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelPolyIndex.AutoSize = true
        Me.LabelPolyIndex.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.LabelPolyIndex.Location = New System.Drawing.Point(3, 13)
        Me.LabelPolyIndex.Name = "LabelPolyIndex"
        Me.LabelPolyIndex.Size = New System.Drawing.Size(88, 13)
        Me.LabelPolyIndex.TabIndex = 5
        Me.LabelPolyIndex.Text = "Polytrophic Index"
        '
        'LabelInjectAngle
        '
        Me.LabelInjectAngle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelInjectAngle.AutoSize = true
        Me.LabelInjectAngle.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.LabelInjectAngle.Location = New System.Drawing.Point(3, 93)
        Me.LabelInjectAngle.Name = "LabelInjectAngle"
        Me.LabelInjectAngle.Size = New System.Drawing.Size(77, 13)
        Me.LabelInjectAngle.TabIndex = 6
        Me.LabelInjectAngle.Text = "Injection Angle"
        '
        'TextBoxInjectAngle
        '
        Me.TextBoxInjectAngle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBoxInjectAngle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxInjectAngle.Location = New System.Drawing.Point(103, 90)
        Me.TextBoxInjectAngle.Name = "TextBoxInjectAngle"
        Me.TextBoxInjectAngle.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxInjectAngle.TabIndex = 4
        Me.TextBoxInjectAngle.Text = "0"
        '
        'GridView
        '
        Me.GridView.AllowUserToAddRows = false
        Me.GridView.AllowUserToDeleteRows = false
        Me.GridView.BackgroundColor = System.Drawing.SystemColors.ActiveBorder
        Me.GridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ControlDarkDark
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.GridView.ColumnHeadersHeight = 26
        Me.GridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.ActiveBorder
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GridView.DefaultCellStyle = DataGridViewCellStyle2
        Me.GridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridView.EnableHeadersVisualStyles = false
        Me.GridView.GridColor = System.Drawing.SystemColors.Control
        Me.GridView.Location = New System.Drawing.Point(3, 3)
        Me.GridView.Name = "GridView"
        Me.GridView.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ControlDarkDark
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.GridView.RowHeadersVisible = false
        Me.GridView.RowHeadersWidth = 10
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.ControlDark
        Me.GridView.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.GridView.Size = New System.Drawing.Size(632, 329)
        Me.GridView.TabIndex = 5
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        '
        'GraphView
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ClientSize = New System.Drawing.Size(897, 381)
        Me.ControlBox = false
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "GraphView"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Graph to View"
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.TableLayoutPanel2.ResumeLayout(false)
        Me.TableLayoutPanel2.PerformLayout
        CType(Me.GridView,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBoxPolyIndex As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBoxIntakeTemp As System.Windows.Forms.TextBox
    Friend WithEvents GridView As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
   Friend WithEvents LabelIntakeTemp As Label
   Friend WithEvents LabelPolyIndex As Label
   Friend WithEvents LabelInjectAngle As Label
   Friend WithEvents TextBoxInjectAngle As TextBox

End Class
