<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Optimalizace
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
        Me.Populace_textbox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.vaha_preserizeni = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.vaha_zpozdeni = New System.Windows.Forms.TextBox()
        Me.Start_optim = New System.Windows.Forms.Button()
        Me.Output_textbox = New System.Windows.Forms.TextBox()
        Me.Tabulka_reseni = New System.Windows.Forms.DataGridView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Kroky_textbox = New System.Windows.Forms.TextBox()
        Me.Tabulka_nejlepsich = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button_save_best = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Tolerance_textbox = New System.Windows.Forms.TextBox()
        Me.ShowDetail_button = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.NápovědaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OAplikaciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.Tabulka_reseni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tabulka_nejlepsich, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Populace_textbox
        '
        Me.Populace_textbox.Location = New System.Drawing.Point(93, 20)
        Me.Populace_textbox.Margin = New System.Windows.Forms.Padding(1)
        Me.Populace_textbox.Name = "Populace_textbox"
        Me.Populace_textbox.Size = New System.Drawing.Size(64, 20)
        Me.Populace_textbox.TabIndex = 0
        Me.Populace_textbox.Text = "10"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(180, 25)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Váha přeseřízení:"
        '
        'vaha_preserizeni
        '
        Me.vaha_preserizeni.Location = New System.Drawing.Point(276, 20)
        Me.vaha_preserizeni.Margin = New System.Windows.Forms.Padding(1)
        Me.vaha_preserizeni.Name = "vaha_preserizeni"
        Me.vaha_preserizeni.Size = New System.Drawing.Size(45, 20)
        Me.vaha_preserizeni.TabIndex = 2
        Me.vaha_preserizeni.Text = "0,1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(338, 25)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Váha zpoždění:"
        '
        'vaha_zpozdeni
        '
        Me.vaha_zpozdeni.Location = New System.Drawing.Point(422, 20)
        Me.vaha_zpozdeni.Margin = New System.Windows.Forms.Padding(1)
        Me.vaha_zpozdeni.Name = "vaha_zpozdeni"
        Me.vaha_zpozdeni.Size = New System.Drawing.Size(45, 20)
        Me.vaha_zpozdeni.TabIndex = 4
        Me.vaha_zpozdeni.Text = "0,9"
        '
        'Start_optim
        '
        Me.Start_optim.Location = New System.Drawing.Point(869, 25)
        Me.Start_optim.Margin = New System.Windows.Forms.Padding(1)
        Me.Start_optim.Name = "Start_optim"
        Me.Start_optim.Size = New System.Drawing.Size(75, 23)
        Me.Start_optim.TabIndex = 5
        Me.Start_optim.Text = "Start"
        Me.Start_optim.UseVisualStyleBackColor = True
        '
        'Output_textbox
        '
        Me.Output_textbox.Location = New System.Drawing.Point(1072, 11)
        Me.Output_textbox.Margin = New System.Windows.Forms.Padding(1)
        Me.Output_textbox.Multiline = True
        Me.Output_textbox.Name = "Output_textbox"
        Me.Output_textbox.Size = New System.Drawing.Size(61, 32)
        Me.Output_textbox.TabIndex = 6
        Me.Output_textbox.Visible = False
        '
        'Tabulka_reseni
        '
        Me.Tabulka_reseni.AllowUserToAddRows = False
        Me.Tabulka_reseni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Tabulka_reseni.Location = New System.Drawing.Point(12, 282)
        Me.Tabulka_reseni.Name = "Tabulka_reseni"
        Me.Tabulka_reseni.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.Tabulka_reseni.Size = New System.Drawing.Size(1478, 537)
        Me.Tabulka_reseni.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(34, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Populace:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(497, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Kroků do konce algoritmu:"
        '
        'Kroky_textbox
        '
        Me.Kroky_textbox.Location = New System.Drawing.Point(634, 20)
        Me.Kroky_textbox.Name = "Kroky_textbox"
        Me.Kroky_textbox.Size = New System.Drawing.Size(61, 20)
        Me.Kroky_textbox.TabIndex = 10
        Me.Kroky_textbox.Text = "30"
        '
        'Tabulka_nejlepsich
        '
        Me.Tabulka_nejlepsich.AllowUserToAddRows = False
        Me.Tabulka_nejlepsich.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Tabulka_nejlepsich.Location = New System.Drawing.Point(12, 82)
        Me.Tabulka_nejlepsich.Name = "Tabulka_nejlepsich"
        Me.Tabulka_nejlepsich.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.Tabulka_nejlepsich.Size = New System.Drawing.Size(1478, 150)
        Me.Tabulka_nejlepsich.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 257)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(141, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Tabulka konečné populace:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 63)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(188, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Tabulka pro uložení nejlepších řešení"
        '
        'Button_save_best
        '
        Me.Button_save_best.Location = New System.Drawing.Point(800, 247)
        Me.Button_save_best.Name = "Button_save_best"
        Me.Button_save_best.Size = New System.Drawing.Size(233, 23)
        Me.Button_save_best.TabIndex = 14
        Me.Button_save_best.Text = "Uložit nejlepší hodnotu do tabulky"
        Me.Button_save_best.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1063, 247)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(174, 23)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "Vymazat Tabulku"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(264, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(364, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Tolerance zpoždění (o kolik je možné přesáhnout termín bez postihu) [hod]:"
        '
        'Tolerance_textbox
        '
        Me.Tolerance_textbox.Location = New System.Drawing.Point(634, 60)
        Me.Tolerance_textbox.Name = "Tolerance_textbox"
        Me.Tolerance_textbox.Size = New System.Drawing.Size(61, 20)
        Me.Tolerance_textbox.TabIndex = 17
        Me.Tolerance_textbox.Text = "0"
        '
        'ShowDetail_button
        '
        Me.ShowDetail_button.Location = New System.Drawing.Point(375, 247)
        Me.ShowDetail_button.Name = "ShowDetail_button"
        Me.ShowDetail_button.Size = New System.Drawing.Size(339, 23)
        Me.ShowDetail_button.TabIndex = 18
        Me.ShowDetail_button.Text = "Zobrazit detaily zakázek pro nejlepší řešení"
        Me.ShowDetail_button.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NápovědaToolStripMenuItem, Me.OAplikaciToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1502, 24)
        Me.MenuStrip1.TabIndex = 19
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
        'Optimalizace
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1502, 831)
        Me.Controls.Add(Me.ShowDetail_button)
        Me.Controls.Add(Me.Tolerance_textbox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button_save_best)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Tabulka_nejlepsich)
        Me.Controls.Add(Me.Kroky_textbox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Tabulka_reseni)
        Me.Controls.Add(Me.Output_textbox)
        Me.Controls.Add(Me.Start_optim)
        Me.Controls.Add(Me.vaha_zpozdeni)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.vaha_preserizeni)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Populace_textbox)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(1)
        Me.Name = "Optimalizace"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Optimalizace"
        CType(Me.Tabulka_reseni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tabulka_nejlepsich, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Populace_textbox As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents vaha_preserizeni As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents vaha_zpozdeni As TextBox
    Friend WithEvents Start_optim As Button
    Friend WithEvents Output_textbox As TextBox
    Friend WithEvents Tabulka_reseni As DataGridView
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Kroky_textbox As TextBox
    Friend WithEvents Tabulka_nejlepsich As DataGridView
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Button_save_best As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents Tolerance_textbox As TextBox
    Friend WithEvents ShowDetail_button As Button
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents NápovědaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OAplikaciToolStripMenuItem As ToolStripMenuItem
End Class
