''' <summary>
''' Minimal dialog whose load handler only copies the main form's icon.
''' </summary>
Public Class Form_About_Walls

    Private Sub Form_About_Walls_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = Form_Main.Icon
    End Sub

End Class
