<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Zakazky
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
        Me.DB_open_button = New System.Windows.Forms.Button()
        Me.Zakazky_tabulka = New System.Windows.Forms.DataGridView()
        Me.Vyrobky_tabulka = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Vyber_uzke_misto = New System.Windows.Forms.ComboBox()
        Me.Create_matrix_button = New System.Windows.Forms.Button()
        Me.Serizovaci_tabulka = New System.Windows.Forms.DataGridView()
        Me.Poradi_zakazek_textbox = New System.Windows.Forms.TextBox()
        Me.Datum_zacatku = New System.Windows.Forms.DateTimePicker()
        Me.Optimalizace_button = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.miHelpZakazky = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAbout = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.Zakazky_tabulka, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Vyrobky_tabulka, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Serizovaci_tabulka, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DB_open_button
        '
        Me.DB_open_button.Location = New System.Drawing.Point(124, 28)
        Me.DB_open_button.Name = "DB_open_button"
        Me.DB_open_button.Size = New System.Drawing.Size(192, 23)
        Me.DB_open_button.TabIndex = 0
        Me.DB_open_button.Text = "Otevřít databázi"
        Me.DB_open_button.UseVisualStyleBackColor = True
        '
        'Zakazky_tabulka
        '
        Me.Zakazky_tabulka.AllowUserToAddRows = False
        Me.Zakazky_tabulka.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Zakazky_tabulka.Location = New System.Drawing.Point(12, 59)
        Me.Zakazky_tabulka.Name = "Zakazky_tabulka"
        Me.Zakazky_tabulka.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.Zakazky_tabulka.Size = New System.Drawing.Size(730, 236)
        Me.Zakazky_tabulka.TabIndex = 1
        '
        'Vyrobky_tabulka
        '
        Me.Vyrobky_tabulka.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Vyrobky_tabulka.Location = New System.Drawing.Point(12, 301)
        Me.Vyrobky_tabulka.Name = "Vyrobky_tabulka"
        Me.Vyrobky_tabulka.Size = New System.Drawing.Size(730, 63)
        Me.Vyrobky_tabulka.TabIndex = 2
        Me.Vyrobky_tabulka.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Zakázky:"
        '
        'Vyber_uzke_misto
        '
        Me.Vyber_uzke_misto.FormattingEnabled = True
        Me.Vyber_uzke_misto.Location = New System.Drawing.Point(79, 364)
        Me.Vyber_uzke_misto.Name = "Vyber_uzke_misto"
        Me.Vyber_uzke_misto.Size = New System.Drawing.Size(121, 21)
        Me.Vyber_uzke_misto.TabIndex = 5
        '
        'Create_matrix_button
        '
        Me.Create_matrix_button.Location = New System.Drawing.Point(206, 364)
        Me.Create_matrix_button.Name = "Create_matrix_button"
        Me.Create_matrix_button.Size = New System.Drawing.Size(75, 23)
        Me.Create_matrix_button.TabIndex = 6
        Me.Create_matrix_button.Text = "Vybrat"
        Me.Create_matrix_button.UseVisualStyleBackColor = True
        '
        'Serizovaci_tabulka
        '
        Me.Serizovaci_tabulka.AllowUserToAddRows = False
        Me.Serizovaci_tabulka.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Serizovaci_tabulka.Location = New System.Drawing.Point(12, 421)
        Me.Serizovaci_tabulka.Name = "Serizovaci_tabulka"
        Me.Serizovaci_tabulka.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.Serizovaci_tabulka.Size = New System.Drawing.Size(730, 210)
        Me.Serizovaci_tabulka.TabIndex = 7
        '
        'Poradi_zakazek_textbox
        '
        Me.Poradi_zakazek_textbox.Location = New System.Drawing.Point(12, 637)
        Me.Poradi_zakazek_textbox.Multiline = True
        Me.Poradi_zakazek_textbox.Name = "Poradi_zakazek_textbox"
        Me.Poradi_zakazek_textbox.Size = New System.Drawing.Size(730, 130)
        Me.Poradi_zakazek_textbox.TabIndex = 8
        '
        'Datum_zacatku
        '
        Me.Datum_zacatku.CustomFormat = "dd. MM. yyyy HH:mm:ss"
        Me.Datum_zacatku.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Datum_zacatku.Location = New System.Drawing.Point(103, 810)
        Me.Datum_zacatku.Name = "Datum_zacatku"
        Me.Datum_zacatku.Size = New System.Drawing.Size(200, 20)
        Me.Datum_zacatku.TabIndex = 9
        '
        'Optimalizace_button
        '
        Me.Optimalizace_button.Location = New System.Drawing.Point(329, 807)
        Me.Optimalizace_button.Name = "Optimalizace_button"
        Me.Optimalizace_button.Size = New System.Drawing.Size(75, 23)
        Me.Optimalizace_button.TabIndex = 10
        Me.Optimalizace_button.Text = "Optimalizace"
        Me.Optimalizace_button.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 367)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Úzké místo"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 402)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Seřizovací matice:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 781)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Parametry optimalizace:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 810)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Datum začátku:"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miHelpZakazky, Me.miAbout})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(754, 24)
        Me.MenuStrip1.TabIndex = 15
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'miHelpZakazky
        '
        Me.miHelpZakazky.Name = "miHelpZakazky"
        Me.miHelpZakazky.Size = New System.Drawing.Size(73, 20)
        Me.miHelpZakazky.Text = "Nápověda"
        '
        'miAbout
        '
        Me.miAbout.Name = "miAbout"
        Me.miAbout.Size = New System.Drawing.Size(71, 20)
        Me.miAbout.Text = "O aplikaci"
        '
        'Zakazky
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(754, 870)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Optimalizace_button)
        Me.Controls.Add(Me.Datum_zacatku)
        Me.Controls.Add(Me.Poradi_zakazek_textbox)
        Me.Controls.Add(Me.Serizovaci_tabulka)
        Me.Controls.Add(Me.Create_matrix_button)
        Me.Controls.Add(Me.Vyber_uzke_misto)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Vyrobky_tabulka)
        Me.Controls.Add(Me.Zakazky_tabulka)
        Me.Controls.Add(Me.DB_open_button)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Zakazky"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Zakazky"
        CType(Me.Zakazky_tabulka, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Vyrobky_tabulka, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Serizovaci_tabulka, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DB_open_button As Button
    Friend WithEvents Zakazky_tabulka As DataGridView
    Friend WithEvents Vyrobky_tabulka As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Vyber_uzke_misto As ComboBox
    Friend WithEvents Create_matrix_button As Button
    Friend WithEvents Serizovaci_tabulka As DataGridView
    Friend WithEvents Poradi_zakazek_textbox As TextBox
    Friend WithEvents Datum_zacatku As DateTimePicker
    Friend WithEvents Optimalizace_button As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents miHelpZakazky As ToolStripMenuItem
    Friend WithEvents miAbout As ToolStripMenuItem
End Class
