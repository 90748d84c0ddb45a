<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Preview
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Preview))
        Me.Timer_Hide = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Show = New System.Windows.Forms.Timer(Me.components)
        Me.Label_Author = New System.Windows.Forms.Label
        Me.PB_Wallpaper = New System.Windows.Forms.PictureBox
        Me.Button_Download = New System.Windows.Forms.Button
        Me.Label_Timer = New System.Windows.Forms.Label
        Me.Label_Category = New System.Windows.Forms.Label
        Me.PB_Close = New System.Windows.Forms.PictureBox
        Me.Timer_Wait = New System.Windows.Forms.Timer(Me.components)
        Me.Label_Title = New System.Windows.Forms.Label
        Me.PB_Apply = New System.Windows.Forms.PictureBox
        Me.Button_Apply = New System.Windows.Forms.Button
        CType(Me.PB_Wallpaper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Apply, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer_Hide
        '
        Me.Timer_Hide.Interval = 10
        '
        'Timer_Show
        '
        Me.Timer_Show.Interval = 10
        '
        'Label_Author
        '
        Me.Label_Author.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_Author.BackColor = System.Drawing.Color.Transparent
        Me.Label_Author.ForeColor = System.Drawing.Color.Black
        Me.Label_Author.Location = New System.Drawing.Point(159, 23)
        Me.Label_Author.Name = "Label_Author"
        Me.Label_Author.Size = New System.Drawing.Size(172, 13)
        Me.Label_Author.TabIndex = 10
        Me.Label_Author.Text = "Author:"
        '
        'PB_Wallpaper
        '
        Me.PB_Wallpaper.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PB_Wallpaper.BackColor = System.Drawing.Color.DodgerBlue
        Me.PB_Wallpaper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_Wallpaper.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Wallpaper.Location = New System.Drawing.Point(3, 21)
        Me.PB_Wallpaper.Name = "PB_Wallpaper"
        Me.PB_Wallpaper.Size = New System.Drawing.Size(150, 84)
        Me.PB_Wallpaper.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Wallpaper.TabIndex = 130
        Me.PB_Wallpaper.TabStop = False
        Me.PB_Wallpaper.Tag = "4"
        '
        'Button_Download
        '
        Me.Button_Download.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Download.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Download.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Download.Location = New System.Drawing.Point(225, 84)
        Me.Button_Download.Name = "Button_Download"
        Me.Button_Download.Size = New System.Drawing.Size(126, 21)
        Me.Button_Download.TabIndex = 140
        Me.Button_Download.Text = "Download a new one"
        Me.Button_Download.UseVisualStyleBackColor = True
        '
        'Label_Timer
        '
        Me.Label_Timer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_Timer.BackColor = System.Drawing.Color.Transparent
        Me.Label_Timer.ForeColor = System.Drawing.Color.Black
        Me.Label_Timer.Location = New System.Drawing.Point(159, 65)
        Me.Label_Timer.Name = "Label_Timer"
        Me.Label_Timer.Size = New System.Drawing.Size(192, 13)
        Me.Label_Timer.TabIndex = 141
        Me.Label_Timer.Text = "Automatically applied in 10 seconds"
        Me.Label_Timer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label_Category
        '
        Me.Label_Category.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_Category.BackColor = System.Drawing.Color.Transparent
        Me.Label_Category.ForeColor = System.Drawing.Color.Black
        Me.Label_Category.Location = New System.Drawing.Point(159, 42)
        Me.Label_Category.Name = "Label_Category"
        Me.Label_Category.Size = New System.Drawing.Size(192, 13)
        Me.Label_Category.TabIndex = 142
        Me.Label_Category.Text = "Category:"
        '
        'PB_Close
        '
        Me.PB_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_Close.BackColor = System.Drawing.Color.Transparent
        Me.PB_Close.BackgroundImage = CType(resources.GetObject("PB_Close.BackgroundImage"), System.Drawing.Image)
        Me.PB_Close.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PB_Close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Close.Location = New System.Drawing.Point(337, 2)
        Me.PB_Close.Name = "PB_Close"
        Me.PB_Close.Size = New System.Drawing.Size(16, 16)
        Me.PB_Close.TabIndex = 143
        Me.PB_Close.TabStop = False
        '
        'Timer_Wait
        '
        Me.Timer_Wait.Interval = 1000
        '
        'Label_Title
        '
        Me.Label_Title.BackColor = System.Drawing.Color.Transparent
        Me.Label_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Title.ForeColor = System.Drawing.Color.Black
        Me.Label_Title.Location = New System.Drawing.Point(0, 3)
        Me.Label_Title.Name = "Label_Title"
        Me.Label_Title.Size = New System.Drawing.Size(317, 13)
        Me.Label_Title.TabIndex = 144
        Me.Label_Title.Text = "My Daily Wallpaper v0.00"
        '
        'PB_Apply
        '
        Me.PB_Apply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB_Apply.BackColor = System.Drawing.Color.Transparent
        Me.PB_Apply.BackgroundImage = CType(resources.GetObject("PB_Apply.BackgroundImage"), System.Drawing.Image)
        Me.PB_Apply.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PB_Apply.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Apply.Location = New System.Drawing.Point(315, 2)
        Me.PB_Apply.Name = "PB_Apply"
        Me.PB_Apply.Size = New System.Drawing.Size(16, 16)
        Me.PB_Apply.TabIndex = 145
        Me.PB_Apply.TabStop = False
        '
        'Button_Apply
        '
        Me.Button_Apply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Apply.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Apply.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Apply.Location = New System.Drawing.Point(160, 84)
        Me.Button_Apply.Name = "Button_Apply"
        Me.Button_Apply.Size = New System.Drawing.Size(59, 21)
        Me.Button_Apply.TabIndex = 146
        Me.Button_Apply.Text = "Apply"
        Me.Button_Apply.UseVisualStyleBackColor = True
        '
        'Form_Preview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(356, 108)
        Me.Controls.Add(Me.Button_Apply)
        Me.Controls.Add(Me.PB_Apply)
        Me.Controls.Add(Me.PB_Close)
        Me.Controls.Add(Me.Label_Category)
        Me.Controls.Add(Me.Label_Timer)
        Me.Controls.Add(Me.Button_Download)
        Me.Controls.Add(Me.PB_Wallpaper)
        Me.Controls.Add(Me.Label_Author)
        Me.Controls.Add(Me.Label_Title)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form_Preview"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.PB_Wallpaper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Close, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Apply, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer_Hide As System.Windows.Forms.Timer
    Friend WithEvents Timer_Show As System.Windows.Forms.Timer
    Friend WithEvents Label_Author As System.Windows.Forms.Label
    Friend WithEvents PB_Wallpaper As System.Windows.Forms.PictureBox
    Friend WithEvents Button_Download As System.Windows.Forms.Button
    Friend WithEvents Label_Timer As System.Windows.Forms.Label
    Friend WithEvents Label_Category As System.Windows.Forms.Label
    Friend WithEvents PB_Close As System.Windows.Forms.PictureBox
    Friend WithEvents Timer_Wait As System.Windows.Forms.Timer
    Friend WithEvents Label_Title As System.Windows.Forms.Label
    Friend WithEvents PB_Apply As System.Windows.Forms.PictureBox
    Friend WithEvents Button_Apply As System.Windows.Forms.Button
End Class
