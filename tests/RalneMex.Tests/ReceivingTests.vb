''' <summary>
''' The three panels of Receiving, each opened from Main's menu as the program does.
''' </summary>
Public Class ReceivingTests

    <Fact>
    Public Sub Receiving_adds_a_Handheld_row_for_each_scan_and_for_an_item_added_in_GetUpcW()
        ' StartMain writes a settings file naming the local server, shows Main and sets USER, so
        ' the menu click below opens the forms against the test database.
        Dim main As Main = StartMain()
        main.MMPURCHASING.Enabled = True
        ' The Clerk's steps run in the order queued, each when a modal form of its type is in
        ' front, so all of them are queued before the menu click at the end that opens the first
        ' form.
        Using user As New Clerk
            ' The final queries look for rows under this invoice, device V01 and the order of
            ' purchase order P100.
            user.On(Of RecInfoV)(Sub(f)
                                     f.ComboBox1.SelectedIndex = 0
                                     f.ComboBox2.SelectedIndex = 1
                                     f.TextBox1.Text = "INV-3"
                                     f.Button1.PerformClick()
                                 End Sub)
            user.On(Of Receiving)(Sub(f)
                                      ' Opened from the purchasing menu, only the first of the
                                      ' three panels shows.
                                      Assert.True(f.Panel1.Visible And Not f.Panel2.Visible And Not f.Panel3.Visible)
                                      f.UPC.Text = "20049634063"
                                      f.TextBox1.Text = "2"
                                      ' Enter in the quantity box commits the scan; in the
                                      ' starting mode this quantity of 2 is stored as 2 cases and
                                      ' 12 units, as the later assertion checks.
                                      Press(f.TextBox1, ChrW(13))
                                      ' After Mode, the quantities below are stored as units with
                                      ' 0 cases.
                                      f.Mode.PerformClick()
                                      f.UPC.Text = "#5100"
                                      f.TextBox1.Text = "5"
                                      Press(f.TextBox1, ChrW(13))
                                      f.UPC.Text = "012345678929"
                                      f.TextBox1.Text = "3"
                                      ' This code is not yet an item, so the Enter opens GetUpcW
                                      ' and blocks here until that dialog closes; the step queued
                                      ' next answers it.
                                      Press(f.TextBox1, ChrW(13))
                                      f.CloseC.PerformClick()
                                  End Sub)
            ' The description entered here becomes the new item's row, and its scan is stored with
            ' the check digit dropped, as 01234567892.
            user.On(Of GetUpcW)(Sub(f)
                                    f.TextBox1.Text = "RICE 5 LB"
                                    f.TextBox2.Text = "10"
                                    f.Button1.PerformClick()
                                End Sub)
            main.MMPURCHASING.PerformClick()
        End Using
        Dim order As Object = Scalar("select orderid from Orders where POrder = 'P100'")
        ' Three rows: the two known scans and the item added through GetUpcW.
        Assert.Equal(3, Scalar("select count(*) from Handheld where invoice = 'INV-3' and device = 'V01' and orderid = @p0", order))
        Assert.Equal(New Object() {12, 2}, Row("select units, cases from Handheld where invoice = 'INV-3' and upc = '04963406312'"))
        Assert.Equal(New Object() {5, 0}, Row("select units, cases from Handheld where invoice = 'INV-3' and upc = '07078400051'"))
        Assert.Equal(New Object() {3, 0}, Row("select units, cases from Handheld where invoice = 'INV-3' and upc = '01234567892'"))
        Assert.Equal("RICE 5 LB", Scalar("select Description from items where upc = '01234567892'"))
    End Sub

    <Fact>
    Public Sub Promotions_save_the_promotion_of_the_item_scanned_and_refuse_an_unknown_code()
        Dim main As Main = StartMain()
        main.MMPROMOTIONS.Enabled = True
        Dim shown As String = ""
        Using user As New Clerk
            ' The first scan is an unknown code, so a message box comes up; Answer queues its OK
            ' as the next step.
            user.On(Of Receiving)(Sub(f)
                                      f.UPC2.Text = "099999999990"
                                      Press(f.UPC2, ChrW(13))
                                  End Sub).Answer("OK")
            ' Once the message box closes, Receiving is in front again and this second step runs
            ' on the same form.
            user.On(Of Receiving)(Sub(f)
                                      f.Button1.PerformClick()
                                      f.UPC2.Text = "049634063128"
                                      Press(f.UPC2, ChrW(13))
                                      ' The labels are read while the form is still open and
                                      ' checked after the Clerk is disposed.
                                      shown = f.LblDescription2.Text & " " & f.LblPrice2.Text
                                      f.TextBox2.Text = "3"
                                      f.TextBox3.Text = "12.00"
                                      f.TextBox4.Text = "12/20/2026"
                                      f.TextBox5.Text = "12/31/2026"
                                      f.Button1.PerformClick()
                                      f.CloseC.PerformClick()
                                  End Sub)
            main.MMPROMOTIONS.PerformClick()
            ' Exactly one message, so the known code raised none.
            Assert.Equal({"Item not FOUND"}, user.Messages)
        End Using
        Assert.Equal("PAPER TOWELS 6 ROLL 2 @ 5.00", shown)
        Assert.Equal({3, 12D, #12/20/2026#, #12/31/2026#}, Row("select NP_SPECIAL, SPECIAL_PRICE, STARTDATE, ENDDATE from items where upc = '04963406312'"))
        ' The refused code left no item behind, here looked up without its check digit.
        Assert.Equal(0, Scalar("select count(*) from items where upc = '09999999999'"))
    End Sub

    <Fact>
    Public Sub Price_check_shows_the_price_and_queues_one_sticker_per_UPC()
        Dim main As Main = StartMain()
        main.MMStickers.Enabled = True
        Dim shown As String = ""
        Using user As New Clerk
            user.On(Of Receiving)(Sub(f)
                                      f.UPC3.Text = "036000291452"
                                      Press(f.UPC3, ChrW(13))
                                      shown = f.LblDescription3.Text & " " & f.LblPrice3.Text
                                      ' Button2 queues a sticker; the second press for the same
                                      ' UPC raises the message that Answer dismisses.
                                      f.Button2.PerformClick()
                                      f.UPC3.Text = "036000291452"
                                      Press(f.UPC3, ChrW(13))
                                      f.Button2.PerformClick()
                                  End Sub).Answer("OK")
            ' After the message box closes, a separate step closes the form.
            user.On(Of Receiving)(Sub(f) f.CloseC.PerformClick())
            main.MMStickers.PerformClick()
            Assert.Equal({"This UPC was already added..."}, user.Messages)
        End Using
        Assert.Equal("CORN FLAKES CEREAL 1 @ 4.99", shown)
        ' Two presses for one UPC leave a single stickers row.
        Assert.Equal(1, Scalar("select count(*) from stickers where upc = '03600029145'"))
    End Sub
End Class
