<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Kombinace_zakazek = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Stroj_pracdoba = New System.Windows.Forms.TextBox()
        Me.DobaVyroby = New System.Windows.Forms.DataGridView()
        Me.Doba_termin_OK = New System.Windows.Forms.Button()
        Me.Graf_show_button = New System.Windows.Forms.Button()
        Me.Button_optimalizace = New System.Windows.Forms.Button()
        CType(Me.DobaVyroby, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(354, 7)
        Me.Button1.Margin = New System.Windows.Forms.Padding(1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(57, 20)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Kombinace_zakazek
        '
        Me.Kombinace_zakazek.Enabled = False
        Me.Kombinace_zakazek.Location = New System.Drawing.Point(34, 25)
        Me.Kombinace_zakazek.Margin = New System.Windows.Forms.Padding(1)
        Me.Kombinace_zakazek.Multiline = True
        Me.Kombinace_zakazek.Name = "Kombinace_zakazek"
        Me.Kombinace_zakazek.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Kombinace_zakazek.Size = New System.Drawing.Size(425, 30)
        Me.Kombinace_zakazek.TabIndex = 2
        Me.Kombinace_zakazek.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 11)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(249, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Počet hodin, které stroj denně vyrábí (max 24 hod):"
        Me.Label1.Visible = False
        '
        'Stroj_pracdoba
        '
        Me.Stroj_pracdoba.Enabled = False
        Me.Stroj_pracdoba.Location = New System.Drawing.Point(282, 8)
        Me.Stroj_pracdoba.Margin = New System.Windows.Forms.Padding(1)
        Me.Stroj_pracdoba.Name = "Stroj_pracdoba"
        Me.Stroj_pracdoba.Size = New System.Drawing.Size(56, 20)
        Me.Stroj_pracdoba.TabIndex = 4
        Me.Stroj_pracdoba.Visible = False
        '
        'DobaVyroby
        '
        Me.DobaVyroby.AllowUserToAddRows = False
        Me.DobaVyroby.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DobaVyroby.Enabled = False
        Me.DobaVyroby.Location = New System.Drawing.Point(34, 46)
        Me.DobaVyroby.Margin = New System.Windows.Forms.Padding(1)
        Me.DobaVyroby.Name = "DobaVyroby"
        Me.DobaVyroby.RowTemplate.Height = 37
        Me.DobaVyroby.Size = New System.Drawing.Size(443, 601)
        Me.DobaVyroby.TabIndex = 5
        Me.DobaVyroby.Visible = False
        '
        'Doba_termin_OK
        '
        Me.Doba_termin_OK.Enabled = False
        Me.Doba_termin_OK.Location = New System.Drawing.Point(390, 663)
        Me.Doba_termin_OK.Margin = New System.Windows.Forms.Padding(1)
        Me.Doba_termin_OK.Name = "Doba_termin_OK"
        Me.Doba_termin_OK.Size = New System.Drawing.Size(69, 25)
        Me.Doba_termin_OK.TabIndex = 6
        Me.Doba_termin_OK.Text = "OK"
        Me.Doba_termin_OK.UseVisualStyleBackColor = True
        Me.Doba_termin_OK.Visible = False
        '
        'Graf_show_button
        '
        Me.Graf_show_button.Location = New System.Drawing.Point(34, 663)
        Me.Graf_show_button.Margin = New System.Windows.Forms.Padding(1)
        Me.Graf_show_button.Name = "Graf_show_button"
        Me.Graf_show_button.Size = New System.Drawing.Size(114, 25)
        Me.Graf_show_button.TabIndex = 7
        Me.Graf_show_button.Text = "Graf"
        Me.Graf_show_button.UseVisualStyleBackColor = True
        '
        'Button_optimalizace
        '
        Me.Button_optimalizace.Location = New System.Drawing.Point(210, 663)
        Me.Button_optimalizace.Margin = New System.Windows.Forms.Padding(1)
        Me.Button_optimalizace.Name = "Button_optimalizace"
        Me.Button_optimalizace.Size = New System.Drawing.Size(97, 25)
        Me.Button_optimalizace.TabIndex = 8
        Me.Button_optimalizace.Text = "Optimalizace"
        Me.Button_optimalizace.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(509, 698)
        Me.Controls.Add(Me.Button_optimalizace)
        Me.Controls.Add(Me.Graf_show_button)
        Me.Controls.Add(Me.Doba_termin_OK)
        Me.Controls.Add(Me.DobaVyroby)
        Me.Controls.Add(Me.Stroj_pracdoba)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Kombinace_zakazek)
        Me.Controls.Add(Me.Button1)
        Me.Margin = New System.Windows.Forms.Padding(1)
        Me.Name = "Form2"
        Me.Text = "Form2"
        CType(Me.DobaVyroby, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents Kombinace_zakazek As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Stroj_pracdoba As TextBox
    Friend WithEvents DobaVyroby As DataGridView
    Friend WithEvents Doba_termin_OK As Button
    Friend WithEvents Graf_show_button As Button
    Friend WithEvents Button_optimalizace As Button
End Class
