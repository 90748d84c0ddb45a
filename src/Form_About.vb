Public Class Form_About

    Private Sub Form_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Icon = Form_Main.Icon : Me.Text = PRG_Name + " - About"
        Label_Title.Text = PRG_Name + " v" + PRG_Version
        ' Shows the same address that clicking this label opens.
        Label_C.Text = PRG_Copyright & " - " & WEB_Site_URL

    End Sub

    Private Sub Label_C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_C.Click

        my_Open(WEB_Site_URL)

    End Sub

    Private Sub Label_Icon1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_Icon1.Click
        ' Delegates to the main form's handler, passing Nothing for both arguments.
        Form_Main.Label_About_Click(Nothing, Nothing)
    End Sub

End Class
