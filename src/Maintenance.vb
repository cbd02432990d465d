' Looks up a store item by scanned or typed code, fills the form's fields from the items table and
' offers to insert a new row when nothing matches. BringItem turns the input into a UPC or
' vendor-number query: a leading "." means a vendor number, text that is not numeric goes through
' GetUpc's description picker, and short codes are padded. It reads one row, copies each column
' into a control and recomputes the margin; otherwise it inserts a minimal row. Clear resets every
' control and flag between items, and the form's Load event calls it after creating departmentIds.
' The flags isload, last, newitem, wasscanned and heldIndex carry state between BringItem, Clear
' and the form's event handlers.
Imports System.Data.SqlClient
Partial Public Class Maintenance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the item whose code is in TextBox1. Only the first row returned is used. When a row is
    ''' found the form is filled and Save stays off until an edit. When no row is found the user is
    ''' asked to insert one, and Save is turned on. The cursor shows busy for the whole lookup, and
    ''' isload is set back to False on every path that passes this first check.
    ''' </summary>
    Public Sub BringItem()
        Dim i As Double
        Dim j As Integer
        Dim k As Integer
        Dim strcode As String
        Dim unpadded As String
        Dim firstNonZero As Integer

        ' Blank input returns at once, before isload or the cursor are touched, so nothing needs
        ' resetting.
        If Len(Trim(TextBox1.Text)) = 0 Then
            TextBox1.Focus()
            Exit Sub
        End If
        isload = True
        '========================================================================
        'validate if it is a scanning operation. In that caso put the last caracter. No show message.
        TextBox1.Text = last & TextBox1.Text
        ' Emptied right after use so the held character is added only once, not again on the next
        ' lookup.
        last = ""
        '==========================================================================
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The Using block closes the connection even when a branch leaves with Exit Sub.
        Using cn As SqlConnection = New SqlConnection(ServerConnection)
            ' One command object serves both the lookup and any later insert, so its parameters
            ' are cleared before it is reused.
            Dim cmd As New SqlCommand("", cn)
            Try
                cn.Open()
                TextBox1.Text = Trim(TextBox1.Text)
                ' A leading "." selects a vendor-number search: ".12345" queries vend_num =
                ' '12345'. Rows with status 3 are left out here and in the UPC query.
                If Microsoft.VisualBasic.Left(TextBox1.Text, 1) = "." Then
                    cmd.CommandText = "select * from items  where vend_num =@vend and status<>3"
                    cmd.Parameters.AddWithValue("@vend", Trim(Microsoft.VisualBasic.Mid(TextBox1.Text, 2)))
                Else
                    ' Text that is not numeric is taken as the start of a description. If the
                    ' picker is cancelled, GetUpc returns "" and the padding below turns that into
                    ' "40000000000".
                    If IsNumeric(TextBox1.Text) = False Then
                        strcode = TextBox1.Text
                        TextBox1.Text = ""
                        TextBox1.Text = GetUpc(strcode)
                    End If
                    ' A code that starts with "2" keeps only its characters 2 to 6 behind a fixed
                    ' prefix: "212345678901" becomes "200000" & "12345" = "20000012345". That is
                    ' 11 characters, so the next check skips it.
                    If Microsoft.VisualBasic.Left(TextBox1.Text, 1) = "2" Then
                        TextBox1.Text = "200000" & Microsoft.VisualBasic.Mid(TextBox1.Text, 2, 5)

                    End If
                    ' Codes of five characters or fewer are zero-padded and prefixed: "123"
                    ' becomes "400000" & "00123" = "40000000123".
                    If Len(TextBox1.Text) <= 5 Then
                        TextBox1.Text = "400000" & Format(Val(TextBox1.Text), "00000")
                    End If
                    ' The UPC used in the query and shown in TextBox1 is whatever UPCCK returns
                    ' for the padded text.
                    strcode = UPCCK(TextBox1.Text)


                    TextBox1.Text = strcode
                    '================================================================================
                    firstNonZero = 1
                    ' This strips leading zeros for the vendor-number match: "00012345" gives
                    ' "12345". If every character is "0", firstNonZero stays 1 and the whole text is
                    ' used.
                    For j = 1 To Len(TextBox1.Text)
                        If Mid(TextBox1.Text, j, 1) <> "0" Then
                            firstNonZero = j
                            Exit For
                        End If
                    Next
                    unpadded = Mid(TextBox1.Text, firstNonZero)
                    '=============================================================
                    cmd.CommandText = "select * from items  where (upc =@upc or VEND_NUM like @vend) and items.status<>3"
                    cmd.Parameters.AddWithValue("@upc", TextBox1.Text)
                    cmd.Parameters.AddWithValue("@vend", "%" & unpadded)
                End If
                ' Reset before the read, so a not-found path leaves no stale vendor id and does
                ' not count as a new item.
                newitem = False
                Vend_id = ""
                ' The reader is kept in a form field, so the Catch block below can close it.
                reader = cmd.ExecuteReader()
                ' The result of Read is not checked. When no row matched, the IsDBNull call below
                ' throws, and the Catch recognises that case by its message text.
                reader.Read()
                ' A row whose first column is null takes the Else branch, which offers to add the
                ' item. A query with no rows at all ends up in the Catch instead.
                If Not reader.IsDBNull(0) Then
                    GPN.Text = reader.Item("GPN").ToString
                    ' OldSku keeps the GPN as it was loaded, before any edit.
                    OldSku.Text = GPN.Text
                    IDIT.Text = reader.Item("depid").ToString
                    ' The typed code is replaced by the stored UPC, so a vendor-number match shows
                    ' the item's own UPC.
                    TextBox1.Text = reader.Item("UPC").ToString()
                    DescripT.Text = reader.Item("description").ToString()
                    TextBox14.Text = reader.Item("VEND_NUM").ToString
                    TextBox10.Text = reader.Item("Aisle").ToString
                    ' Shows units and price together, for example "3 @ 1.00".
                    Label38.Text = reader.Item("NP_PRICE").ToString & " @ " & reader.Item("PRICE").ToString
                    TextBox12.Text = reader.Item("shelf_loc").ToString()
                    TextBox13.Text = reader.Item("stock_loc").ToString()
                    TextBox2.Text = reader.Item("NP_PRICE").ToString()
                    ' Label6 and Label8 keep the loaded units and price while TextBox2 and
                    ' TextBox7 can be edited.
                    Label6.Text = TextBox2.Text
                    TextBox7.Text = reader.Item("PRICE").ToString
                    Label8.Text = TextBox7.Text
                    TextBox9.Text = reader.Item("MAX_ITEMS").ToString
                    TextBox8.Text = reader.Item("MIN_PURCH").ToString
                    TextBox3.Text = reader.Item("NP_SPECIAL").ToString
                    TextBox4.Text = reader.Item("SPECIAL_PRICE").ToString
                    TextBox11.Text = reader.Item("DEPOSIT").ToString()
                    TextBox6.Text = reader.Item("NP_MGR").ToString
                    TextBox5.Text = reader.Item("MGR_PRICE").ToString
                    TextBox18.Text = reader.Item("Floor").ToString
                    TextBox19.Text = reader.Item("Stock").ToString
                    TextBox21.Text = reader.Item("Qty_Min").ToString
                    TextBox22.Text = reader.Item("Qty_Max").ToString
                    TextBox24.Text = reader.Item("Size_It").ToString

                    Vend_id = reader.Item("Vend_NUM").ToString
                    ' Val on a null column's empty text gives 0, so a missing case cost shows
                    ' "0.00". "12.5" shows "12.50".
                    TextBox27.Text = Format(Val(reader.Item("case_cost").ToString), "####0.00")
                    TextBox28.Text = reader.Item("case_qty").ToString
                    TextBox29.Text = Format(Val(reader.Item("unit_cost").ToString), "####0.00")
                    ' This stored margin never lasts: the margin steps below always overwrite
                    ' TextBox30.
                    TextBox30.Text = Format(reader.Item("gp"), "####0.00")
                    ' Null dates are skipped, so the label keeps whatever it held before this
                    ' call.
                    If Not IsDBNull(reader.Item("LST_MODIF")) Then
                        Label46.Text = Format(CDate(reader.Item("LST_MODIF").ToString), "MM/dd/yyyy")
                    End If

                    Label47.Text = reader.Item("WHO_LST_MD").ToString
                    If Not IsDBNull(reader.Item("Dt_lst")) Then
                        Label50.Text = Format(CDate(reader.Item("Dt_lst").ToString), "MM/dd/yyyy")
                    End If
                    Label55.Text = reader.Item("Who_modif").ToString()
                    ' A TAX above zero shows the tax combo and checks CheckBox1. A TAX of zero or
                    ' null hides the combo.
                    If Val(reader.Item("TAX").ToString) > 0 Then
                        ComboBox3.Visible = True
                        CheckBox1.Checked = True
                        heldIndex = -2
                        ' TAX values start at 1 and the combo starts at 0, so TAX 1 selects the
                        ' first entry. heldIndex is set first, so it already holds -2 when
                        ' SelectedIndexChanged fires.
                        ComboBox3.SelectedIndex = CInt(reader.Item("TAX").ToString) - 1
                    Else
                        CheckBox3.Checked = False
                        ComboBox3.Visible = False
                        CheckBox1.Checked = False
                    End If
                    ' These flags are converted straight from their columns. CBool cannot convert
                    ' a null, so a null here throws and the Catch shows the error message.
                    CheckBox2.Checked = CBool(reader.Item("EBT"))
                    CheckBox3.Checked = CBool(reader.Item("Weight"))
                    CheckBox4.Checked = CBool(reader.Item("WIC"))
                    CheckBox5.Checked = CBool(reader.Item("sendisc"))
                    CheckBox6.Checked = CBool(reader.Item("counted"))
                    CheckBox7.Checked = CBool(reader.Item("flagdisc"))
                    CheckBox8.Checked = CBool(reader.Item("FULLSPEC"))
                    CheckBox9.Checked = CBool(reader.Item("WicVou"))
                    ' A non-null Buy1 is split by ReqStr into its pieces 0 to 3, which go to
                    ' TextBox34, TextBox35, TextBox25 and TextBox36 in that order.
                    If IsDBNull(reader.Item("Buy1")) Then
                        TextBox25.Text = ""
                        TextBox34.Text = ""
                        TextBox35.Text = ""
                        TextBox36.Text = ""
                    Else
                        TextBox34.Text = Trim(ReqStr((reader.Item("buy1")).ToString, 0))
                        TextBox35.Text = Trim(ReqStr((reader.Item("buy1")).ToString, 1))
                        TextBox25.Text = Trim(ReqStr((reader.Item("buy1")).ToString, 2))
                        TextBox36.Text = Trim(ReqStr((reader.Item("buy1")).ToString, 3))
                    End If
                    If Not IsDBNull(reader.Item("MANAGERDATE")) Then
                        ' Text equal to "01/01/1900" is shown as an empty box. A null date leaves
                        ' the box as it was, as with the two dates below.
                        If reader.Item("MANAGERDATE").ToString = "01/01/1900" Then
                            TextBox26.Text = ""
                        Else
                            TextBox26.Text = Format(reader.Item("MANAGERDATE"), "MM/dd/yyyy")
                        End If
                    End If
                    If Not IsDBNull(reader.Item("STARTDATE")) Then
                        TextBox23.Text = Format(reader.Item("STARTDATE"), "MM/dd/yyyy")
                    End If
                    If Not IsDBNull(reader.Item("ENDDATE")) Then
                        TextBox20.Text = Format(reader.Item("ENDDATE"), "MM/dd/yyyy")
                    End If
                    Button2.Enabled = True
                    ' Label42 shows floor plus stock quantity: 3 and 4.5 give "7.50".
                    Label42.Text = Format(Val(TextBox18.Text) + Val(TextBox19.Text), "####0.00")
                    If Val(TextBox6.Text) = 0 Then
                        i = Val(TextBox5.Text)
                    Else
                        i = Val(TextBox5.Text) / Val(TextBox6.Text)
                    End If
                    ' Margin on the unit selling price. A price of 6.00 for 3 units gives i =
                    ' 2.00; with a unit cost of 1.50 that is (2.00 - 1.50) / 2.00 * 100 = 25.00.
                    If Val(TextBox29.Text) > 0 Then
                        i = Val(TextBox7.Text) / Val(TextBox2.Text)
                        TextBox30.Text = Format(((i - Val(TextBox29.Text)) / i) * 100, "####0.00")
                    Else
                        TextBox30.Text = "0.00"
                    End If
                    ' A zero case cost forces the margin to 0.00. Otherwise, with a case quantity
                    ' above zero, the unit cost is rebuilt as case cost / quantity (18.00 / 12
                    ' gives "1.50") and the margin is computed again from it.
                    If Val(TextBox27.Text) = 0 Then
                        TextBox30.Text = "0.00"
                    Else
                        If Val(TextBox28.Text) > 0 Then
                            strcode = Me.TextBox29.Text
                            strcode = Format(Val(Me.TextBox27.Text) / Val(TextBox28.Text), "####0.00")
                            ' The box is assigned only when the text differs, so an unchanged unit
                            ' cost does not set its Text again.
                            If Not strcode = Me.TextBox29.Text Then
                                Me.TextBox29.Text = strcode
                            End If
                            i = Val(TextBox7.Text) / Val(TextBox2.Text)
                            TextBox30.Text = Format(((i - Val(TextBox29.Text)) / i) * 100, "####0.00")
                        End If
                    End If

                    ' A zero margin is always recomputed here, even after the zero-case-cost
                    ' branch set it to 0.00. A unit cost of 0 therefore yields 100.00. With no
                    ' base price (a zero price or units) the margin is 0.00, not NaN or Infinity.
                    If Val(TextBox30.Text) = 0 Then
                        If Val(TextBox7.Text) = 0 Or Val(TextBox2.Text) = 0 Then
                            TextBox30.Text = "0.00"
                        Else
                            i = Val(TextBox7.Text) / Val(TextBox2.Text)
                            TextBox30.Text = Format(((i - Val(TextBox29.Text)) / i) * 100, "####0.00")
                        End If
                    End If
                    ' The trimmed case_SIZE must equal a ComboBox4 item's text exactly. When none
                    ' matches, j stays -1 and the selection is cleared.
                    j = -1
                    For k = 0 To (ComboBox4.Items.Count) - 1
                        If ComboBox4.Items(k).ToString = Trim(reader.Item("case_SIZE").ToString) Then
                            j = k
                            Exit For
                        End If
                    Next
                    Me.ComboBox4.SelectedIndex = j
                    j = 0
                    ' When the department is found, Label51 gets its id. When it is not found,
                    ' Label51 keeps its previous text.
                    For k = 1 To departmentIds.Count
                        If departmentIds(k).ToString = Trim(Me.IDIT.Text) Then
                            Me.Label51.Text = departmentIds(k).ToString
                            j = k
                            Exit For
                        End If
                    Next
                    ' Collection positions start at 1, so the combo index is one less, and a
                    ' department that is not in departmentIds clears the selection. ComboBox2 items
                    ' and departmentIds entries are treated as lined up by position, as the insert
                    ' branches also assume.
                    Me.ComboBox2.SelectedIndex = j - 1
                    ' Button2 shows the chosen department's name, or empty text when no department
                    ' matched.
                    Me.Button2.Text = Trim(ComboBox2.Text)
                    Me.Button2.Enabled = True
                    reader.Close()
                    ' Spooler is enabled only after an existing item has loaded. Clear disables it
                    ' again.
                    Spooler.Enabled = True
                    reader.Close()
                    Save.Enabled = False
                    Me.TextBox14.Focus()
                Else
                    ' Reached only when the row's first column is null. The question is asked only
                    ' if a code remains in TextBox1.
                    If Len(Trim(TextBox1.Text)) > 0 Then
                        Windows.Forms.Cursor.Current = Cursors.Default
                        If MsgBox("Do You want to ADD this product like NEW..", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Question..") = MsgBoxResult.Yes Then
                            ' The reader has to be closed before ExecuteNonQuery can run on the
                            ' same connection.
                            reader.Close()

                            If Len(TextBox1.Text) = 0 Then
                                Windows.Forms.Cursor.Current = Cursors.Default
                                isload = False
                                Exit Sub
                            End If
                            ' A new item starts with one unit.
                            TextBox2.Text = "1"
                            Dim typedCode As String
                            ' Without clearing, the @upc and @vend values of the lookup would
                            ' remain, and adding @upc again would duplicate a parameter name.
                            cmd.Parameters.Clear()
                            ' A new row from this path gets an empty description, Size_It '0' and
                            ' the first departmentIds department. The Catch path inserts department
                            ' '0' and no Size_It.
                            cmd.CommandText = "insert items  (upc,depid,Description,Size_It) values(@upc,@depid,'','0')"
                            cmd.Parameters.AddWithValue("@upc", Trim(TextBox1.Text))
                            ' departmentIds is a 1-based Collection, so item 1 is the first
                            ' department, the same one ComboBox2 index 0 selects just below.
                            cmd.Parameters.AddWithValue("@depid", CStr(departmentIds(1)))
                            cmd.ExecuteNonQuery()
                            Me.ComboBox2.SelectedIndex = 0
                            ' With TypeApp 10, SearchProd fills the fields. If it yields no
                            ' description, the barcode is restored from typedCode and the user is sent
                            ' to the description box.
                            If TypeApp = 10 Then
                                typedCode = TextBox1.Text
                                SearchProd(TextBox1.Text)
                                If Len(Trim(Me.DescripT.Text)) > 0 Then
                                    Me.Button2.Text = Trim(ComboBox2.Text)
                                    ' The selected combo index plus one gives the matching 1-based
                                    ' departmentIds entry.
                                    Me.Label51.Text = CStr(departmentIds(ComboBox2.SelectedIndex + 1))
                                    Me.TextBox14.Focus()
                                Else
                                    TextBox1.Text = typedCode
                                    TextBox2.Text = "1"
                                    Me.DescripT.Focus()
                                End If
                            Else
                                Me.TextBox14.Focus()
                            End If
                            ' newitem and Save mark the inserted row as still needing its fields
                            ' saved.
                            newitem = True
                            Me.Save.Enabled = True
                            Me.Button2.Enabled = True
                        Else
                            ' Declining the insert clears the code but leaves the other fields as
                            ' they were.
                            TextBox1.Text = ""
                        End If
                    End If
                End If
                reader.Close()
                cn.Close()
                ' Set after any lookup that finished without an exception, found or not. Clear
                ' sets it back to False.
                wasscanned = True
            Catch ex As Exception
                ' The check only matters when this form has never created a reader.
                If reader IsNot Nothing Then
                    reader.Close()
                End If
                ' The no-row read is told apart from other errors only by this text in the
                ' upper-cased exception message.
                If InStr(UCase(ex.Message), "NO DATA IS PRESENT") > 0 Then
                    Windows.Forms.Cursor.Current = Cursors.Default
                    If MsgBox("Item not found. Do you want to add this Item?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "OnPoint") = MsgBoxResult.Yes Then
                        If Len(Trim(TextBox1.Text)) = 0 Then
                            Windows.Forms.Cursor.Current = Cursors.Default
                            isload = False
                            Exit Sub
                        End If
                        TextBox2.Text = "1"
                        cmd.Parameters.Clear()
                        ' This insert gives the new row department '0' and no Size_It, unlike the
                        ' insert in the Else branch.
                        cmd.CommandText = "insert items  (upc,depid,Description) values(@upc,'0','')"
                        cmd.Parameters.AddWithValue("@upc", Trim(TextBox1.Text))
                        ' A failed insert shows its message and leaves at once, resetting the
                        ' cursor and isload itself because the code after the Using is skipped.
                        Try
                            cmd.ExecuteNonQuery()
                        Catch insertError As Exception
                            MsgBox(insertError.Message)
                            Windows.Forms.Cursor.Current = Cursors.Default
                            isload = False
                            Exit Sub
                        End Try
                        ' The first department is selected even though the row was inserted with
                        ' department '0'.
                        Me.ComboBox2.SelectedIndex = 0
                        If TypeApp = 10 Then
                            Dim typedCode As String
                            typedCode = TextBox1.Text
                            SearchProd(TextBox1.Text)
                            If Len(Trim(Me.DescripT.Text)) > 0 Then
                                Me.Button2.Text = Trim(ComboBox2.Text)
                                Me.Label51.Text = CStr(departmentIds(ComboBox2.SelectedIndex + 1))
                                Me.TextBox14.Focus()
                            Else
                                Windows.Forms.Cursor.Current = Cursors.Default
                                TextBox1.Text = typedCode
                                TextBox2.Text = "1"
                                Me.DescripT.Focus()
                            End If
                        Else
                            Me.TextBox14.Focus()
                        End If
                        Me.Button2.Enabled = True
                        newitem = True
                        Me.Save.Enabled = True
                    Else
                        TextBox1.Text = ""
                    End If
                Else
                    ' Any other error is only shown. Control then reaches the cursor reset and
                    ' isload = False below.
                    MsgBox(ex.Message)
                End If
            End Try

        End Using
        Windows.Forms.Cursor.Current = Cursors.Default
        isload = False
    End Sub
    ''' <summary>
    ''' Lets the user choose an item by the start of its description and returns the chosen UPC. It
    ''' clears Main.ResultStr first, so a dialog closed without a choice returns "". Single quotes
    ''' are doubled before the text goes into the LIKE pattern, so "baker's" is searched as
    ''' 'baker''s%'. The list includes rows of any status of 0 or above, ordered by description.
    ''' SelectBox's columns and widths are set before ShowDialog, and SelectBox returns the choice
    ''' through Main.ResultStr.
    ''' </summary>
    Function GetUpc(ByVal descriptionStart As String) As String
        GetUpc = ""
        Main.ResultStr = ""
        SelectBox.sqlres = "select UPC,items.DESCRIPTION ,PRICE,WEIGHT,department.Description as depname from items  inner join department on department.ID=items.DepID  where items.Description like '" & Replace(descriptionStart, "'", "''") & "%' and items.status>=0 order by items.description asc"
        SelectBox.Field(0) = "UPC"
        SelectBox.LField(0) = 80
        SelectBox.Field(1) = "DESCRIPTION"
        SelectBox.LField(1) = 160
        SelectBox.Field(2) = "PRICE"
        SelectBox.LField(2) = 60
        SelectBox.Field(3) = "WEIGHT"
        SelectBox.LField(3) = 60
        SelectBox.Field(4) = "DEPNAME"
        SelectBox.LField(4) = 100
        SelectBox.ShowDialog()
        If Len(Main.ResultStr) > 0 Then
            GetUpc = Main.ResultStr
        End If
    End Function
    ''' <summary>
    ''' Creates departmentIds before Clear and LoadDepart run, then runs the toolbar handler as if
    ''' Tool1 had been clicked. fecha takes the value of GetDate when the form loads.
    ''' </summary>
    Private Sub Maintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fecha = GetDate()
        departmentIds = New Collection
        Clear()
        LoadDepart()
        ToolBar1_ButtonClick(ToolBar1, New ToolBarButtonClickEventArgs(Tool1))
    End Sub

    Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save.Click
        SaveOpt()
    End Sub

    ''' <summary>
    ''' Empties the item on screen: its fields go back to the form's own values, numbers to 0 and
    ''' prices to 0.00 (Stock cancels leaving it blank). TextBox1 goes first, so the TextChanged
    ''' handlers see no item; TextBox30 goes last, after the fields whose handlers recompute it.
    ''' Every index slot is set back to "0", where Checkfield and SaveLog stop.
    ''' </summary>
    Public Sub Clear()
        Dim i As Integer
        TextBox1.Text = ""
        For Each box As Control In New Control() {TextBox2, TextBox3, TextBox6, TextBox9, TextBox11, TextBox18, TextBox19, TextBox21, TextBox22, TextBox34, TextBox35, Label6}
            box.Text = "0"
        Next
        For Each box As Control In New Control() {TextBox7, TextBox4, TextBox5, TextBox8, Label8, Label38}
            box.Text = "0.00"
        Next
        For Each box As Control In New Control() {TextBox14, DescripT, TextBox23, TextBox20, TextBox26, TextBox24, TextBox10, TextBox12, _
            TextBox13, TextBox27, TextBox28, TextBox29, TextBox25, TextBox36, TextBox30, GPN, OldSku, IDIT, Label51, Label42, Label46, _
            Label47, Label50, Label55, Button2}
            box.Text = ""
        Next
        For Each check As CheckBox In New CheckBox() {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6, CheckBox7, CheckBox8, CheckBox9}
            check.Checked = False
        Next
        ' heldIndex is set to -2 before ComboBox3's index changes, the same order BringItem uses.
        heldIndex = -2
        ComboBox3.SelectedIndex = -1
        ComboBox3.Visible = False
        ComboBox4.SelectedIndex = -1
        ' ReDim drops the previous contents, so all 20 rows start over with "0" in column 0 and
        ' nothing in the other columns.
        ReDim index(19, 2)
        For i = 0 To 19
            index(i, 0) = "0"
        Next
        ' Without a loaded or inserted item, Save and Spooler stay disabled.
        newitem = False
        wasscanned = False
        Save.Enabled = False
        Spooler.Enabled = False
    End Sub
#Region "Private Variables"
    ''' <summary>
    ''' True after a lookup has finished, False after Clear.
    ''' </summary>
    Private wasscanned As Boolean
    ''' <summary>
    ''' Set to -2 just before ComboBox3's index is changed in code.
    ''' </summary>
    Private heldIndex As Integer
    ''' <summary>
    ''' Shared by BringItem's Try and Catch, and may still refer to an earlier call's reader.
    ''' </summary>
    Private reader As SqlDataReader
    ''' <summary>
    ''' 1-based department ids, lined up by position with ComboBox2's items.
    ''' </summary>
    Private departmentIds As Collection
    ''' <summary>
    ''' True only after BringItem has inserted a row for the current code.
    ''' </summary>
    Private newitem As Boolean
    ''' <summary>
    ''' True while BringItem is filling the form, and False again when it returns.
    ''' </summary>
    Private isload As Boolean
    ''' <summary>
    ''' Added in front of TextBox1's text on the next lookup, then emptied.
    ''' </summary>
    Private last As String
    ''' <summary>
    ''' The loaded item's vendor number, or "" after a lookup that found no row.
    ''' </summary>
    Public Vend_id As String
#End Region
    ''' <summary>
    ''' As BringItem fills them: TextBox1 holds the UPC, TextBox2 the units and TextBox7 the price,
    ''' TextBox27 to TextBox29 the case cost, case quantity and unit cost, TextBox30 the margin, and
    ''' ComboBox2 the department.
    ''' </summary>
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents DescripT As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Save As System.Windows.Forms.Button
    Friend WithEvents OldSku As System.Windows.Forms.Label
    Friend WithEvents GPN As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Spooler As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents IDIT As System.Windows.Forms.Label
    Friend WithEvents TextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
End Class
