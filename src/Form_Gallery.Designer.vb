<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Gallery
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Gallery))
        Me.Button_Refresh_Gallery = New System.Windows.Forms.Button()
        Me.Panel_Gallery = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label_SaveImg = New System.Windows.Forms.Label()
        Me.PB_Dwl = New System.Windows.Forms.PictureBox()
        Me.Label_Line = New System.Windows.Forms.Label()
        Me.ProgressBar_Dwl = New System.Windows.Forms.ProgressBar()
        Me.CB_Category = New System.Windows.Forms.ComboBox()
        Me.Button_Open_WDir = New System.Windows.Forms.Button()
        Me.Button_Stop = New System.Windows.Forms.Button()
        Me.Label_CatInfo = New System.Windows.Forms.Label()
        Me.Button_GroupBy = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel_Wallpapers_Category = New System.Windows.Forms.Panel()
        Me.Label_SaveImage = New System.Windows.Forms.Label()
        Me.Label_mydailywallpapercom = New System.Windows.Forms.Label()
        Me.Panel_Gallery.SuspendLayout()
        CType(Me.PB_Dwl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button_Refresh_Gallery
        '
        Me.Button_Refresh_Gallery.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Refresh_Gallery.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button_Refresh_Gallery.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Refresh_Gallery.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.Button_Refresh_Gallery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Refresh_Gallery.Location = New System.Drawing.Point(571, 143)
        Me.Button_Refresh_Gallery.Name = "Button_Refresh_Gallery"
        Me.Button_Refresh_Gallery.Size = New System.Drawing.Size(237, 23)
        Me.Button_Refresh_Gallery.TabIndex = 0
        Me.Button_Refresh_Gallery.Text = "Download next goup of random wallpapers"
        Me.Button_Refresh_Gallery.UseVisualStyleBackColor = False
        '
        'Panel_Gallery
        '
        Me.Panel_Gallery.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Panel_Gallery.AutoScroll = True
        Me.Panel_Gallery.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Gallery.Controls.Add(Me.Label1)
        Me.Panel_Gallery.Controls.Add(Me.Label_SaveImg)
        Me.Panel_Gallery.Location = New System.Drawing.Point(8, 168)
        Me.Panel_Gallery.Name = "Panel_Gallery"
        Me.Panel_Gallery.Size = New System.Drawing.Size(797, 372)
        Me.Panel_Gallery.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(0, 154)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(797, 20)
        Me.Label1.TabIndex = 132
        Me.Label1.Text = "Click on a category to view images."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label_SaveImg
        '
        Me.Label_SaveImg.BackColor = System.Drawing.Color.Transparent
        Me.Label_SaveImg.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_SaveImg.ForeColor = System.Drawing.Color.Black
        Me.Label_SaveImg.Location = New System.Drawing.Point(0, 215)
        Me.Label_SaveImg.Name = "Label_SaveImg"
        Me.Label_SaveImg.Size = New System.Drawing.Size(797, 26)
        Me.Label_SaveImg.TabIndex = 135
        Me.Label_SaveImg.Text = "If you want only save an image without setting it as a wallpaper, right click on " & _
            "it."
        Me.Label_SaveImg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_SaveImg.Visible = False
        '
        'PB_Dwl
        '
        Me.PB_Dwl.BackColor = System.Drawing.Color.DodgerBlue
        Me.PB_Dwl.Image = CType(resources.GetObject("PB_Dwl.Image"), System.Drawing.Image)
        Me.PB_Dwl.Location = New System.Drawing.Point(503, -68)
        Me.PB_Dwl.Name = "PB_Dwl"
        Me.PB_Dwl.Size = New System.Drawing.Size(150, 84)
        Me.PB_Dwl.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Dwl.TabIndex = 132
        Me.PB_Dwl.TabStop = False
        Me.PB_Dwl.Visible = False
        '
        'Label_Line
        '
        Me.Label_Line.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Line.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Line.ForeColor = System.Drawing.Color.Black
        Me.Label_Line.Location = New System.Drawing.Point(5, 34)
        Me.Label_Line.Name = "Label_Line"
        Me.Label_Line.Size = New System.Drawing.Size(797, 5)
        Me.Label_Line.TabIndex = 127
        Me.Label_Line.Visible = False
        '
        'ProgressBar_Dwl
        '
        Me.ProgressBar_Dwl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar_Dwl.Location = New System.Drawing.Point(5, 526)
        Me.ProgressBar_Dwl.Name = "ProgressBar_Dwl"
        Me.ProgressBar_Dwl.Size = New System.Drawing.Size(576, 16)
        Me.ProgressBar_Dwl.TabIndex = 133
        Me.ProgressBar_Dwl.Visible = False
        '
        'CB_Category
        '
        Me.CB_Category.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Category.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_Category.FormattingEnabled = True
        Me.CB_Category.Location = New System.Drawing.Point(-8, 112)
        Me.CB_Category.Name = "CB_Category"
        Me.CB_Category.Size = New System.Drawing.Size(325, 21)
        Me.CB_Category.TabIndex = 134
        Me.CB_Category.Visible = False
        '
        'Button_Open_WDir
        '
        Me.Button_Open_WDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Open_WDir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Open_WDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Open_WDir.Location = New System.Drawing.Point(689, 522)
        Me.Button_Open_WDir.Name = "Button_Open_WDir"
        Me.Button_Open_WDir.Size = New System.Drawing.Size(119, 23)
        Me.Button_Open_WDir.TabIndex = 136
        Me.Button_Open_WDir.Text = "Open local directory"
        Me.Button_Open_WDir.UseVisualStyleBackColor = True
        '
        'Button_Stop
        '
        Me.Button_Stop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Stop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Stop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Stop.Location = New System.Drawing.Point(586, 522)
        Me.Button_Stop.Name = "Button_Stop"
        Me.Button_Stop.Size = New System.Drawing.Size(99, 23)
        Me.Button_Stop.TabIndex = 137
        Me.Button_Stop.Text = "Stop download"
        Me.Button_Stop.UseVisualStyleBackColor = True
        Me.Button_Stop.Visible = False
        '
        'Label_CatInfo
        '
        Me.Label_CatInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_CatInfo.BackColor = System.Drawing.Color.Transparent
        Me.Label_CatInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_CatInfo.ForeColor = System.Drawing.Color.Black
        Me.Label_CatInfo.Location = New System.Drawing.Point(5, 146)
        Me.Label_CatInfo.Name = "Label_CatInfo"
        Me.Label_CatInfo.Size = New System.Drawing.Size(539, 16)
        Me.Label_CatInfo.TabIndex = 138
        Me.Label_CatInfo.Text = "Wallpapers in this category: 99.999. Showing images with resolution >= 1920"
        '
        'Button_GroupBy
        '
        Me.Button_GroupBy.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_GroupBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_GroupBy.Location = New System.Drawing.Point(18, 0)
        Me.Button_GroupBy.Name = "Button_GroupBy"
        Me.Button_GroupBy.Size = New System.Drawing.Size(164, 21)
        Me.Button_GroupBy.TabIndex = 144
        Me.Button_GroupBy.Tag = "C"
        Me.Button_GroupBy.Text = "Re-group by: site"
        Me.Button_GroupBy.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(26, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 13)
        Me.Label8.TabIndex = 142
        Me.Label8.Text = "Wallpapers categories"
        Me.Label8.Visible = False
        '
        'Panel_Wallpapers_Category
        '
        Me.Panel_Wallpapers_Category.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_Wallpapers_Category.AutoScroll = True
        Me.Panel_Wallpapers_Category.BackColor = System.Drawing.Color.Lavender
        Me.Panel_Wallpapers_Category.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Wallpapers_Category.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Wallpapers_Category.Location = New System.Drawing.Point(5, 10)
        Me.Panel_Wallpapers_Category.Name = "Panel_Wallpapers_Category"
        Me.Panel_Wallpapers_Category.Size = New System.Drawing.Size(803, 131)
        Me.Panel_Wallpapers_Category.TabIndex = 141
        '
        'Label_SaveImage
        '
        Me.Label_SaveImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_SaveImage.BackColor = System.Drawing.Color.Transparent
        Me.Label_SaveImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_SaveImage.ForeColor = System.Drawing.Color.Black
        Me.Label_SaveImage.Location = New System.Drawing.Point(7, 525)
        Me.Label_SaveImage.Name = "Label_SaveImage"
        Me.Label_SaveImage.Size = New System.Drawing.Size(574, 20)
        Me.Label_SaveImage.TabIndex = 145
        Me.Label_SaveImage.Text = "[LEFT CLICK] set image as wallpaper - [RIGHT CLICK] view image in full size"
        Me.Label_SaveImage.Visible = False
        '
        'Label_mydailywallpapercom
        '
        Me.Label_mydailywallpapercom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_mydailywallpapercom.BackColor = System.Drawing.Color.Gold
        Me.Label_mydailywallpapercom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_mydailywallpapercom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_mydailywallpapercom.ForeColor = System.Drawing.Color.Black
        Me.Label_mydailywallpapercom.Location = New System.Drawing.Point(386, 1)
        Me.Label_mydailywallpapercom.Name = "Label_mydailywallpapercom"
        Me.Label_mydailywallpapercom.Size = New System.Drawing.Size(391, 15)
        Me.Label_mydailywallpapercom.TabIndex = 146
        Me.Label_mydailywallpapercom.Text = "Visit our site: www.hd-backgrounds.example - only HD and quality images!"
        Me.Label_mydailywallpapercom.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Form_Gallery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(814, 546)
        Me.Controls.Add(Me.Label_mydailywallpapercom)
        Me.Controls.Add(Me.Label_SaveImage)
        Me.Controls.Add(Me.Button_Stop)
        Me.Controls.Add(Me.Button_Open_WDir)
        Me.Controls.Add(Me.ProgressBar_Dwl)
        Me.Controls.Add(Me.Button_GroupBy)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label_CatInfo)
        Me.Controls.Add(Me.CB_Category)
        Me.Controls.Add(Me.PB_Dwl)
        Me.Controls.Add(Me.Label_Line)
        Me.Controls.Add(Me.Panel_Gallery)
        Me.Controls.Add(Me.Button_Refresh_Gallery)
        Me.Controls.Add(Me.Panel_Wallpapers_Category)
        Me.MinimumSize = New System.Drawing.Size(820, 580)
        Me.Name = "Form_Gallery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wallpapers Gallery - Left click on an image to set it as a wallpaper"
        Me.Panel_Gallery.ResumeLayout(False)
        CType(Me.PB_Dwl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button_Refresh_Gallery As System.Windows.Forms.Button
    Friend WithEvents Panel_Gallery As System.Windows.Forms.Panel
    Friend WithEvents PB_Dwl As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Line As System.Windows.Forms.Label
    Friend WithEvents ProgressBar_Dwl As System.Windows.Forms.ProgressBar
    Friend WithEvents CB_Category As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label_SaveImg As System.Windows.Forms.Label
    Friend WithEvents Button_Open_WDir As System.Windows.Forms.Button
    Friend WithEvents Button_Stop As System.Windows.Forms.Button
    Friend WithEvents Label_CatInfo As System.Windows.Forms.Label
    Friend WithEvents Button_GroupBy As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel_Wallpapers_Category As System.Windows.Forms.Panel
    Friend WithEvents Label_SaveImage As System.Windows.Forms.Label
    Friend WithEvents Label_mydailywallpapercom As System.Windows.Forms.Label
End Class
