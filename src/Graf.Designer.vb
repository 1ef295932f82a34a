<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Graf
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.Graf1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Tabulka_hodnot = New System.Windows.Forms.DataGridView()
        Me.Tolerance_txtbox = New System.Windows.Forms.TextBox()
        Me.tolerance_button_mark = New System.Windows.Forms.Button()
        Me.tolerance_button_delete = New System.Windows.Forms.Button()
        Me.Graph_button_display_chosen = New System.Windows.Forms.Button()
        Me.Graph_button_display_all = New System.Windows.Forms.Button()
        Me.Cancel_button = New System.Windows.Forms.Button()
        Me.Pocet_radku_label = New System.Windows.Forms.Label()
        Me.Button_remove_unmarked = New System.Windows.Forms.Button()
        Me.Button_Remove_marked = New System.Windows.Forms.Button()
        Me.RB_Individual_tolerance = New System.Windows.Forms.RadioButton()
        Me.RB_Total_tolerance = New System.Windows.Forms.RadioButton()
        CType(Me.Graf1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tabulka_hodnot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Graf1
        '
        ChartArea1.AxisY.Title = "čas [h]"
        ChartArea1.Name = "ChartArea1"
        Me.Graf1.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.Graf1.Legends.Add(Legend1)
        Me.Graf1.Location = New System.Drawing.Point(11, 5)
        Me.Graf1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.Graf1.Name = "Graf1"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Přeseřízení"
        Series2.ChartArea = "ChartArea1"
        Series2.Legend = "Legend1"
        Series2.Name = "Dynamická mezera"
        Me.Graf1.Series.Add(Series1)
        Me.Graf1.Series.Add(Series2)
        Me.Graf1.Size = New System.Drawing.Size(642, 224)
        Me.Graf1.TabIndex = 0
        Me.Graf1.Text = "Graf1"
        '
        'Tabulka_hodnot
        '
        Me.Tabulka_hodnot.AllowUserToAddRows = False
        Me.Tabulka_hodnot.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Tabulka_hodnot.Location = New System.Drawing.Point(11, 240)
        Me.Tabulka_hodnot.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.Tabulka_hodnot.Name = "Tabulka_hodnot"
        Me.Tabulka_hodnot.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.Tabulka_hodnot.RowTemplate.Height = 37
        Me.Tabulka_hodnot.Size = New System.Drawing.Size(642, 194)
        Me.Tabulka_hodnot.TabIndex = 1
        '
        'Tolerance_txtbox
        '
        Me.Tolerance_txtbox.Location = New System.Drawing.Point(54, 232)
        Me.Tolerance_txtbox.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.Tolerance_txtbox.Name = "Tolerance_txtbox"
        Me.Tolerance_txtbox.Size = New System.Drawing.Size(56, 20)
        Me.Tolerance_txtbox.TabIndex = 2
        Me.Tolerance_txtbox.Text = "0"
        '
        'tolerance_button_mark
        '
        Me.tolerance_button_mark.Location = New System.Drawing.Point(121, 232)
        Me.tolerance_button_mark.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.tolerance_button_mark.Name = "tolerance_button_mark"
        Me.tolerance_button_mark.Size = New System.Drawing.Size(59, 20)
        Me.tolerance_button_mark.TabIndex = 3
        Me.tolerance_button_mark.Text = "Označit"
        Me.tolerance_button_mark.UseVisualStyleBackColor = True
        '
        'tolerance_button_delete
        '
        Me.tolerance_button_delete.Location = New System.Drawing.Point(191, 232)
        Me.tolerance_button_delete.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.tolerance_button_delete.Name = "tolerance_button_delete"
        Me.tolerance_button_delete.Size = New System.Drawing.Size(59, 20)
        Me.tolerance_button_delete.TabIndex = 4
        Me.tolerance_button_delete.Text = "Odstranit"
        Me.tolerance_button_delete.UseVisualStyleBackColor = True
        '
        'Graph_button_display_chosen
        '
        Me.Graph_button_display_chosen.Location = New System.Drawing.Point(406, 232)
        Me.Graph_button_display_chosen.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.Graph_button_display_chosen.Name = "Graph_button_display_chosen"
        Me.Graph_button_display_chosen.Size = New System.Drawing.Size(126, 20)
        Me.Graph_button_display_chosen.TabIndex = 5
        Me.Graph_button_display_chosen.Text = "Zobrazit vybrané řádky"
        Me.Graph_button_display_chosen.UseVisualStyleBackColor = True
        '
        'Graph_button_display_all
        '
        Me.Graph_button_display_all.Location = New System.Drawing.Point(549, 232)
        Me.Graph_button_display_all.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.Graph_button_display_all.Name = "Graph_button_display_all"
        Me.Graph_button_display_all.Size = New System.Drawing.Size(94, 20)
        Me.Graph_button_display_all.TabIndex = 6
        Me.Graph_button_display_all.Text = "Zobrazit vše"
        Me.Graph_button_display_all.UseVisualStyleBackColor = True
        '
        'Cancel_button
        '
        Me.Cancel_button.Location = New System.Drawing.Point(262, 232)
        Me.Cancel_button.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.Cancel_button.Name = "Cancel_button"
        Me.Cancel_button.Size = New System.Drawing.Size(59, 20)
        Me.Cancel_button.TabIndex = 7
        Me.Cancel_button.Text = "Zrušit"
        Me.Cancel_button.UseVisualStyleBackColor = True
        '
        'Pocet_radku_label
        '
        Me.Pocet_radku_label.AutoSize = True
        Me.Pocet_radku_label.Location = New System.Drawing.Point(332, 232)
        Me.Pocet_radku_label.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Pocet_radku_label.Name = "Pocet_radku_label"
        Me.Pocet_radku_label.Size = New System.Drawing.Size(39, 13)
        Me.Pocet_radku_label.TabIndex = 8
        Me.Pocet_radku_label.Text = "Label1"
        '
        'Button_remove_unmarked
        '
        Me.Button_remove_unmarked.Location = New System.Drawing.Point(483, 204)
        Me.Button_remove_unmarked.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.Button_remove_unmarked.Name = "Button_remove_unmarked"
        Me.Button_remove_unmarked.Size = New System.Drawing.Size(159, 20)
        Me.Button_remove_unmarked.TabIndex = 9
        Me.Button_remove_unmarked.Text = "Odstranit neoznačené řádky"
        Me.Button_remove_unmarked.UseVisualStyleBackColor = True
        '
        'Button_Remove_marked
        '
        Me.Button_Remove_marked.Location = New System.Drawing.Point(487, 169)
        Me.Button_Remove_marked.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.Button_Remove_marked.Name = "Button_Remove_marked"
        Me.Button_Remove_marked.Size = New System.Drawing.Size(155, 20)
        Me.Button_Remove_marked.TabIndex = 10
        Me.Button_Remove_marked.Text = "Odstranit označené řádky"
        Me.Button_Remove_marked.UseVisualStyleBackColor = True
        '
        'RB_Individual_tolerance
        '
        Me.RB_Individual_tolerance.AutoSize = True
        Me.RB_Individual_tolerance.BackColor = System.Drawing.Color.Transparent
        Me.RB_Individual_tolerance.Checked = True
        Me.RB_Individual_tolerance.Location = New System.Drawing.Point(15, 230)
        Me.RB_Individual_tolerance.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.RB_Individual_tolerance.Name = "RB_Individual_tolerance"
        Me.RB_Individual_tolerance.Size = New System.Drawing.Size(175, 17)
        Me.RB_Individual_tolerance.TabIndex = 11
        Me.RB_Individual_tolerance.TabStop = True
        Me.RB_Individual_tolerance.Text = "Tolerance jednotlivých zakázek"
        Me.RB_Individual_tolerance.UseVisualStyleBackColor = False
        '
        'RB_Total_tolerance
        '
        Me.RB_Total_tolerance.AutoSize = True
        Me.RB_Total_tolerance.BackColor = System.Drawing.Color.Transparent
        Me.RB_Total_tolerance.Location = New System.Drawing.Point(15, 248)
        Me.RB_Total_tolerance.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.RB_Total_tolerance.Name = "RB_Total_tolerance"
        Me.RB_Total_tolerance.Size = New System.Drawing.Size(173, 17)
        Me.RB_Total_tolerance.TabIndex = 12
        Me.RB_Total_tolerance.Text = "Tolerance celkového zpoždění"
        Me.RB_Total_tolerance.UseVisualStyleBackColor = False
        '
        'Graf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(657, 453)
        Me.Controls.Add(Me.RB_Total_tolerance)
        Me.Controls.Add(Me.RB_Individual_tolerance)
        Me.Controls.Add(Me.Button_Remove_marked)
        Me.Controls.Add(Me.Button_remove_unmarked)
        Me.Controls.Add(Me.Pocet_radku_label)
        Me.Controls.Add(Me.Cancel_button)
        Me.Controls.Add(Me.Graph_button_display_all)
        Me.Controls.Add(Me.Graph_button_display_chosen)
        Me.Controls.Add(Me.tolerance_button_delete)
        Me.Controls.Add(Me.tolerance_button_mark)
        Me.Controls.Add(Me.Tolerance_txtbox)
        Me.Controls.Add(Me.Tabulka_hodnot)
        Me.Controls.Add(Me.Graf1)
        Me.Margin = New System.Windows.Forms.Padding(1, 1, 1, 1)
        Me.Name = "Graf"
        Me.Text = "Graf"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Graf1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tabulka_hodnot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Graf1 As DataVisualization.Charting.Chart
    Friend WithEvents Tabulka_hodnot As DataGridView
    Friend WithEvents Tolerance_txtbox As TextBox
    Friend WithEvents tolerance_button_mark As Button
    Friend WithEvents tolerance_button_delete As Button
    Friend WithEvents Graph_button_display_chosen As Button
    Friend WithEvents Graph_button_display_all As Button
    Friend WithEvents Cancel_button As Button
    Friend WithEvents Pocet_radku_label As Label
    Friend WithEvents Button_remove_unmarked As Button
    Friend WithEvents Button_Remove_marked As Button
    Friend WithEvents RB_Individual_tolerance As RadioButton
    Friend WithEvents RB_Total_tolerance As RadioButton
End Class
