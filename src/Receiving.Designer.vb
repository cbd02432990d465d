<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Receiving
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.UPC = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.LblUPC = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LblDescription = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Mode = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.UPC2 = New System.Windows.Forms.TextBox
        Me.LblDescription2 = New System.Windows.Forms.Label
        Me.LblPrice2 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label19 = New System.Windows.Forms.Label
        Me.UPC3 = New System.Windows.Forms.TextBox
        Me.LblDescription3 = New System.Windows.Forms.Label
        Me.LblPrice3 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.CloseC = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.UPC)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.LblUPC)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.LblDescription)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Mode)
        Me.Panel1.Location = New System.Drawing.Point(7, 35)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(214, 170)
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(51, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 17)
        Me.Label11.Text = "UPC"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(175, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 19)
        Me.Label10.Text = "Qty"
        '
        'UPC
        '
        Me.UPC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.UPC.Location = New System.Drawing.Point(8, 25)
        Me.UPC.MaxLength = 15
        Me.UPC.Name = "UPC"
        Me.UPC.Size = New System.Drawing.Size(164, 21)
        Me.UPC.TabIndex = 0
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(174, 25)
        Me.TextBox1.MaxLength = 3
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(30, 21)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = "1"
        '
        'LblUPC
        '
        Me.LblUPC.Location = New System.Drawing.Point(10, 49)
        Me.LblUPC.Name = "LblUPC"
        Me.LblUPC.Size = New System.Drawing.Size(157, 17)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(174, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 18)
        '
        'LblDescription
        '
        Me.LblDescription.Location = New System.Drawing.Point(10, 68)
        Me.LblDescription.Name = "LblDescription"
        Me.LblDescription.Size = New System.Drawing.Size(157, 15)
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label16.Location = New System.Drawing.Point(23, 133)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 19)
        Me.Label16.Text = "MODE:"
        '
        'Mode
        '
        Me.Mode.Location = New System.Drawing.Point(86, 130)
        Me.Mode.Name = "Mode"
        Me.Mode.Size = New System.Drawing.Size(90, 22)
        Me.Mode.TabIndex = 5
        Me.Mode.Text = "BY CASES"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.UPC2)
        Me.Panel2.Controls.Add(Me.LblDescription2)
        Me.Panel2.Controls.Add(Me.LblPrice2)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.TextBox2)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.TextBox3)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.TextBox4)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.TextBox5)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Location = New System.Drawing.Point(7, 35)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(214, 170)
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(51, 6)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 17)
        Me.Label12.Text = "UPC"
        '
        'UPC2
        '
        Me.UPC2.Location = New System.Drawing.Point(8, 25)
        Me.UPC2.MaxLength = 15
        Me.UPC2.Name = "UPC2"
        Me.UPC2.Size = New System.Drawing.Size(164, 21)
        Me.UPC2.TabIndex = 0
        '
        'LblDescription2
        '
        Me.LblDescription2.Location = New System.Drawing.Point(10, 49)
        Me.LblDescription2.Name = "LblDescription2"
        Me.LblDescription2.Size = New System.Drawing.Size(197, 15)
        '
        'LblPrice2
        '
        Me.LblPrice2.Location = New System.Drawing.Point(10, 66)
        Me.LblPrice2.Name = "LblPrice2"
        Me.LblPrice2.Size = New System.Drawing.Size(197, 15)
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(10, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(40, 17)
        Me.Label13.Text = "Qty"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(10, 105)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(40, 21)
        Me.TextBox2.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(60, 88)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 17)
        Me.Label14.Text = "Price"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(60, 105)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(60, 21)
        Me.TextBox3.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(10, 130)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 17)
        Me.Label15.Text = "Start"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(10, 147)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(90, 21)
        Me.TextBox4.TabIndex = 3
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(110, 130)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(90, 17)
        Me.Label18.Text = "End"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(110, 147)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(90, 21)
        Me.TextBox5.TabIndex = 4
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(140, 103)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(60, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Save"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.UPC3)
        Me.Panel3.Controls.Add(Me.LblDescription3)
        Me.Panel3.Controls.Add(Me.LblPrice3)
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Location = New System.Drawing.Point(7, 35)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(214, 170)
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(51, 6)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 17)
        Me.Label19.Text = "UPC"
        '
        'UPC3
        '
        Me.UPC3.Location = New System.Drawing.Point(8, 25)
        Me.UPC3.MaxLength = 15
        Me.UPC3.Name = "UPC3"
        Me.UPC3.Size = New System.Drawing.Size(164, 21)
        Me.UPC3.TabIndex = 0
        '
        'LblDescription3
        '
        Me.LblDescription3.Location = New System.Drawing.Point(10, 55)
        Me.LblDescription3.Name = "LblDescription3"
        Me.LblDescription3.Size = New System.Drawing.Size(197, 15)
        '
        'LblPrice3
        '
        Me.LblPrice3.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LblPrice3.Location = New System.Drawing.Point(10, 75)
        Me.LblPrice3.Name = "LblPrice3"
        Me.LblPrice3.Size = New System.Drawing.Size(197, 19)
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(120, 130)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Sticker"
        '
        'CloseC
        '
        Me.CloseC.Location = New System.Drawing.Point(168, 211)
        Me.CloseC.Name = "CloseC"
        Me.CloseC.Size = New System.Drawing.Size(53, 23)
        Me.CloseC.TabIndex = 3
        Me.CloseC.Text = "Close"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 246)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(240, 22)
        Me.StatusBar1.Text = "StatusBar1"
        '
        'Receiving
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.CloseC)
        Me.Menu = Me.mainMenu1
        Me.Name = "Receiving"
        Me.Text = "Receiving"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents UPC As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents LblUPC As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblDescription As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Mode As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents UPC2 As System.Windows.Forms.TextBox
    Friend WithEvents LblDescription2 As System.Windows.Forms.Label
    Friend WithEvents LblPrice2 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents UPC3 As System.Windows.Forms.TextBox
    Friend WithEvents LblDescription3 As System.Windows.Forms.Label
    Friend WithEvents LblPrice3 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CloseC As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
End Class
