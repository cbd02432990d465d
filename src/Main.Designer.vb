<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.NetWork = New System.Windows.Forms.MenuItem
        Me.MMMaintenance = New System.Windows.Forms.MenuItem
        Me.MMPURCHASING = New System.Windows.Forms.MenuItem
        Me.MenuOrders = New System.Windows.Forms.MenuItem
        Me.MMStickers = New System.Windows.Forms.MenuItem
        Me.MMPROMOTIONS = New System.Windows.Forms.MenuItem
        Me.MMRemoveItems = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TerminalID = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.Add(Me.MenuItem6)
        Me.MenuItem1.MenuItems.Add(Me.NetWork)
        Me.MenuItem1.MenuItems.Add(Me.MMMaintenance)
        Me.MenuItem1.MenuItems.Add(Me.MMPURCHASING)
        Me.MenuItem1.MenuItems.Add(Me.MenuOrders)
        Me.MenuItem1.MenuItems.Add(Me.MMStickers)
        Me.MenuItem1.MenuItems.Add(Me.MMPROMOTIONS)
        Me.MenuItem1.MenuItems.Add(Me.MMRemoveItems)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem5)
        Me.MenuItem1.Text = "Program"
        '
        'MenuItem6
        '
        Me.MenuItem6.Text = "Login As"
        '
        'NetWork
        '
        Me.NetWork.Text = "NetWork"
        '
        'MMMaintenance
        '
        Me.MMMaintenance.Enabled = False
        Me.MMMaintenance.Text = "Maintenance"
        '
        'MMPURCHASING
        '
        Me.MMPURCHASING.Enabled = False
        Me.MMPURCHASING.Text = "Receiving"
        '
        'MenuOrders
        '
        Me.MenuOrders.Enabled = False
        Me.MenuOrders.Text = "Orders"
        '
        'MMStickers
        '
        Me.MMStickers.Enabled = False
        Me.MMStickers.Text = "Check Products"
        '
        'MMPROMOTIONS
        '
        Me.MMPROMOTIONS.Enabled = False
        Me.MMPROMOTIONS.Text = "Promotions"
        '
        'MMRemoveItems
        '
        Me.MMRemoveItems.Enabled = False
        Me.MMRemoveItems.Text = "Inventory Adjustment"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "Exit"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(17, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(215, 18)
        Me.Label1.Text = "IXVIRA Remote Terminal"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(22, 204)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 23)
        Me.Label2.Text = "Terminal:"
        '
        'TerminalID
        '
        Me.TerminalID.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TerminalID.Location = New System.Drawing.Point(87, 204)
        Me.TerminalID.Name = "TerminalID"
        Me.TerminalID.Size = New System.Drawing.Size(39, 19)
        Me.TerminalID.Text = "099"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(78, 223)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 17)
        Me.Label4.Text = "Version: 3.13"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(31, 51)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(179, 150)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 247)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(244, 22)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(132, 204)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 15)
        Me.Label3.Text = "IP:"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(244, 269)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TerminalID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.mainMenu1
        Me.MinimizeBox = False
        Me.Name = "Main"
        Me.Text = "RalneMex"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MMMaintenance As System.Windows.Forms.MenuItem
    Friend WithEvents MMPURCHASING As System.Windows.Forms.MenuItem
    Friend WithEvents MMStickers As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TerminalID As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MMPROMOTIONS As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents NetWork As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MMRemoveItems As System.Windows.Forms.MenuItem
    Friend WithEvents MenuOrders As System.Windows.Forms.MenuItem

End Class
