''' <summary>
''' Question dialog: every close path, whether Continue, Donate or the window's own close, clears
''' the shared DAT_Bundle_Question_Wait flag in FormClosing, and Donate shows the donation form
''' first.
''' </summary>
Public Class Form_Bundle_Q

    Private FRM_Button_Click As Boolean = False

    Private Sub Form_Bundle_Q_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DAT_Bundle_Question_Wait = False
    End Sub

    Private Sub Form_Bundle_Q_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        Me.Text = PRG_Title
        Me.Icon = Form_Main.Icon

        Me.WindowState = FormWindowState.Normal

        Label_Bundle.Text = Label_Bundle.Text.Replace("%PRGNAME%", PRG_Name)

        ' Setting TopMost and pumping pending messages raises the form above other windows;
        ' TopMost is then dropped so it does not stay pinned on top.
        Me.TopMost = True : System.Windows.Forms.Application.DoEvents()
        Me.TopMost = False

    End Sub

    Private Sub Button_Continue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Continue.Click

        Me.Close()

    End Sub

    Private Sub Button_Donate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Donate.Click

        Form_Donate.Show() : Me.Close()

    End Sub

End Class
