''' <summary>
''' The jobs that read and write the store's database, through the program's own forms, against
''' the SQL Server stand-in with its sample data.
''' </summary>
Public Class DatabaseTests

    ''' <summary>
    ''' Three logins run on one Main: initials with a password, an id card with none, and MASTERKEY.
    ''' Each is checked by the name in the status bar and by the menus it turns on, then logged off
    ''' by clicking MenuItem6 again.
    ''' </summary>
    <Fact>
    Public Sub Login_by_initials_id_card_and_MASTERKEY_refusing_a_wrong_password()
        Dim main As Main = StartMain()
        Using user As New Clerk
            ' Enter in the password box tries the login once.
            user.On(Of Login)(Sub(f)
                                  f.UsernameTextBox.Text = "JD"
                                  f.PasswordTextBox.Text = "4321"
                                  Enter(f.PasswordTextBox)
                              End Sub).Answer("OK")
            ' After the OK answers the refusal, this second handler meets the Login form again and
            ' logs in with the right password, 1234.
            user.On(Of Login)(Sub(f)
                                  f.PasswordTextBox.Text = "1234"
                                  f.Button1.PerformClick()
                              End Sub)
            main.MenuItem6.PerformClick()
            ' Exactly one message is expected, so the wrong password sent with Enter must be
            ' refused once and the right one sent with Button1 must raise none.
            Assert.Equal({"Invalid Password ..."}, user.Messages)
        End Using
        ' The same menu item now reads Log Off, so the click below ends the session, after which
        ' Maintenance and Orders must both be off.
        Assert.Equal("Log Off", main.MenuItem6.Text)
        Assert.Equal("JOHN DOE", main.StatusBar1.Text)
        Assert.True(main.MMPURCHASING.Enabled And main.MMStickers.Enabled And main.MMPROMOTIONS.Enabled)
        main.MenuItem6.PerformClick()
        Assert.False(main.MMMaintenance.Enabled Or main.MenuOrders.Enabled)

        ' An id card logs in without a password; group2 "10000000" allows Maintenance alone.
        Using user As New Clerk
            user.On(Of Login)(Sub(f)
                                  f.UsernameTextBox.Text = "1234567890"
                                  Press(f.UsernameTextBox, ChrW(13))
                              End Sub)
            main.MenuItem6.PerformClick()
        End Using
        ' Enter in the username box alone logs the card in, and the status bar then shows its
        ' holder.
        Assert.Equal("MARY ROE", main.StatusBar1.Text)
        Assert.True(main.MMMaintenance.Enabled And main.MMRemoveItems.Enabled)
        Assert.False(main.MMPURCHASING.Enabled Or main.MenuOrders.Enabled Or main.MMPROMOTIONS.Enabled)
        main.MenuItem6.PerformClick()

        Using user As New Clerk
            user.On(Of Login)(Sub(f)
                                  f.UsernameTextBox.Text = "MASTERKEY"
                                  f.PasswordTextBox.Text = "master"
                                  f.Button1.PerformClick()
                              End Sub)
            main.MenuItem6.PerformClick()
        End Using
        ' MASTERKEY shows as its own user name and gets Purchasing, Orders and Maintenance
        ' together, which neither clerk above has.
        Assert.Equal("MASTERKEY", main.StatusBar1.Text)
        Assert.True(main.MMPURCHASING.Enabled And main.MenuOrders.Enabled And main.MMMaintenance.Enabled)
        main.MenuItem6.PerformClick()
    End Sub

    <Fact>
    Public Sub Inventory_adjustment_takes_stock_off_the_floor_and_logs_it()
        Dim main As Main = StartMain()
        ' The menu is switched on directly instead of by logging in with a group that allows it,
        ' as in the tests below.
        main.MMRemoveItems.Enabled = True
        Using user As New Clerk
            user.On(Of RemoveItems)(Sub(f)
                                        ' The scan is a 12-digit UPC-A, and the queries below look
                                        ' it up by the first 11 digits without the check digit:
                                        ' 070784000510 becomes 07078400051.
                                        f.UPC.Text = "070784000510"
                                        Press(f.UPC, ChrW(13))
                                        f.TextBox1.Text = "2"
                                        f.ComboBox1.SelectedIndex = 0
                                        f.Button1.PerformClick()
                                        f.Close()
                                    End Sub)
            main.MMRemoveItems.PerformClick()
        End Using
        ' Floor must read 28 after the 2 units entered in TextBox1 are taken off.
        Assert.Equal(28, Scalar("select Floor from items where upc = @p0", "07078400051"))
        ' NEWVAL holds the amount removed, 2, as text, not the new floor of 28.
        Assert.Equal("2", Scalar("select NEWVAL from DAILYLOG where upc = @p0 and FIELD = 'Floor'", "07078400051"))
    End Sub

    <Fact>
    Public Sub An_order_gets_a_header_and_a_line_for_each_case_and_product_scan()
        Dim main As Main = StartMain()
        main.MenuOrders.Enabled = True
        ' With no vendor list to show, the dialog can still be cancelled.
        Using user As New Clerk
            ' The OK answers a message expected while the call runs inside Offline, and Button2
            ' then closes OrderInfo without starting an order.
            user.Answer("OK").On(Of OrderInfo)(Sub(f) f.Button2.PerformClick())
            Offline(Sub() main.MenuOrders.PerformClick())
        End Using
        Using user As New Clerk
            user.On(Of OrderInfo)(Sub(f)
                                      ' Index 0 is vendor V01, the vendor the lines are checked
                                      ' against below.
                                      f.ComboBox1.SelectedIndex = 0
                                      f.Button1.PerformClick()
                                  End Sub)
            user.On(Of Orders)(Sub(f)
                                   f.UPC.Text = "10036000291"
                                   f.TextBox1.Text = "2"
                                   Press(f.TextBox1, ChrW(13))
                                   ' The first scan is entered before Mode is clicked and the
                                   ' second after it, so one line comes from each mode; the
                                   ' 11-digit case code 10036000291 and the unit UPC 036000291452
                                   ' must both end up as product 03600029145.
                                   f.Mode.PerformClick()
                                   f.UPC.Text = "036000291452"
                                   f.TextBox1.Text = "3"
                                   Press(f.TextBox1, ChrW(13))
                                   f.CloseC.PerformClick()
                               End Sub)
            main.MenuOrders.PerformClick()
        End Using
        ' max(OrderID) takes the latest order saved under that name, which is the one this test
        ' just made.
        Dim order As Object = Scalar("select max(OrderID) from Porders where PName = 'CREATE FROM HANHELD'")
        ' Order_001 must hold that order's id as text once the Orders form closes.
        Assert.Equal(order.ToString, Order_001)
        ' Two lines for 03600029145 show that the case scan was stored under the product's own
        ' code.
        Assert.Equal(2, Scalar("select count(*) from pOrderD where OrderID = @p0 and VendorID = 'V01' and UPC = '03600029145'", order))
        Assert.Equal(27, Scalar("select sum(Qty_Ord) from pOrderD where OrderID = @p0", order))
    End Sub

    <Fact>
    Public Sub Receiving_info_refuses_an_invoice_already_received_and_accepts_a_new_one()
        Dim main As Main = StartMain()
        main.MMPURCHASING.Enabled = True
        Using user As New Clerk
            ' This first try repeats INV-1 for vendor index 0 and is refused; No and OK are the
            ' replies to the messages it raises.
            user.On(Of RecInfoV)(Sub(f)
                                     f.ComboBox1.SelectedIndex = 0
                                     f.TextBox1.Text = "INV-1"
                                     f.Button1.PerformClick()
                                 End Sub).Answer("No").Answer("OK")
            ' An order that carries the invoice as "I:" + invoice marks it received as well.
            user.On(Of RecInfoV)(Sub(f)
                                     f.ComboBox1.SelectedIndex = 1
                                     f.TextBox1.Text = "INV-9"
                                     f.Button1.PerformClick()
                                 End Sub).Answer("OK")
            ' Only INV-2 for vendor index 0 passes and opens Receiving, which is closed at once.
            user.On(Of RecInfoV)(Sub(f)
                                     f.ComboBox1.SelectedIndex = 0
                                     f.TextBox1.Text = "INV-2"
                                     f.Button1.PerformClick()
                                 End Sub)
            user.On(Of Receiving)(Sub(f) f.CloseC.PerformClick())
            main.MMPURCHASING.PerformClick()
            ' Both refused tries, one matched by invoice and one by order, give the same message;
            ' other messages are left out of this check.
            Assert.Equal({"INVOICE ALREADY UPLOAD!", "INVOICE ALREADY UPLOAD!"}, user.Messages.Where(Function(m) m.StartsWith("INVOICE")))
        End Using
        ' The accepted try leaves vendor V01 and invoice INV-2 in the program's VendId_001 and
        ' Invoice_001.
        Assert.Equal("V01", VendId_001)
        Assert.Equal("INV-2", Invoice_001)
    End Sub

    <Fact>
    Public Sub An_unknown_code_in_an_order_is_added_as_an_item_through_GetUpcW()
        Dim main As Main = StartMain()
        main.MenuOrders.Enabled = True
        Using user As New Clerk
            user.On(Of OrderInfo)(Sub(f)
                                      ' Index 1 is vendor V02, which the line for the new code is
                                      ' checked under at the end.
                                      f.ComboBox1.SelectedIndex = 1
                                      f.Button1.PerformClick()
                                  End Sub)
            user.On(Of Orders)(Sub(f)
                                   f.Mode.PerformClick()
                                   f.UPC.Text = "036000291452"
                                   f.TextBox1.Text = "1"
                                   Press(f.TextBox1, ChrW(13))
                                   ' 012345678905 matches no item, so this scan opens GetUpcW
                                   ' before its line can be written.
                                   f.UPC.Text = "012345678905"
                                   f.TextBox1.Text = "4"
                                   Press(f.TextBox1, ChrW(13))
                                   f.CloseC.PerformClick()
                               End Sub)
            ' "y" is typed into the description; an item that can't be saved keeps the dialog open.
            Dim typed As Boolean
            user.On(Of GetUpcW)(Sub(f)
                                    f.TextBox1.Focus()
                                    ' typed records whether the description box still has focus
                                    ' after a key is pressed in it.
                                    Press(f.TextBox1, "y"c)
                                    typed = f.TextBox1.Focused
                                    f.TextBox1.Text = "olive oil"
                                    f.TextBox2.Text = "6"
                                    ' The OK is the reply to the message from this failing save.
                                    Offline(Sub() f.Button1.PerformClick())
                                End Sub).Answer("OK")
            user.On(Of GetUpcW)(Sub(f)
                                    f.TextBox1.Text = "olive oil"
                                    f.TextBox2.Text = "6"
                                    f.Button1.PerformClick()
                                End Sub)
            main.MenuOrders.PerformClick()
            Assert.True(typed)
        End Using
        ' The description is stored upper-cased and the code without its check digit: 012345678905
        ' becomes 01234567890.
        Assert.Equal("OLIVE OIL", Scalar("select Description from items where upc = @p0", "01234567890"))
        ' case_qty takes the 6 typed in TextBox2.
        Assert.Equal(6, Scalar("select case_qty from items where upc = @p0", "01234567890"))
        ' The line has no case quantity of its own, not that of the item looked up before.
        Assert.Equal(New Object() {4, 0}, Row("select Qty_Ord, Case_qty from pOrderD where UPC = '01234567890' and VendorID = 'V02'"))
    End Sub

    <Fact>
    Public Sub An_order_keeps_its_dates_and_costs_under_a_day_first_decimal_comma_culture()
        ' A third vendor is added before Main starts, so OrderInfo lists it at index 2.
        Scalar("insert into VENDORS (Vendor_ID, Name) values ('V03', 'ZETA FOODS')")
        Dim main As Main = StartMain()
        main.MenuOrders.Enabled = True
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE reads dates day first and uses a decimal comma; the old culture is put back in
        ' Finally so later tests run under it again.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Using user As New Clerk
                user.On(Of OrderInfo)(Sub(f)
                                          f.ComboBox1.SelectedIndex = 2
                                          f.Button1.PerformClick()
                                      End Sub)
                user.On(Of Orders)(Sub(f)
                                       f.Mode.PerformClick()
                                       f.UPC.Text = "070784000510"
                                       f.TextBox1.Text = "2"
                                       Press(f.TextBox1, ChrW(13))
                                       f.CloseC.PerformClick()
                                   End Sub)
                main.MenuOrders.PerformClick()
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' Order_001 is text, so it is converted to a number for the query; the stored date must
        ' equal today's date whatever culture was active.
        Assert.Equal(Of Object)(Today, Scalar("select OrderDate from Porders where OrderID = @p0", CInt(Order_001)))
        ' The line must keep a unit price of 0.4 and a total of 0.8, that is 2 units at 0.4, as
        ' decimals.
        Assert.Equal(New Object() {Today, 0.4D, 0.8D}, Row("select OrderDate, UnitPrice, TotAmt from pOrderD where VendorID = 'V03'"))
    End Sub
End Class
