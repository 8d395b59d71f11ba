<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormGraph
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Me.ChartGraph = New System.Windows.Forms.DataVisualization.Charting.Chart()
        CType(Me.ChartGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ChartGraph
        '
        ChartArea1.Name = "ChartArea1"
        Me.ChartGraph.ChartAreas.Add(ChartArea1)
        Me.ChartGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Name = "Legend1"
        Me.ChartGraph.Legends.Add(Legend1)
        Me.ChartGraph.Location = New System.Drawing.Point(0, 0)
        Me.ChartGraph.Name = "ChartGraph"
        Me.ChartGraph.Size = New System.Drawing.Size(640, 400)
        Me.ChartGraph.TabIndex = 0
        '
        'FormGraph
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 400)
        Me.Controls.Add(Me.ChartGraph)
        Me.Name = "FormGraph"
        Me.Text = "Graph"
        CType(Me.ChartGraph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ChartGraph As System.Windows.Forms.DataVisualization.Charting.Chart
End Class
