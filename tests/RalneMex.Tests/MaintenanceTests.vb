Imports System.Reflection

''' <summary>
''' Item maintenance as Main opens it, against the SQL Server, label printer and catalog stand-ins.
''' </summary>
Public Class MaintenanceTests

    ''' <summary>Clears the code box, then enters a code and Enter, as a scan does.</summary>
    Private Shared Sub Scan(ByVal f As Maintenance, ByVal code As String)
        ' Emptying the box first makes the next assignment a change even when the same code is
        ' scanned twice, since a TextBox raises TextChanged only when its text differs.
        f.TextBox1.Text = ""
        f.TextBox1.Text = code
        Press(f.TextBox1, ChrW(13))
    End Sub

    ''' <summary>Opens Maintenance from Main's menu, where the clerk works.</summary>
    Private Shared Sub Open()
        Dim main As Main = StartMain()
        ' The menu is switched on here rather than through a login that allows it.
        main.MMMaintenance.Enabled = True
        main.MMMaintenance.PerformClick()
    End Sub

    <Fact>
    Public Sub Lookup_by_UPC_and_by_vendor_number_fills_the_form()
        ' An item with no price yet, filed under a department that is no longer listed.
        Scalar("insert into items (UPC, DepID, Description) values ('08000000001', 99, 'LOOSE TEA')")
        Dim seen As New List(Of String)
        Using user As New Clerk
            user.On(Of Maintenance)(Sub(f)
                                        ' This first entry is taken before any scan: Panel1 must
                                        ' be visible and the department list must hold GROCERY,
                                        ' HOUSEHOLD and UNKNOWN.
                                        seen.Add(f.Panel1.Visible & " " & String.Join(",", f.ComboBox2.Items.Cast(Of String)))
                                        Scan(f, "036000291452")
                                        ' A 12-digit scan shows the item under its 11-digit code,
                                        ' 03600029145, together with its description, price,
                                        ' department button and CheckBox2.
                                        seen.Add(f.TextBox1.Text & " " & f.DescripT.Text & " " & f.TextBox7.Text & " " & f.Button2.Text & " " & f.CheckBox2.Checked)
                                        ' Going by the test's name, a code that starts with a dot
                                        ' is a vendor number: .7730 brings item 04963406312, PAPER
                                        ' TOWELS 6 ROLL, with Label38 showing 2 @ 5.00.
                                        Scan(f, ".7730")
                                        seen.Add(f.TextBox1.Text & " " & f.DescripT.Text & " " & f.Label38.Text)
                                        Scan(f, "08000000001")
                                        ' Department 99 is not in the list, so SelectedIndex is
                                        ' -1; with no price, Label51 stays empty and TextBox30
                                        ' shows 0.00.
                                        seen.Add(f.DescripT.Text & " " & f.ComboBox2.SelectedIndex & " " & f.Label51.Text & " " & f.TextBox30.Text)
                                        f.Close()
                                    End Sub)
            Open()
        End Using
        Assert.Equal({"True GROCERY,HOUSEHOLD,UNKNOWN", "03600029145 CORN FLAKES CEREAL 4.99 GROCERY True", "04963406312 PAPER TOWELS 6 ROLL 2 @ 5.00", "LOOSE TEA -1  0.00"}, seen)
    End Sub

    <Fact>
    Public Sub Enter_moves_to_the_field_after_the_one_it_is_pressed_in()
        Dim landed As New List(Of String)
        Using user As New Clerk
            user.On(Of Maintenance)(Sub(f)
                                        Scan(f, "036000291452")
                                        f.CheckBox1.Checked = True
                                        ' Each Enter is raised on a different box and must land on
                                        ' the field after that box: ComboBox3 leads to CheckBox3,
                                        ' TextBox22 to TextBox24, and TextBox25 to TextBox36.
                                        Raise(f.ComboBox3, "KeyDown", New KeyEventArgs(Keys.Enter))
                                        landed.Add(f.ActiveControl.Name)
                                        ' Tool3 and Tool4 are sent through ToolBar1's ButtonClick
                                        ' event, as a click on the toolbar would send them.
                                        Raise(f.ToolBar1, "ButtonClick", New ToolBarButtonClickEventArgs(f.Tool3))
                                        Raise(f.TextBox22, "KeyDown", New KeyEventArgs(Keys.Enter))
                                        landed.Add(f.ActiveControl.Name)
                                        Raise(f.ToolBar1, "ButtonClick", New ToolBarButtonClickEventArgs(f.Tool4))
                                        Press(f.TextBox25, ChrW(13))
                                        landed.Add(f.ActiveControl.Name)
                                        f.Close()
                                    End Sub)
            Open()
        End Using
        Assert.Equal({"CheckBox3", "TextBox24", "TextBox36"}, landed)
    End Sub

    <Fact>
    Public Sub Costs_and_dates_entered_without_a_base_price_or_a_real_start_date_are_taken()
        Dim shown As New List(Of String)
        Using user As New Clerk
            user.On(Of Maintenance)(Sub(f)
                                        Scan(f, "049634063128")
                                        ' No units for the price: the margin has no base.
                                        f.TextBox2.Text = ""
                                        ' With TextBox2 empty, 24.00 in TextBox27 gives 4.00 in
                                        ' TextBox29, while TextBox30 stays at 0.00.
                                        f.TextBox27.Text = "24.00"
                                        shown.Add(f.TextBox29.Text & " " & f.TextBox30.Text)
                                        ' A cost of 1.50 still gives 0.00, because there are no
                                        ' units to divide the price by.
                                        f.TextBox29.Text = "1.50"
                                        shown.Add(f.TextBox30.Text)
                                        ' With 2 units, the item's price of 2 @ 5.00 is 2.50 a
                                        ' unit, so a cost of 1.00 gives (2.50 − 1.00) / 2.50 =
                                        ' 60.00.
                                        f.TextBox2.Text = "2"
                                        f.TextBox29.Text = "1.00"
                                        shown.Add(f.TextBox30.Text)
                                        ' Six digits that are no date, then an end date.
                                        f.TextBox23.Text = "134526"
                                        Raise(f.TextBox23, "Validating", New ComponentModel.CancelEventArgs)
                                        f.TextBox20.Text = "12/31/2026"
                                        Raise(f.TextBox20, "Validating", New ComponentModel.CancelEventArgs)
                                        ' 134526 comes back as 13/45/26, with slashes put in
                                        ' although it is no date, and the end date 12/31/2026 is
                                        ' kept as typed.
                                        shown.Add(f.TextBox23.Text & " " & f.TextBox20.Text)
                                        f.Close()
                                    End Sub)
            Open()
        End Using
        Assert.Equal({"4.00 0.00", "0.00", "60.00", "13/45/26 12/31/2026"}, shown)
    End Sub

    <Fact>
    Public Sub Save_writes_the_item_and_its_log()
        Dim kept As String = Nothing
        Dim cleared As String = Nothing
        Using user As New Clerk
            user.On(Of Maintenance)(Sub(f)
                                        Scan(f, "070784000510")
                                        f.TextBox7.Text = "1.49"
                                        ' 12 units, typed key by key; taxable with no level picked.
                                        f.TextBox2.SelectAll()
                                        ' Setting SelectedText once per key puts in each digit as
                                        ' typing would, replacing the selected old value with 12.
                                        For Each key As Char In "12"
                                            f.TextBox2.SelectedText = key
                                        Next
                                        f.CheckBox1.Checked = True
                                        ' CheckBox1 marks the item taxable; with no tax level
                                        ' chosen, the saved TAX is 0.
                                        f.ComboBox3.SelectedIndex = -1
                                        ' A save that fails keeps the edits on screen.
                                        Offline(Sub() f.Save.PerformClick())
                                    End Sub).Answer("OK").Answer("OK")
            user.On(Of Maintenance)(Sub(f)
                                        ' After the failed save, the code and the units are still
                                        ' on screen and Save is still enabled.
                                        kept = f.TextBox1.Text & " " & f.TextBox2.Text & " " & f.Save.Enabled
                                        f.Save.PerformClick()
                                        ' A save that succeeds clears the code and the
                                        ' description.
                                        cleared = f.TextBox1.Text & f.DescripT.Text
                                        f.Close()
                                    End Sub)
            Open()
        End Using
        Assert.Equal("07078400051 12 True", kept)
        Assert.Equal("", cleared)
        ' PRICE takes the 1.49 from TextBox7 and NP_PRICE the 12 typed in TextBox2.
        Assert.Equal(New Object() {1.49D, 12, 0}, Row("select PRICE, NP_PRICE, TAX from items where upc = '07078400051'"))
        ' The save must write exactly one log row, with FIELD 'New Item' under the initials JD.
        Assert.Equal(1, Scalar("select count(*) from DAILYLOG where upc = '07078400051' and FIELD = 'New Item' and USERINI = 'JD'"))
    End Sub

    <Fact>
    Public Sub An_unknown_UPC_is_added_as_a_new_item()
        TypeApp = 0
        ' An item deleted before (status 3) can't be added again under its code.
        Scalar("insert into items (UPC, Description, status) values ('04000000999', 'OLD SOAP', 3)")
        Using user As New Clerk
            ' Yes agrees to add the code, and OK answers the refusal, because 04000000999 already
            ' belongs to the item with status 3.
            user.On(Of Maintenance)(Sub(f) Scan(f, "04000000999")).Answer("Yes").Answer("OK")
            ' 040000001232 is free, so answering Yes leads to a new item under 04000000123.
            user.On(Of Maintenance)(Sub(f) Scan(f, "040000001232")).Answer("Yes")
            user.On(Of Maintenance)(Sub(f)
                                        f.DescripT.Text = "hand soap"
                                        f.TextBox7.Text = "2.00"
                                        f.Button2.PerformClick()
                                        ' Index 1 of the department list, HOUSEHOLD, is stored as
                                        ' DepID 2.
                                        f.ComboBox2.SelectedIndex = 1
                                        f.Save.PerformClick()
                                        f.Close()
                                    End Sub)
            Open()
        End Using
        ' The description is stored upper-cased and the price 2.00 as the number 2.
        Assert.Equal(New Object() {"HAND SOAP", 2D, 2}, Row("select Description, PRICE, DepID from items where upc = '04000000123'"))
    End Sub

    <Fact>
    Public Sub A_description_offers_the_matching_items_and_brings_the_one_picked()
        Dim listed As Integer
        Dim brought As String = ""
        Using user As New Clerk
            user.On(Of Maintenance)(Sub(f)
                                        ' A word in the code box searches the descriptions and
                                        ' opens SelectBox; Maintenance must be enabled again once
                                        ' the pick returns.
                                        Scan(f, "CORN")
                                        brought = f.Enabled & " " & f.TextBox1.Text & " " & f.DescripT.Text
                                        f.Close()
                                    End Sub)
            user.On(Of SelectBox)(Sub(f)
                                      ' The count of rows bound to the grid, 2, is the number of
                                      ' items that match CORN.
                                      listed = f.Data1.BindingContext(f.Data1.DataSource).Count
                                      f.Data1.CurrentRowIndex = 1
                                      ' OnClick is protected, so reflection calls it on the grid
                                      ' to pick row 1 as a click would.
                                      GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.Data1, {EventArgs.Empty})
                                  End Sub)
            Open()
        End Using
        Assert.Equal(2, listed)
        Assert.Equal("True 07078400051 CORN TORTILLAS", brought)
    End Sub

    <Fact>
    Public Sub Sticker_queues_the_item_once()
        Dim count As String = ""
        Using user As New Clerk
            user.On(Of Maintenance)(Sub(f)
                                        Scan(f, "049634063128")
                                        ' Spooler queues one sticker for the scanned item, and
                                        ' Label4 shows how many stickers are queued in all.
                                        f.Spooler.PerformClick()
                                        count = f.Label4.Text
                                        f.Close()
                                    End Sub)
            Open()
        End Using
        Assert.Equal(1, Scalar("select count(*) from stickers where upc = '04963406312'"))
        ' Label4 must match the count for the whole table, not just for this item.
        Assert.Equal(Scalar("select count(*) from stickers").ToString, count)
    End Sub

    ''' <summary>
    ''' Printer types 1 and 3 give the same label, which begins with "! 0 200 200 200 1", while type
    ''' 2 begins with STX and "e"; each type is tried over connection 0 by IP address and connection
    ''' 1 by MAC address.
    ''' </summary>
    <Theory>
    <InlineData(1, 0, "! 0 200 200 200 1", "B UPCA 2 1 40 128 121 03600029145")>
    <InlineData(1, 1, "! 0 200 200 200 1", "B UPCA 2 1 40 128 121 03600029145")>
    <InlineData(2, 0, ChrW(2) & "e", "3b000200100027003600029145")>
    <InlineData(2, 1, ChrW(2) & "e", "3b000200100027003600029145")>
    <InlineData(3, 0, "! 0 200 200 200 1", "B UPCA 2 1 40 128 121 03600029145")>
    <InlineData(3, 1, "! 0 200 200 200 1", "B UPCA 2 1 40 128 121 03600029145")>
    Public Sub Print_sends_the_label_to_the_printer(ByVal type As Integer, ByVal connection As Integer, ByVal first As String, ByVal barcode As String)
        ' PRINTED_LABEL names the file the printer output lands in; deleting it first keeps an old
        ' label from passing the wait below, and File.Delete does nothing when the file is
        ' missing.
        Dim label As String = Environment.GetEnvironmentVariable("PRINTED_LABEL")
        IO.File.Delete(label)
        PrinterSel.type = type
        PrinterSel.Connection = connection
        PrinterSel.MAC_IP = If(connection = 0, "127.0.0.1", "00:11:22:33:44:55")
        TypeLabel = "1"
        Using user As New Clerk
            user.On(Of Maintenance)(Sub(f)
                                        Scan(f, "036000291452")
                                        f.Button3.PerformClick()
                                        f.Close()
                                    End Sub)
            Open()
        End Using
        ' The label may be written only after the form closes, so the test waits up to 50 × 100
        ' ms, 5 seconds, for the file to appear.
        For i As Integer = 1 To 50
            If IO.File.Exists(label) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' Splitting on both separators accepts lines that end in CR LF or in CR alone.
        Dim lines As String() = IO.File.ReadAllText(label).Split({vbCrLf, vbCr}, StringSplitOptions.None)
        Assert.Equal(first, lines(0))
        ' In every format, the barcode line carries the 11-digit code 03600029145.
        Assert.Contains(barcode, lines)
        Assert.Contains(lines, Function(l) l.Contains("CORN FLAKES"))
    End Sub

    <Fact>
    Public Sub A_new_item_is_filled_from_the_product_catalog()
        ' TypeApp 10 is set for the catalog fill and set back to 0 in Finally, so the other tests
        ' don't run with it.
        TypeApp = 10
        Try
            Using user As New Clerk
                ' Yes agrees to take the unknown code 072899010033 as a new item; only the price
                ' is typed, and the rest is expected from the catalog.
                user.On(Of Maintenance)(Sub(f) Scan(f, "072899010033")).Answer("Yes")
                user.On(Of Maintenance)(Sub(f)
                                            f.TextBox7.Text = "1.99"
                                            f.Save.PerformClick()
                                            f.Close()
                                        End Sub)
                Open()
            End Using
        Finally
            TypeApp = 0
        End Try
        ' The description, the size "15" and the unit "OZ" come back as text, with DepID 3.
        Assert.Equal(New Object() {"BLACK BEANS 15 OZ", "15", "OZ", 3}, Row("select Description, Size_It, case_SIZE, DepID from items where upc = '07289901003'"))
    End Sub
End Class
