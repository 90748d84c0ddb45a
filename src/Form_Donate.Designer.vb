<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Donate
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_Donate = New System.Windows.Forms.Label
        Me.Button_Donate = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label_Donate
        '
        Me.Label_Donate.BackColor = System.Drawing.Color.White
        Me.Label_Donate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Donate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Donate.Location = New System.Drawing.Point(12, 9)
        Me.Label_Donate.Name = "Label_Donate"
        Me.Label_Donate.Padding = New System.Windows.Forms.Padding(3)
        Me.Label_Donate.Size = New System.Drawing.Size(386, 120)
        Me.Label_Donate.TabIndex = 0
        Me.Label_Donate.Text = "The software is free. Donations pay for the wallpaper lists and the site that serves them, and for new versions." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The button below opens the donation page of our site."
        '
        'Button_Donate
        '
        Me.Button_Donate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Donate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Donate.Location = New System.Drawing.Point(117, 140)
        Me.Button_Donate.Name = "Button_Donate"
        Me.Button_Donate.Size = New System.Drawing.Size(177, 34)
        Me.Button_Donate.TabIndex = 1
        Me.Button_Donate.Text = "Donate"
        Me.Button_Donate.UseVisualStyleBackColor = True
        '
        'Form_Donate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(410, 186)
        Me.Controls.Add(Me.Button_Donate)
        Me.Controls.Add(Me.Label_Donate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Donate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Donate and register"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Donate As System.Windows.Forms.Label
    Friend WithEvents Button_Donate As System.Windows.Forms.Button
End Class
