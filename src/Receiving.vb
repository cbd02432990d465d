Imports System.Data.SqlClient
''' <summary>
''' Main shows one panel of this form: Panel1 receives the invoice that RecInfoV set into Handheld,
''' Panel2 edits an item's promotion and Panel3 checks an item's price and queues its sticker.
''' </summary>
Public Class Receiving

    ''' <summary>
    ''' Shared by AddBox, ShowItem and Button2_Click. Each of them closes it before running another
    ''' command on the same connection, because a SqlConnection with an open reader cannot run a
    ''' second command.
    ''' </summary>
    Dim reader As SqlDataReader
    ''' <summary>
    ''' Units per case of the last item looked up. In case mode AddBox multiplies it by the case
    ''' count typed in TextBox1.
    ''' </summary>
    Public qty As Integer
    ''' <summary>
    ''' AddBox clears this before showing GetUpcW. If it is still "" after the dialog closes, the
    ''' scan is treated as cancelled.
    ''' </summary>
    Public upc1 As String = ""
    ''' <summary>
    ''' The UPC shown on Panel2 or Panel3, "" until a lookup finds one.
    ''' </summary>
    Dim itemupc As String = ""

    ''' <summary>
    ''' Focus goes to the scan box of the visible panel. If more than one panel were visible, the
    ''' last Focus call would win.
    ''' </summary>
    Private Sub Receiving_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Panel1.Visible Then UPC.Focus()
        If Panel2.Visible Then UPC2.Focus()
        If Panel3.Visible Then UPC3.Focus()
    End Sub

    Private Sub Receiving_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fecha = GetDate()
        Label1.Text = ""
        LblUPC.Text = ""
        LblDescription.Text = ""
        ' The form always opens in case mode. The yellow background is the mode marker that
        ' Mode_Click swaps with cyan.
        Mode.Text = "BY CASES"
        UPC.BackColor = Color.FromArgb(255, 255, 128)
        UPC.Text = ""
        itemupc = ""
        ' Clears the Panel2 and Panel3 fields, so no item or promotion from an earlier visit is
        ' shown.
        For Each box As Control In New Control() {UPC2, UPC3, LblDescription2, LblDescription3, LblPrice2, LblPrice3, TextBox2, TextBox3, TextBox4, TextBox5}
            box.Text = ""
        Next
    End Sub

    ''' <summary>
    ''' Adds one Handheld row for the scanned code: by case code in case mode, by vendor number after
    ''' "#", else by UPC. An unknown code goes through GetUpcW, which hands back upc1 and qty.
    ''' </summary>
    Sub AddBox()
        Dim CASES As Integer = 0
        Dim Unidades As Integer = 0

        ' A code under 8 characters is ignored unless it starts with "#". For example, "#123" goes
        ' on as a vendor number, while "1234567" returns with no message.
        If Len(Trim(UPC.Text)) < 8 And Mid$(Trim(UPC.Text), 1, 1) <> "#" Then
            Return
        End If
        ' Only product-mode UPCs are passed through UPCCK. Case codes and "#" vendor numbers are
        ' looked up exactly as scanned.
        If Strings.Left(UPC.Text, 1) <> "#" And Mode.Text <> "BY CASES" Then
            UPC.Text = UPCCK(UPC.Text)
        End If
        Using conn As SqlConnection = New SqlConnection(ServerConnection)
            Dim myCommand As New SqlCommand("", conn)
            Try
                conn.Open()
                If Mode.Text = "BY CASES" Then
                    ' In case mode a "#" code leaves without inserting anything, so vendor-number
                    ' lookup works only in product mode.
                    If Strings.Left(UPC.Text, 1) = "#" Then Exit Sub
                    myCommand.CommandText = "Select upc,case_qty,Description from items where csnumber= @upc"
                    myCommand.Parameters.AddWithValue("@upc", Trim(UPC.Text))
                ElseIf Strings.Left(UPC.Text, 1) = "#" Then
                    ' Items with status 3 are skipped. If several items share the vendor number,
                    ' only the first row read is used.
                    myCommand.CommandText = "Select upc,case_qty,Description from items where vend_num =@upc and items.status<>3"
                    myCommand.Parameters.AddWithValue("@upc", Trim(Mid$(UPC.Text, 2)))
                Else
                    myCommand.CommandText = "Select upc,case_qty,Description from items where upc= @upc"
                    myCommand.Parameters.AddWithValue("@upc", Trim(UPC.Text))
                End If
                reader = myCommand.ExecuteReader()
                ' Appending "" turns a null case_qty into "", which Val reads as 0. The check
                ' below then raises that 0 to 1.
                If reader.Read() Then
                    LblDescription.Text = reader("Description") & ""
                    upc1 = reader("upc")
                    qty = Val(reader("case_qty") & "")
                    reader.Close()
                Else
                    reader.Close()
                    ' In case mode the scanned code is passed as upccase and the UPC box is left
                    ' blank. In product mode it is the other way round.
                    Dim FRM_GETUPCW As New GetUpcW
                    If Mode.Text = "BY CASES" Then
                        FRM_GETUPCW.UPC.Text = ""
                        FRM_GETUPCW.upccase = Trim(UPC.Text)
                    Else
                        FRM_GETUPCW.UPC.Text = Trim(UPC.Text)
                        FRM_GETUPCW.upccase = ""
                    End If
                    FRM_GETUPCW.newitem = True
                    FRM_GETUPCW.FORMFROM = 0
                    upc1 = ""
                    FRM_GETUPCW.ShowDialog()
                    FRM_GETUPCW.Dispose()
                    ' No UPC came back, so the input is cleared and no Handheld row is written.
                    If upc1 = "" Then
                        UPC.Text = ""
                        UPC.Focus()
                        Exit Sub
                    End If
                    LblDescription.Text = ""
                End If
                ' A case size of 0 or null counts as 1 unit per case.
                If qty = 0 Then qty = 1
                If Mode.Text = "BY CASES" Then
                    ' CInt throws on blank or non-numeric text, which the Catch reports with no
                    ' insert. For example, qty 12 and 3 cases give 36 units with cases = 3. In
                    ' product mode cases stays 0 and units is the typed count.
                    CASES = CInt(TextBox1.Text)
                    Unidades = qty * CASES
                Else
                    Unidades = CInt(TextBox1.Text)
                End If
                myCommand.CommandText = "INSERT INTO Handheld (invoice,device,orderid,upc,units,cases) VALUES (@invoice,@device,@orderid,@upc,@units,@cases)"
                ' The select command already holds @upc, so the parameters are cleared before the
                ' insert adds @upc again.
                myCommand.Parameters.Clear()
                ' Appending "" turns a Nothing value into "". Val then gives order id 0 when
                ' Order_001 is empty.
                myCommand.Parameters.AddWithValue("@invoice", Invoice_001 & "")
                myCommand.Parameters.AddWithValue("@device", VendId_001 & "")
                myCommand.Parameters.AddWithValue("@orderid", Val(Order_001 & ""))
                myCommand.Parameters.AddWithValue("@upc", Trim(upc1))
                myCommand.Parameters.AddWithValue("@units", Unidades)
                myCommand.Parameters.AddWithValue("@cases", CASES)
                myCommand.ExecuteNonQuery()
                ' After the insert the last UPC and its units are shown, the count resets to 1 and
                ' the scan box is ready for the next code.
                LblUPC.Text = Trim(upc1)
                Label1.Text = Unidades
                TextBox1.Text = "1"
                UPC.Text = ""
                UPC.Focus()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Shows the scanned item on Panel2 or Panel3 with its promotion. A code that is not found
    ''' says so and leaves no item chosen.
    ''' </summary>
    Private Sub ShowItem(ByVal code As TextBox, ByVal desc As Label, ByVal price As Label)
        ' Cleared first, so a failed lookup or an error leaves Button1 and Button2 with no item to
        ' act on.
        itemupc = ""
        code.Text = UPCCK(code.Text)
        ' A code that is empty after UPCCK stops here with no query and no message.
        If Len(code.Text) = 0 Then Exit Sub
        Using conn As New SqlConnection(ServerConnection)
            Dim cmd As New SqlCommand("select description,NP_PRICE,PRICE,NP_SPECIAL,SPECIAL_PRICE,STARTDATE,ENDDATE from items where upc = @upc", conn)
            Try
                conn.Open()
                cmd.Parameters.AddWithValue("@upc", Trim(code.Text))
                reader = cmd.ExecuteReader()
                If reader.Read Then
                    itemupc = Trim(code.Text)
                    desc.Text = reader.Item("description").ToString
                    ' Shows the two fields joined by " @ ". For example, 2 and 5.00 give "2 @
                    ' 5.00".
                    price.Text = reader.Item("NP_PRICE").ToString & " @ " & reader.Item("PRICE").ToString
                    TextBox2.Text = reader.Item("NP_SPECIAL").ToString
                    TextBox3.Text = reader.Item("SPECIAL_PRICE").ToString
                    ' A null date becomes an empty box, so saving it unchanged through Button1
                    ' stores the pair as Null.
                    TextBox4.Text = If(IsDBNull(reader.Item("STARTDATE")), "", Format(reader.Item("STARTDATE"), "MM/dd/yyyy"))
                    TextBox5.Text = If(IsDBNull(reader.Item("ENDDATE")), "", Format(reader.Item("ENDDATE"), "MM/dd/yyyy"))
                    reader.Close()
                    ' Focus moves into the promotion boxes only on Panel2. Panel3 is reached
                    ' through the same lookup but only shows the item.
                    If Panel2.Visible Then TextBox2.Focus()
                Else
                    reader.Close()
                    desc.Text = ""
                    price.Text = ""
                    MsgBox("Item not FOUND", MsgBoxStyle.Critical, "ERROR")
                    ' Focus returns to the code box so the item can be scanned again.
                    code.Focus()
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Saves the promotion as Maintenance does: dates only as a pair, else both Null.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Nothing is saved until ShowItem has found an item.
        If Len(itemupc) = 0 Then Exit Sub
        Using conn As New SqlConnection(ServerConnection)
            Dim cmd As New SqlCommand("update items set NP_SPECIAL = @np, SPECIAL_PRICE = @price, STARTDATE = @start, ENDDATE = @end where upc = @upc", conn)
            Try
                conn.Open()
                ' Val turns blank or non-numeric text into 0, so a cleared promotion is stored as
                ' 0.
                cmd.Parameters.AddWithValue("@np", Val(TextBox2.Text))
                cmd.Parameters.AddWithValue("@price", Val(TextBox3.Text))
                ' Both dates must parse. One valid date with the other blank or invalid sets both
                ' to Null.
                If IsDate(TextBox4.Text) And IsDate(TextBox5.Text) Then
                    cmd.Parameters.AddWithValue("@start", CDate(TextBox4.Text))
                    cmd.Parameters.AddWithValue("@end", CDate(TextBox5.Text))
                Else
                    ' The Null value is sent with an explicit DateTime type, matching the typed
                    ' dates in the other branch.
                    cmd.Parameters.Add("@start", SqlDbType.DateTime).Value = DBNull.Value
                    cmd.Parameters.Add("@end", SqlDbType.DateTime).Value = DBNull.Value
                End If
                cmd.Parameters.AddWithValue("@upc", itemupc)
                cmd.ExecuteNonQuery()
                ' Clearing itemupc means a second press does nothing until another item is looked
                ' up.
                itemupc = ""
                For Each box As Control In New Control() {UPC2, LblDescription2, LblPrice2, TextBox2, TextBox3, TextBox4, TextBox5}
                    box.Text = ""
                Next
                UPC2.Focus()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Queues the shelf sticker of the item shown, once per UPC, as Maintenance's Spooler does.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Len(itemupc) = 0 Then Exit Sub
        Using conn As New SqlConnection(ServerConnection)
            ' Checks the stickers table first, so an existing UPC is reported instead of being
            ' queued twice. The same @upc parameter then serves the insert.
            Dim cmd As New SqlCommand("select * from stickers where upc = @upc", conn)
            Try
                conn.Open()
                cmd.Parameters.AddWithValue("@upc", itemupc)
                reader = cmd.ExecuteReader
                If reader.Read = False Then
                    ' The reader must be closed before the insert can run on this connection.
                    reader.Close()
                    cmd.CommandText = "insert stickers (upc) values(@upc)"
                    cmd.ExecuteNonQuery()
                    ' Only the scan box is cleared after queuing. The description and price labels
                    ' keep showing the last item.
                    UPC3.Text = ""
                    UPC3.Focus()
                Else
                    reader.Close()
                    MsgBox("This UPC was already added...", vbInformation, "Garnonia")
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Using
    End Sub

    Public Function UPCCK(ByVal str As String) As String
        ' Both forms pass codes through Orders.UPCCK, so they check them the same way.
        Return Orders.UPCCK(str)
    End Function

    Private Sub Mode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mode.Click
        ' Switching modes also swaps the scan box colour: yellow for cases, cyan for products.
        If Mode.Text = "BY CASES" Then
            Mode.Text = "BY PRODUCTS"
            UPC.BackColor = Color.Cyan
        Else
            Mode.Text = "BY CASES"
            UPC.BackColor = Color.FromArgb(255, 255, 128)
        End If
        UPC.Focus()
    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        ' Selecting the whole count means the next typed digits replace it instead of being
        ' appended.
        TextBox1.Select(0, Len(TextBox1.Text))
    End Sub

    Private Sub TextBox3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox3.Validating
        ' Runs Orders.Decvalid on the special price whenever the box is left, before Button1 reads
        ' it.
        TextBox3.Text = Orders.Decvalid(TextBox3.Text)
    End Sub

    Private Sub UPC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UPC.KeyPress
        ' Enter in the scan box only moves to the count box. Enter there runs AddBox, so each scan
        ' is confirmed by a second Enter.
        If Asc(e.KeyChar) = Keys.Return Then TextBox1.Focus()
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then AddBox()
    End Sub

    Private Sub UPC2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UPC2.KeyPress
        ' Panel2 and Panel3 share ShowItem, each passing its own code box and labels.
        If Asc(e.KeyChar) = Keys.Return Then ShowItem(UPC2, LblDescription2, LblPrice2)
    End Sub

    Private Sub UPC3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UPC3.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then ShowItem(UPC3, LblDescription3, LblPrice3)
    End Sub

    Private Sub Promotion_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress, TextBox3.KeyPress, TextBox4.KeyPress, TextBox5.KeyPress
        ' Enter moves to the next tab stop, wrapping around, so the promotion fields can be filled
        ' with the keypad alone.
        If Asc(e.KeyChar) = Keys.Return Then SelectNextControl(sender, True, True, True, True)
    End Sub

    Private Sub Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseC.Click
        Me.Close()
    End Sub
End Class
