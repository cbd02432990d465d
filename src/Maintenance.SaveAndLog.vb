' Saves an item's edits to the items table, records changed fields in DAILYLOG, fetches unknown
' UPCs from a remote catalog over TCP, and drives label printing and panel switching on the item
' maintenance form. Checkfield collects each edit in the shared index table as a field code, an
' old value and a new value per slot. SaveOpt validates the form, calls SaveLog to write those
' table rows, then runs one UPDATE keyed on the UPC box. When savetrans holds an earlier
' department, it also moves TransDetail rows to the new one. SearchProd fills the form from a
' catalog reply and enables Save so the result can be stored.
Imports System.Data.SqlClient

Partial Public Class Maintenance

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the UPDATE, and any TransDetail move, ran without an exception; on
    ''' success the form is cleared through Clear and focus goes back to the UPC box. Failed
    ''' validation returns False before any database work.
    ''' </summary>
    Public Function SaveOpt() As Boolean
        Dim exito As Boolean = True
        Dim Buy1 As String
        Dim SqlCommand As String
        Dim sqlConn As SqlConnection
        Dim com As SqlCommand

        ' A UPC of five characters or fewer after trimming is rejected silently, with no message
        ' box.
        If Len(Trim(TextBox1.Text)) <= 5 Then Return False

        ' Val gives 0 for empty or non-numeric text, so "abc" is rejected here just like "0".
        If Val(TextBox7.Text) = 0 Then
            MsgBox("Please CHECK Price, it should be more than ZERO ..")
            Return False
        End If
        If Len(Label51.Text) = 0 Then
            MsgBox("Please CHECK Department..")
            Return False
        End If
        ' Log rows are written before the update, so they exist even if the UPDATE below fails;
        ' SaveLog shows its own errors and never stops the save.
        SaveLog()

        ' Appends an asterisk after each of the four boxes, e.g. 2, 5, 1, 3 becomes "2*5*1*3*"; an
        ' empty box still leaves its asterisk.
        Buy1 = TextBox34.Text & "*" & TextBox35.Text & "*" & TextBox25.Text & "*" & TextBox36.Text & "*"

        sqlConn = New SqlConnection(ServerConnection)
        Try
            com = New SqlCommand("", sqlConn)

            sqlConn.Open()
            'Save
            If Len(TextBox24.Text) = 0 Then TextBox24.Text = "1"
            ' These defaults are written back into the form so size and case size are never saved
            ' empty; index 3 must exist in ComboBox4's list, otherwise the assignment throws and
            ' the Catch below reports it.
            If ComboBox4.SelectedIndex = -1 Then ComboBox4.SelectedIndex = 3

            ' Numeric columns are spliced in as Val results, so non-numeric text is stored as 0
            ' instead of raising an error; text columns go through the parameters added just
            ' after.
            SqlCommand = "update items set  description = @descrip,VEND_NUM = @vendnum" & _
            ",NP_PRICE = " & Val(TextBox2.Text).ToString & ",PRICE = " & _
            Val(TextBox7.Text).ToString & _
                                    ",MAX_ITEMS = " & Val(TextBox9.Text).ToString & ",MIN_PURCH = " & _
                                    Val(TextBox8.Text).ToString & _
           ",case_cost = " & Val(TextBox27.Text) & ",case_qty = " & Val(TextBox28.Text) & _
           ",unit_cost = " & Val(TextBox29.Text).ToString & ",GP = " & Val(TextBox30.Text) & _
           ",Size_It = @sizeit"
            com.Parameters.AddWithValue("@descrip", UCase(DescripT.Text))
            com.Parameters.AddWithValue("@vendnum", TextBox14.Text)
            com.Parameters.AddWithValue("@sizeit", TextBox24.Text)

            ' Both dates must parse before either is stored; if only one is a valid date, both
            ' columns are set to Null.
            If IsDate(TextBox23.Text) And IsDate(TextBox20.Text) Then
                SqlCommand = SqlCommand & ",StartDate = @startdate"
                SqlCommand = SqlCommand & ",EndDate = @enddate"
                com.Parameters.AddWithValue("@startdate", TextBox23.Text)
                com.Parameters.AddWithValue("@enddate", TextBox20.Text)
            Else
                SqlCommand = SqlCommand & ",StartDate = Null"
                SqlCommand = SqlCommand & ",EndDate = Null"
            End If
            ' ManagerDate is handled on its own, apart from the start and end pair.
            If IsDate(TextBox26.Text) Then
                SqlCommand = SqlCommand & ",ManagerDate = @mgrdate"
                com.Parameters.AddWithValue("@mgrdate", TextBox26.Text)
            Else
                SqlCommand = SqlCommand & ",ManagerDate = Null"
            End If

            ' LST_MODIF is built on the server as M/D/YYYY text; cast to char(2) pads a one-digit
            ' month or day with a trailing space, so month 3 yields "3 " before the slash.
            SqlCommand = SqlCommand & ",NP_Special = " & Val(TextBox3.Text) & ",Special_Price = " & _
                            Val(TextBox4.Text) & _
            ",DEPOSIT = " & Val(TextBox11.Text) & _
            ",NP_MGR = " & Val(TextBox6.Text) & ",MGR_PRICE = " & Val(TextBox5.Text) & _
           ",LST_MODIF = cast(MONTH( GETDATE()) as char(2)) + '/' + cast(DAY( GETDATE()) as char(2))+ '/' + cast(YEAR( GETDATE()) as char(4))," & _
            "WHO_LST_MD = @userid,DepID = @depid" & _
            ",case_SIZE = @casesize"
            ' A Nothing user id is stored as an empty string rather than passed as a null
            ' parameter.
            com.Parameters.AddWithValue("@userid", If(Main.USERID, ""))
            com.Parameters.AddWithValue("@depid", Label51.Text)
            com.Parameters.AddWithValue("@casesize", ComboBox4.Text)


            ' When checked, the tax level shown goes into the SQL, 0 when none is shown; unchecked
            ' always stores 0.
            If CheckBox1.Checked Then
                SqlCommand = SqlCommand & ",Tax =" & Val(ComboBox3.Text)
            Else
                SqlCommand = SqlCommand & ",Tax =0"
            End If

            ' In VB, True converts to -1 and False to 0, so Checked * -1 stores the quoted text
            ' '1' when checked and '0' when unchecked.
            SqlCommand = SqlCommand & ",ebt='" & CheckBox2.Checked * -1 & _
             "',Weight='" & CheckBox3.Checked * -1 & _
             "',Wic = '" & CheckBox4.Checked * -1 & _
             "',SENDISC = '" & CheckBox5.Checked * -1 & _
             "',counted = '" & CheckBox6.Checked * -1 & _
             "',flagdisc = '" & CheckBox7.Checked * -1 & _
             "',FULLSPEC = '" & CheckBox8.Checked * -1 & _
             "',WicVou = '" & CheckBox9.Checked * -1 & _
             "',buy1 = @buy1" & _
             ", Aisle = @aisle" & _
             ",shelf_loc = @shelfloc" & _
             ",stock_loc = @stockloc" & _
             ",Floor = " & Val(TextBox18.Text).ToString & _
              ",Stock = " & Val(TextBox19.Text).ToString & _
               ",Qty_Min = " & Val(TextBox21.Text).ToString & _
                ",Qty_Max = " & Val(TextBox22.Text).ToString
            com.Parameters.AddWithValue("@buy1", Buy1)
            com.Parameters.AddWithValue("@aisle", TextBox10.Text)
            com.Parameters.AddWithValue("@shelfloc", TextBox12.Text)
            com.Parameters.AddWithValue("@stockloc", TextBox13.Text)

            ' Every save sets status to 1; the row is matched on the UPC box text exactly as
            ' typed, while SaveLog logs the trimmed value.
            SqlCommand = SqlCommand & ",status=1 where upc = @upc"
            com.Parameters.AddWithValue("@upc", TextBox1.Text)

            com.CommandText = SqlCommand
            com.ExecuteNonQuery()
            ' A nonzero savetrans is an earlier department id; when it differs from Label51, this
            ' item's TransDetail rows under the old department move to the new one, reusing the
            ' @depid and @upc parameters already on the command. Example: savetrans 4 and Label51
            ' "7" turn depid '4' rows into 7.
            If savetrans > 0 Then
                If savetrans <> Val(Label51.Text) Then

                    SqlCommand = "update TransDetail set  depid = @depid" & " where upc  = @upc" & _
                    " and depid = '" & savetrans & "'"
                    com.CommandText = SqlCommand
                    com.ExecuteNonQuery()
                End If
                ' Reset even when the departments match, so the move is not repeated on a later
                ' save.
                savetrans = 0
            End If

        Catch e As Exception
            ' A failure at any step from opening the connection onward lands here; the form stays
            ' filled and the method returns False.
            MsgBox(e.Message)
            exito = False
        End Try
        sqlConn.Dispose()
        If exito Then
            Clear()
            TextBox1.Focus()
        End If
        Return exito

    End Function

    ''' <summary>
    ''' The form is passed to the printer class chosen by PrinterSel.type, which is 1, 2 or 3.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Each printer is handed this form through ItemForm before Print. An unmatched type
        ' prints nothing, and focus still returns to the UPC box.
        Select Case PrinterSel.type
            Case 1
                Dim z As New Zebra
                z.ItemForm = Me
                z.Print()

            Case 2
                Dim d As New DATAMAX
                d.ItemForm = Me
                d.Print()

            Case 3
                Dim oPrinter As New OCOM
                oPrinter.ItemForm = Me
                oPrinter.Print()

        End Select
        TextBox1.Focus()

    End Sub

    ''' <summary>
    ''' Turns a price for the given size into a price per display unit and puts the unit text in
    ''' labelout. Example: price 3.20, size 8, "OZ" gives 3.20/8*16 = 6.40 "PER POUND". A code not
    ''' listed below returns 0 and leaves labelout unchanged.
    ''' </summary>
    Public Function UnitPriceC(ByVal price As Double, ByVal size As Double, ByVal caseSize As String, ByRef labelout As String) As Double
        Select Case caseSize
            Case "OZ" 'OZ
                UnitPriceC = price / size * 16
                labelout = "PER POUND"
            Case "LT" 'LT
                UnitPriceC = price / size * 0.946
                labelout = "PER QUART"
            Case "LB" 'LB
                UnitPriceC = price / size
                labelout = "PER POUND"
            ' Example: price 1.60 for size 16 gives 1.60/16*32 = 3.20 "PER QUART".
            Case "FL" 'FL
                UnitPriceC = price / size * 32
                labelout = "PER QUART"
            Case "CT" 'CT
                ' CT and EA use the same formula: 2.50 for 50 gives 5.00 "PER 100CT".
                UnitPriceC = price / size * 100
                labelout = "PER 100CT"
            ' Example: price 4.40 for size 1 gives 4.40/1/2.2 = 2.00 "PER POUND".
            Case "KG" 'KG
                UnitPriceC = price / size / 2.2
                labelout = "PER POUND"
            Case "GR" 'GR
                UnitPriceC = price / size * 453.6
                labelout = "PER POUND"
            Case "EA" 'EA
                UnitPriceC = price / size * 100
                labelout = "PER 100CT"
            Case "SQF" 'SQF
                UnitPriceC = price / size * 100
                labelout = "PER 100SQF"

        End Select
    End Function

    ''' <summary>
    ''' Writes change rows to DAILYLOG from the index table and does nothing while isload is set.
    ''' Errors are shown in a message box and not passed on, so the caller carries on.
    ''' </summary>
    Public Sub SaveLog()
        Dim i As Integer
        Dim field As String
        If isload Then Exit Sub

        Dim sqlConn As New SqlConnection(ServerConnection)
        Try

            Dim command As New SqlCommand("", sqlConn)

            sqlConn.Open()


            ' With newitem set, one row is written per used slot and slots whose code is "0" are
            ' skipped. Codes 120, 150 and 160 share labels with 12, 15 and 16; an unlisted code
            ' logs an empty field name.
            If newitem Then
                For i = 0 To 19
                    field = ""
                    'Field assign
                    If index(i, 0) = "0" Then Continue For
                    Select Case index(i, 0)
                        Case "1" : field = "Size"
                        Case "2" : field = "Form"
                        Case "3" : field = "Maj.Dept."
                        Case "4" : field = "Normal.Dept."
                        Case "5" : field = "Case Cost"
                        Case "6" : field = "Case Qty"
                        Case "7" : field = "Unit Cost"
                        Case "8" : field = "U.N. Price"
                        Case "9" : field = "Normal Price"
                        Case "10" : field = "U.M.Price"
                        Case "11" : field = "Manager Price"
                        Case "12" : field = "End M.Price"
                        Case "120" : field = "End M.Price"
                        Case "13" : field = "U.S.Price"
                        Case "14" : field = "Special Price"
                        Case "15" : field = "From Date"
                        Case "150" : field = "From Date"
                        Case "16" : field = "To Date"
                        Case "160" : field = "To Date"
                        Case "17" : field = "Floor"
                        Case "18" : field = "Stock"
                        Case "19" : field = "Min.Level"
                        Case "20" : field = "Max.Level"
                    End Select

                    ' DATEM comes from the server clock in the same way as LST_MODIF. TIMEM comes
                    ' from this device's clock in 12-hour hh:mm:ss form with a trailing space. The
                    ' field name is spliced in from the fixed list above.
                    command.CommandText = "insert DAILYLOG  (Terminal,upc,USERINI,DATEM,TIMEM,FIELD,OLDVAL,NEWVAL) values('Handheld ',@upc,@user,cast(MONTH( GETDATE()) as char(2)) + '/' + cast(DAY( GETDATE()) as char(2))+ '/' + cast(YEAR( GETDATE()) as char(4))," & _
            "'" & Format(Now, "hh:mm:ss ") & "','" & field & "',@oldval,@newval)"
                    ' The same command is reused on every pass, so its parameters are cleared
                    ' before they are added again.
                    command.Parameters.Clear()
                    command.Parameters.AddWithValue("@upc", Trim(TextBox1.Text))
                    command.Parameters.AddWithValue("@user", If(USER, ""))
                    command.Parameters.AddWithValue("@oldval", If(index(i, 1), ""))
                    command.Parameters.AddWithValue("@newval", If(index(i, 2), ""))

                    command.ExecuteNonQuery()
                Next
            Else
                ' Otherwise a single "New Item" row is written; i still holds 0 here, so its old
                ' and new values come from the first slot.
                field = "New Item"
                command.CommandText = "insert DAILYLOG  (Terminal,upc,USERINI,DATEM,TIMEM,FIELD,OLDVAL,NEWVAL) values('Handheld ',@upc,@user,cast(MONTH( GETDATE()) as char(2)) + '/' + cast(DAY( GETDATE()) as char(2))+ '/' + cast(YEAR( GETDATE()) as char(4))," & _
          "'" & Format(Now, "hh:mm:ss ") & "','" & field & "',@oldval,@newval)"
                command.Parameters.AddWithValue("@upc", Trim(TextBox1.Text))
                command.Parameters.AddWithValue("@user", If(USER, ""))
                command.Parameters.AddWithValue("@oldval", If(index(i, 1), ""))
                command.Parameters.AddWithValue("@newval", If(index(i, 2), ""))

                command.ExecuteNonQuery()
            End If

            sqlConn.Close()
        Catch e As Exception
            MsgBox(e.Message)
        End Try

        sqlConn.Dispose()
    End Sub

    ''' <summary>
    ''' Records one field edit in index, the 20-slot table that SaveLog reads. Nothing is stored
    ''' when value equals oldvalue. If sender already has a slot, only its new value is replaced and
    ''' the first old value stays: code "9" edited from 1.99 to 2.49 and then to 2.79 leaves one
    ''' slot holding "9", 1.99 and 2.79.
    ''' </summary>
    Public Sub Checkfield(ByVal sender As String, ByVal value As String)
        Dim i As Integer
        If oldvalue = value Then Exit Sub
        For i = 0 To 19
            If index(i, 0) = sender Then
                index(i, 2) = value
                Exit Sub
            End If
            ' A "0" code marks the first free slot; the loop stops there and the new entry is
            ' written at index i.
            If index(i, 0) = "0" Then Exit For
        Next
        index(i, 0) = sender
        index(i, 1) = oldvalue
        index(i, 2) = value
    End Sub

    ''' <summary>
    ''' Sends "200|upc|0|" in UTF-8, reads a single reply of up to 4051 bytes and splits it on "|".
    ''' A first field of "1" means the item was found, and fields 1 to 3 then hold the description,
    ''' size and case size name. Only SocketException is caught.
    ''' </summary>
    Public Sub SearchProd(ByVal upc As String)
        Dim bytesReceived As Integer
        Dim recv As Byte()
        Dim socket As Net.Sockets.Socket = Nothing
        Dim scom() As String
        Dim rem_ As Net.IPEndPoint
        Dim datos As String


        recv = New Byte(4050) {}

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim iPHostEntry As System.Net.IPHostEntry
        Try
            ' DNS resolution picks the first returned address; a SocketException here shows the
            ' server message and returns before any connect attempt.
            iPHostEntry = Net.Dns.GetHostEntry("www.productcatalog.example")
            Dim add As System.Net.IPAddress = iPHostEntry.AddressList(0)
            rem_ = New Net.IPEndPoint(add, &H4CC0)

            socket = New Net.Sockets.Socket(rem_.AddressFamily, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)
        Catch connerror As Net.Sockets.SocketException
            MsgBox("SERVER IS NOT AVAILABLE", MsgBoxStyle.Critical)
            Return
        End Try

        Try
            socket.Connect(rem_)
            If socket.Connected Then
                socket.Send(System.Text.Encoding.UTF8.GetBytes("200|" + upc + "|0|"))
                bytesReceived = socket.Receive(recv, 0)

                If bytesReceived > 0 Then
                    datos = System.Text.Encoding.UTF8.GetString(recv, 0, recv.Length - 1)


                    scom = datos.Split("|"c)
                    ' On a match the form is filled: TextBox2 is set to "1" and ComboBox2 to its
                    ' "Unknown" entry. When getIndex finds no match it returns -1, which leaves
                    ' that combo with no selection.
                    If scom(0) = "1" Then
                        TextBox1.Text = upc
                        DescripT.Text = scom(1)
                        TextBox2.Text = "1"
                        TextBox24.Text = scom(2)
                        heldIndex = getIndex(ComboBox4, scom(3))
                        ComboBox4.SelectedIndex = heldIndex
                        heldIndex = getIndex(ComboBox2, "Unknown")
                        ComboBox2.SelectedIndex = heldIndex
                        Save.Enabled = True
                        socket.Shutdown(Net.Sockets.SocketShutdown.Both)
                        socket.Close()


                    Else
                        ' When the item is not found, the UPC box is cleared and the user is asked
                        ' to add it by hand; Save is enabled either way.
                        TextBox1.Text = ""
                        MsgBox("This item is not found in the MASTER data" & vbCr & _
                               "Please Add this item MANUALLY")
                        Save.Enabled = True
                    End If
                End If
            End If
        Catch connecterror As Net.Sockets.SocketException
            MsgBox("SERVER IS NOT AVAILABLE")
        End Try
        socket.Close()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns the index of the first item equal to str after both sides are trimmed and
    ''' uppercased, so " oz" matches "OZ"; returns -1 when nothing matches.
    ''' </summary>
    Private Function getIndex(ByVal combo As ComboBox, ByVal str As String) As Integer
        Dim b As Integer
        Dim q As Integer = -1
        For b = 0 To combo.Items.Count - 1
            If (Trim(UCase(combo.Items(b).ToString()))) = Trim(UCase(str)) Then
                q = b
                Exit For
            End If
        Next
        getIndex = q
    End Function

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' All panels are hidden first, so only the panel for ImageIndex 0 to 3 shows, placed at the
    ''' top-left with focus on its first box; any other index leaves every panel hidden.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        HidePanels()
        If e.Button.ImageIndex = 0 Then
            Panel1.Top = 0
            Panel1.Left = 0
            Panel1.Visible = True
            TextBox1.Focus()
        End If
        If e.Button.ImageIndex = 1 Then
            Panel2.Top = 0
            Panel2.Left = 0
            Panel2.Visible = True
            TextBox3.Focus()
        End If
        If e.Button.ImageIndex = 2 Then
            Panel3.Top = 0
            Panel3.Left = 0
            Panel3.Visible = True
            TextBox18.Focus()
        End If
        If e.Button.ImageIndex = 3 Then
            Panel4.Top = 0
            Panel4.Left = 0
            Panel4.Visible = True
            TextBox27.Focus()
        End If

    End Sub

    Private Sub HidePanels()
        Panel1.Visible = False
        Panel2.Visible = False
        Panel3.Visible = False
        Panel4.Visible = False
    End Sub

    ''' <summary>
    ''' Toggling CheckBox3, which is saved as Weight, enables Save only when the UPC box has text.
    ''' </summary>
    Private Sub CheckBox3_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox3.CheckStateChanged
        If Len(TextBox1.Text) = 0 Then
        Else
            Save.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The box is darkened while it has focus and restored when focus leaves.
    ''' </summary>
    Private Sub CheckBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.GotFocus
        CheckBox3.BackColor = SystemColors.ControlDark
    End Sub

    ''' <summary>
    ''' KeyDown passes every key to Keycode with this box's TabIndex; KeyPress passes Return the
    ''' same way.
    ''' </summary>
    Private Sub CheckBox3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CheckBox3.KeyDown
        Keycode(e.KeyCode, CheckBox3.TabIndex)
    End Sub

    Private Sub CheckBox3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CheckBox3.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then Keycode(Keys.Return, CheckBox3.TabIndex)
    End Sub

    Private Sub CheckBox3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.LostFocus
        CheckBox3.BackColor = SystemColors.Control
    End Sub

    ''' <summary>
    ''' CheckBox6, which is saved as counted, uses the same focus and key pattern as CheckBox3 but
    ''' has no Save-enabling handler.
    ''' </summary>
    Private Sub CheckBox6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox6.GotFocus
        CheckBox6.BackColor = SystemColors.ControlDark
    End Sub

    Private Sub CheckBox6_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CheckBox6.KeyDown
        Keycode(e.KeyCode, CheckBox6.TabIndex)
    End Sub

    Private Sub CheckBox6_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CheckBox6.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then Keycode(Keys.Return, CheckBox6.TabIndex)
    End Sub

    Private Sub CheckBox6_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox6.LostFocus
        CheckBox6.BackColor = SystemColors.Control
    End Sub
End Class
