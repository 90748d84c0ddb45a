''' <summary>
''' Donation window: on load it takes the main form's icon and a titled caption, and its button
''' opens the site's donate page, then closes.
''' </summary>
Public Class Form_Donate

    Private Sub Form_Donate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = Form_Main.Icon
        Me.Text = PRG_Name & " - Donate and register"
    End Sub

    Private Sub Button_Donate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Donate.Click
        my_Open(WEB_Site_URL & "/donate.html")
        Me.Close()
    End Sub

End Class
