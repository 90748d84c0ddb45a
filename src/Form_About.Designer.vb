<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_About
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label_Title = New System.Windows.Forms.Label
        Me.Label_C = New System.Windows.Forms.Label
        Me.Label_Icon1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label_Title
        '
        Me.Label_Title.BackColor = System.Drawing.Color.Transparent
        Me.Label_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Title.ForeColor = System.Drawing.Color.Black
        Me.Label_Title.Location = New System.Drawing.Point(12, 7)
        Me.Label_Title.Name = "Label_Title"
        Me.Label_Title.Size = New System.Drawing.Size(549, 22)
        Me.Label_Title.TabIndex = 6
        Me.Label_Title.Text = "Label_Title"
        Me.Label_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_C
        '
        Me.Label_C.BackColor = System.Drawing.Color.Transparent
        Me.Label_C.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_C.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_C.ForeColor = System.Drawing.Color.Black
        Me.Label_C.Location = New System.Drawing.Point(12, 34)
        Me.Label_C.Name = "Label_C"
        Me.Label_C.Size = New System.Drawing.Size(549, 18)
        Me.Label_C.TabIndex = 7
        Me.Label_C.Text = "(C)"
        Me.Label_C.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Icon1
        '
        Me.Label_Icon1.BackColor = System.Drawing.Color.Transparent
        Me.Label_Icon1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Icon1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Icon1.ForeColor = System.Drawing.Color.Black
        Me.Label_Icon1.Location = New System.Drawing.Point(115, 75)
        Me.Label_Icon1.Name = "Label_Icon1"
        Me.Label_Icon1.Size = New System.Drawing.Size(450, 33)
        Me.Label_Icon1.TabIndex = 8
        Me.Label_Icon1.Text = "Wallpapers downloaded from various sources." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click here for more info."
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 18)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Wallpapers by:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Form_About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(573, 117)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label_Icon1)
        Me.Controls.Add(Me.Label_C)
        Me.Controls.Add(Me.Label_Title)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_About"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Title As System.Windows.Forms.Label
    Friend WithEvents Label_C As System.Windows.Forms.Label
    Friend WithEvents Label_Icon1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
