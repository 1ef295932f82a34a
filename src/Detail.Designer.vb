<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Detail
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.DetailReseni = New System.Windows.Forms.DataGridView()
        Me.Graf_reseni = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Reseni_textbox = New System.Windows.Forms.TextBox()
        Me.Add_solution_button = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.NápovědaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OAplikaciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.DetailReseni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Graf_reseni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DetailReseni
        '
        Me.DetailReseni.AllowUserToAddRows = False
        Me.DetailReseni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DetailReseni.Location = New System.Drawing.Point(41, 36)
        Me.DetailReseni.Name = "DetailReseni"
        Me.DetailReseni.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.DetailReseni.Size = New System.Drawing.Size(990, 282)
        Me.DetailReseni.TabIndex = 0
        '
        'Graf_reseni
        '
        ChartArea2.AxisY.Title = "čas [h]"
        ChartArea2.Name = "ChartArea1"
        Me.Graf_reseni.ChartAreas.Add(ChartArea2)
        legend2.Name = "Legend1"
        Me.Graf_reseni.Legends.Add(legend2)
        Me.Graf_reseni.Location = New System.Drawing.Point(41, 335)
        Me.Graf_reseni.Name = "Graf_reseni"
        series2.ChartArea = "ChartArea1"
        series2.Legend = "Legend1"
        series2.Name = "Series1"
        Me.Graf_reseni.Series.Add(series2)
        Me.Graf_reseni.Size = New System.Drawing.Size(990, 217)
        Me.Graf_reseni.TabIndex = 1
        Me.Graf_reseni.Text = "Chart1"
        '
        'Reseni_textbox
        '
        Me.Reseni_textbox.Location = New System.Drawing.Point(659, 309)
        Me.Reseni_textbox.Name = "Reseni_textbox"
        Me.Reseni_textbox.Size = New System.Drawing.Size(149, 20)
        Me.Reseni_textbox.TabIndex = 2
        '
        'Add_solution_button
        '
        Me.Add_solution_button.Location = New System.Drawing.Point(838, 309)
        Me.Add_solution_button.Name = "Add_solution_button"
        Me.Add_solution_button.Size = New System.Drawing.Size(146, 23)
        Me.Add_solution_button.TabIndex = 3
        Me.Add_solution_button.Text = "Přidat řešení"
        Me.Add_solution_button.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NápovědaToolStripMenuItem, Me.OAplikaciToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1075, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'NápovědaToolStripMenuItem
        '
        Me.NápovědaToolStripMenuItem.Name = "NápovědaToolStripMenuItem"
        Me.NápovědaToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.NápovědaToolStripMenuItem.Text = "Nápověda"
        '
        'OAplikaciToolStripMenuItem
        '
        Me.OAplikaciToolStripMenuItem.Name = "OAplikaciToolStripMenuItem"
        Me.OAplikaciToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.OAplikaciToolStripMenuItem.Text = "O aplikaci"
        '
        'Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1075, 576)
        Me.Controls.Add(Me.Add_solution_button)
        Me.Controls.Add(Me.Reseni_textbox)
        Me.Controls.Add(Me.Graf_reseni)
        Me.Controls.Add(Me.DetailReseni)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Detail"
        CType(Me.DetailReseni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Graf_reseni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DetailReseni As DataGridView
    Friend WithEvents Graf_reseni As DataVisualization.Charting.Chart
    Friend WithEvents Reseni_textbox As TextBox
    Friend WithEvents Add_solution_button As Button
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents NápovědaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OAplikaciToolStripMenuItem As ToolStripMenuItem
End Class
