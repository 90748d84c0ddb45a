<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_About_Walls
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
        Me.TextBox_WallsSites = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'TextBox_WallsSites
        '
        Me.TextBox_WallsSites.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_WallsSites.Location = New System.Drawing.Point(1, 1)
        Me.TextBox_WallsSites.Multiline = True
        Me.TextBox_WallsSites.Name = "TextBox_WallsSites"
        Me.TextBox_WallsSites.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_WallsSites.Size = New System.Drawing.Size(332, 210)
        Me.TextBox_WallsSites.TabIndex = 0
        '
        'Form_About_Walls
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(334, 212)
        Me.Controls.Add(Me.TextBox_WallsSites)
        Me.Name = "Form_About_Walls"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "My Daily Wallpapers"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox_WallsSites As System.Windows.Forms.TextBox
End Class
