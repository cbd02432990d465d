''' <summary>
''' Main window of the application. On load it reads a settings file into shared state that other
''' forms use: the first line is the server, the second holds pipe-separated printer fields, and the
''' third is the label type. These set ServerConnection, PrinterSel and TypeLabel. If the file can't
''' be read or names no server, the IniIp dialog is shown and the read is retried until it succeeds
''' or the user cancels. Menu handlers open the feature dialogs, and the same Receiving form serves
''' receiving, promotions and price checks, one of its three panels being visible for each. The
''' login item switches between logging in and logging off, and the network item reopens IniIp
''' prefilled and rereads the file afterwards.
''' </summary>
Public Class Main
    ''' <summary>
    ''' Runs the message loop on the default instance of this form, so Main_Load runs before the
    ''' window appears.
    ''' </summary>
    Public Shared Sub Main()
        Application.Run(My.Forms.Main)
    End Sub
    Public ResultStr As String
    Public USERID As String

    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        USERID = ""
        Label3.Text = ""
        ' Each pass reads the file once; Continue Do after a non-Cancel IniIp result retries the
        ' read, Cancel disposes this form and leaves.
        Do While 1
            Try
                Using objReader As New System.IO.StreamReader("\Ixvira.ini")
                    Dim linea As String, Servidor As String, SerialCadena As String
                    ' Past the end of the file ReadLine returns Nothing and Trim turns that into
                    ' an empty string, so a one-line file still reaches the Split below.
                    linea = Trim(objReader.ReadLine)
                    SerialCadena = Trim(objReader.ReadLine)
                    Dim McPrinter() As String
                    ' Fields are type|model|connection|address, and Val turns non-numeric text
                    ' into 0. With fewer than four parts, for example an empty second line that
                    ' splits into one part, defaults of type 1, model 0, connection 0 and no
                    ' address are used.
                    McPrinter = SerialCadena.Split("|")
                    If McPrinter.Length > 3 Then
                        PrinterSel.type = Val(McPrinter(0))
                        PrinterSel.model = Val(McPrinter(1))
                        PrinterSel.Connection = Val(McPrinter(2))
                        PrinterSel.MAC_IP = McPrinter(3)
                    Else
                        PrinterSel.type = 1
                        PrinterSel.model = 0
                        PrinterSel.Connection = 0
                        PrinterSel.MAC_IP = ""
                    End If


                    TypeLabel = Trim(objReader.ReadLine)

                    Servidor = linea
                    Label3.Text = Servidor
                    objReader.Close()
                    ' An empty first line means no server is configured and sends the user to
                    ' IniIp instead of building a connection string; port 39875 and catalog
                    ' OnPoint are fixed.
                    If Len(Servidor) > 0 Then
                        ServerConnection = "Data Source=" & Servidor & ",39875;Initial Catalog=OnPoint;Persist Security Info=True;User ID=opuser;Password=YOUR_PASSWORD;"
                    Else
                        Dim DR As DialogResult = IniIp.ShowDialog()
                        If DR = Windows.Forms.DialogResult.Cancel Then
                            Me.DialogResult = Windows.Forms.DialogResult.Cancel
                            Me.Dispose()
                            Return
                        Else
                            Continue Do
                        End If
                    End If
                End Using
                ' Reached only after a non-empty server line has produced ServerConnection.
                Exit Do
            Catch ex As Exception
                ' Any exception, including a missing file, is handled exactly like an empty server
                ' line.
                Dim DR As DialogResult = IniIp.ShowDialog()
                If DR = Windows.Forms.DialogResult.Cancel Then
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Dispose()
                    Return
                Else
                    Continue Do
                End If
            End Try
        Loop
    End Sub


    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Me.Dispose()
    End Sub

    Private Sub MMPURCHASING_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MMPURCHASING.Click
        ' Shared vendor and invoice values are cleared so RecInfoV starts empty; Receiving opens
        ' in its panel-1 mode only when that dialog sets nresp.
        VendId_001 = ""
        Invoice_001 = ""
        Dim Frm As New RecInfoV
        Frm.ini = True
        Frm.ShowDialog()
        If Frm.nresp = True Then
            Receiving.StatusBar1.Text = StatusBar1.Text
            Receiving.Text = "Receiving....."
            Receiving.Panel3.Visible = False
            Receiving.Panel2.Visible = False
            Receiving.Panel1.Visible = True
            Receiving.StatusBar1.Text = StatusBar1.Text
            Receiving.ShowDialog()
        End If
    End Sub

    Private Sub MMMaintenance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MMMaintenance.Click
        Maintenance.ShowDialog()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        ' The caption itself records the login state. A successful login flips it to Log Off and
        ' locks the network settings item.
        If MenuItem6.Text = "Login As" Then
            Login.UsernameTextBox.Text = ""
            Login.PasswordTextBox.Text = ""
            If Login.ShowDialog = Windows.Forms.DialogResult.OK Then
                MenuItem6.Text = "Log Off"
                NetWork.Enabled = False
            End If
            Windows.Forms.Cursor.Current = Cursors.Default

        Else
            ' Logging off disables every feature menu and clears the status text, which the
            ' handlers copy into the child dialogs' status bars.
            NetWork.Enabled = True
            MMMaintenance.Enabled = False
            MMPURCHASING.Enabled = False
            MenuOrders.Enabled = False
            MMStickers.Enabled = False
            MMPROMOTIONS.Enabled = False
            MMRemoveItems.Enabled = False
            StatusBar1.Text = ""
            MenuItem6.Text = "Login As"
        End If
    End Sub

    Private Sub MMPROMOTIONS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MMPROMOTIONS.Click
        ' Panel 2 alone is shown for promotions.
        Receiving.Text = "PROMOTIONS...."
        Receiving.Panel1.Visible = False
        Receiving.Panel2.Visible = True
        Receiving.Panel3.Visible = False
        Receiving.StatusBar1.Text = StatusBar1.Text
        Receiving.ShowDialog()
    End Sub

    Private Sub MMStickers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MMStickers.Click
        ' Panel 3 alone is shown for price checks.
        Receiving.Text = "Check Price ...."
        Receiving.Panel1.Visible = False
        Receiving.Panel2.Visible = False
        Receiving.Panel3.Visible = True
        Receiving.StatusBar1.Text = StatusBar1.Text
        Receiving.ShowDialog()
    End Sub

    Private Sub NetWork_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NetWork.Click
        Try
            ' Settings can only be edited after a server has been loaded. The dialog is prefilled
            ' from the current values, and types 1 to 3 pick a radio button, while other types
            ' change none.
            If Len(Label3.Text) > 0 Then
                IniIp.ini = True
                IniIp.TextBox2.Text = Label3.Text
                If PrinterSel.type > 0 Then
                    Select Case PrinterSel.type
                        Case 1
                            IniIp.RadioButton1.Checked = True
                        Case 2
                            IniIp.RadioButton2.Checked = True
                        Case 3
                            IniIp.RadioButton3.Checked = True
                    End Select
                    ' An index outside a combo box's items throws, and the empty catch then skips
                    ' the remaining prefill steps. TypeLabel is stored one-based, so "2" selects
                    ' index 1.
                    Try
                        IniIp.ComboBox2.SelectedIndex = PrinterSel.model
                        IniIp.ComboBox3.SelectedIndex = PrinterSel.Connection
                        IniIp.TextBox1.Text = PrinterSel.MAC_IP
                        IniIp.ComboBox4.Items.Clear()
                        IniIp.ComboBox4.Items.Add(PrinterSel.MAC_IP)
                        IniIp.ComboBox4.SelectedIndex = 0
                        IniIp.ComboBox1.SelectedIndex = Val(TypeLabel) - 1
                    Catch ex As Exception
                    End Try

                End If
                ' Only a non-Cancel result rereads the file. Here the printer line is indexed
                ' without the four-part check used on load, so a shorter line raises an exception
                ' that the message box below reports.
                Dim DR As DialogResult = IniIp.ShowDialog()
                If DR <> Windows.Forms.DialogResult.Cancel Then
                    Using objReader As New System.IO.StreamReader("\Ixvira.ini")
                    Dim Servidor As String
                    Dim SerialCadena As String
                    Servidor = Trim(objReader.ReadLine)
                    Label3.Text = Servidor
                    SerialCadena = Trim(objReader.ReadLine)
                    Dim McPrinter() As String
                    McPrinter = SerialCadena.Split("|")
                    PrinterSel.type = Val(McPrinter(0))
                    PrinterSel.model = Val(McPrinter(1))
                    PrinterSel.Connection = Val(McPrinter(2))
                    PrinterSel.MAC_IP = McPrinter(3)
                    TypeLabel = Trim(objReader.ReadLine)
                    objReader.Close()
                    ServerConnection = "Data Source=" & Servidor & ",39875;Initial Catalog=OnPoint;Persist Security Info=True;User ID=opuser;Password=YOUR_PASSWORD;"
                    End Using
                Else
                    Return
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub MMRemoveItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MMRemoveItems.Click
        RemoveItems.ShowDialog()
    End Sub

    Private Sub MenuOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOrders.Click
        ' Same flow as purchasing, but OrderInfo decides whether Orders opens.
        VendId_001 = ""
        Invoice_001 = ""
        Dim Frm As New OrderInfo
        Frm.ini = True
        Frm.ShowDialog()
        If Frm.nresp = True Then
            Orders.Text = StatusBar1.Text
            Orders.Text = "Order....."
            Orders.Panel1.Visible = True
            Orders.StatusBar1.Text = StatusBar1.Text
            Orders.ShowDialog()
        End If
    End Sub
End Class
