<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Uzke_misto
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PocDruhZak = New System.Windows.Forms.TextBox()
        Me.PocDruhZak_Button = New System.Windows.Forms.Button()
        Me.Matice1 = New System.Windows.Forms.DataGridView()
        Me.MaticeReady_Button = New System.Windows.Forms.Button()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RandomValues = New System.Windows.Forms.CheckBox()
        CType(Me.Matice1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 33)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Počet druhů zakázek:"
        '
        'PocDruhZak
        '
        Me.PocDruhZak.Location = New System.Drawing.Point(132, 30)
        Me.PocDruhZak.Margin = New System.Windows.Forms.Padding(1)
        Me.PocDruhZak.Name = "PocDruhZak"
        Me.PocDruhZak.Size = New System.Drawing.Size(45, 20)
        Me.PocDruhZak.TabIndex = 1
        '
        'PocDruhZak_Button
        '
        Me.PocDruhZak_Button.Location = New System.Drawing.Point(197, 26)
        Me.PocDruhZak_Button.Margin = New System.Windows.Forms.Padding(1)
        Me.PocDruhZak_Button.Name = "PocDruhZak_Button"
        Me.PocDruhZak_Button.Size = New System.Drawing.Size(63, 24)
        Me.PocDruhZak_Button.TabIndex = 2
        Me.PocDruhZak_Button.Text = "OK"
        Me.PocDruhZak_Button.UseVisualStyleBackColor = True
        '
        'Matice1
        '
        Me.Matice1.AllowUserToAddRows = False
        Me.Matice1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Matice1.Location = New System.Drawing.Point(25, 75)
        Me.Matice1.Margin = New System.Windows.Forms.Padding(1)
        Me.Matice1.Name = "Matice1"
        Me.Matice1.RowHeadersWidth = 110
        Me.Matice1.RowTemplate.Height = 37
        Me.Matice1.Size = New System.Drawing.Size(1094, 490)
        Me.Matice1.TabIndex = 3
        '
        'MaticeReady_Button
        '
        Me.MaticeReady_Button.Enabled = False
        Me.MaticeReady_Button.Location = New System.Drawing.Point(1059, 580)
        Me.MaticeReady_Button.Margin = New System.Windows.Forms.Padding(1)
        Me.MaticeReady_Button.Name = "MaticeReady_Button"
        Me.MaticeReady_Button.Size = New System.Drawing.Size(60, 28)
        Me.MaticeReady_Button.TabIndex = 4
        Me.MaticeReady_Button.Text = "OK"
        Me.MaticeReady_Button.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(284, 17)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(1)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(178, 17)
        Me.RadioButton1.TabIndex = 5
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Matice včetně stejných zakázek"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(284, 43)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(1)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(162, 17)
        Me.RadioButton2.TabIndex = 6
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Matice bez stejných zakázek"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RandomValues
        '
        Me.RandomValues.AutoSize = True
        Me.RandomValues.Location = New System.Drawing.Point(492, 17)
        Me.RandomValues.Margin = New System.Windows.Forms.Padding(1)
        Me.RandomValues.Name = "RandomValues"
        Me.RandomValues.Size = New System.Drawing.Size(195, 17)
        Me.RandomValues.TabIndex = 7
        Me.RandomValues.Text = "Naplnit matici náhodnými hodnotami"
        Me.RandomValues.UseVisualStyleBackColor = True
        '
        'Uzke_misto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1129, 618)
        Me.Controls.Add(Me.RandomValues)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.MaticeReady_Button)
        Me.Controls.Add(Me.Matice1)
        Me.Controls.Add(Me.PocDruhZak_Button)
        Me.Controls.Add(Me.PocDruhZak)
        Me.Controls.Add(Me.Label1)
        Me.Margin = New System.Windows.Forms.Padding(1)
        Me.Name = "Uzke_misto"
        Me.Text = "Form1"
        CType(Me.Matice1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents PocDruhZak As TextBox
    Friend WithEvents PocDruhZak_Button As Button
    Friend WithEvents Matice1 As DataGridView
    Friend WithEvents MaticeReady_Button As Button
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RandomValues As CheckBox
End Class
