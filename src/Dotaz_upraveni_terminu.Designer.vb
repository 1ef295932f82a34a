<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dotaz_upraveni_terminu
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
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.upravit_terminy_button = New System.Windows.Forms.Button()
        Me.usporadani_button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 29)
        Me.Label1.TabIndex = 0
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(112, 25)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(557, 236)
        Me.RichTextBox1.TabIndex = 1
        Me.RichTextBox1.Text = "Chcete upravit termíny, nebo chcete provést uspořádání tak, aby bylo co nejmenší z" &
    "poždění?"
        '
        'upravit_terminy_button
        '
        Me.upravit_terminy_button.Location = New System.Drawing.Point(112, 313)
        Me.upravit_terminy_button.Name = "upravit_terminy_button"
        Me.upravit_terminy_button.Size = New System.Drawing.Size(236, 104)
        Me.upravit_terminy_button.TabIndex = 2
        Me.upravit_terminy_button.Text = "Upravit termíny"
        Me.upravit_terminy_button.UseVisualStyleBackColor = True
        '
        'usporadani_button
        '
        Me.usporadani_button.Location = New System.Drawing.Point(428, 313)
        Me.usporadani_button.Name = "usporadani_button"
        Me.usporadani_button.Size = New System.Drawing.Size(241, 104)
        Me.usporadani_button.TabIndex = 3
        Me.usporadani_button.Text = "Provést uspořádání"
        Me.usporadani_button.UseVisualStyleBackColor = True
        '
        'Dotaz_upraveni_terminu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(14.0!, 29.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.usporadani_button)
        Me.Controls.Add(Me.upravit_terminy_button)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Dotaz_upraveni_terminu"
        Me.Text = "Dotaz_upraveni_terminu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents upravit_terminy_button As Button
    Friend WithEvents usporadani_button As Button
End Class
