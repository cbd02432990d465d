' Handles the maintenance form's keyboard navigation, its department selection and its sticker
' queue. Key handlers on the input controls pass their keys to Keycode, which moves focus through
' a numbered field sequence kept within whichever panel is visible, and which sends Escape and F9
' into a save-or-discard flow. A department is chosen by swapping Button2 for ComboBox2.
' LoadDepart fills that combo together with the parallel departmentIds list, and the shared
' heldIndex value tells the combo handlers whether to ignore a selection change (-3), accept it
' (-2), or force the selection back to a held position. Accepting a department marks the item as
' changed and copies that department's tax and flag settings into the check boxes. Most handlers
' do nothing until TextBox1 holds a code.
Imports System.Data.SqlClient
Partial Public Class Maintenance
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Keycode reads the visibility of these panels to decide which range of field positions focus
    ''' may cycle through.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Holds a code to compare with TextBox1; when Enter is pressed on an unchanged code, BringItem
    ''' is not called again.
    ''' </summary>
    Dim oldupc As String
    Dim savetrans As Integer
    ''' <summary>
    ''' Inside Keycode, the parameter named index hides this field.
    ''' </summary>
    Dim index(,) As String

    ''' <summary>
    ''' The key argument is a Keys value, and index is the calling control's position in the focus
    ''' sequence. The method moves one step from that position, or runs the save/discard flow for
    ''' Escape and F9.
    ''' </summary>
    Public Sub Keycode(ByVal key As Integer, ByVal index As Integer)
        Dim nexttab As Boolean = False
        ' While no item code is entered, every key simply returns focus to the code box.
        If Len(TextBox1.Text) = 0 Then
            TextBox1.Focus()
            Exit Sub
        End If

        ' For a new item, a failed SaveOpt leaves everything in place. For an existing item,
        ' answering Yes and saving successfully falls through without clearing, and the method
        ' then ends because the key is not a navigation key.
        If key = Keys.Escape Or key = Keys.F9 Then
            If Save.Enabled = True Then
                If newitem = True Then
                    If SaveOpt() = False Then Exit Sub
                    Clear()
                    TextBox1.Focus()
                    Exit Sub
                End If
                If MsgBox("Do you want to save the changes?..", vbYesNo + vbInformation, "Garnonia") = vbYes Then
                    If SaveOpt() = False Then Exit Sub

                Else
                    Clear()
                    TextBox1.Focus()
                    Exit Sub

                End If
            Else
                Clear()
                TextBox1.Focus()
                Exit Sub
            End If
        End If

        ' Enter or F10 moves forward; PageUp moves back.
        If key = Keys.Return Or key = Keys.F10 Then
            ' Moving forward wraps within the visible panel. For example, on Panel2 from position
            ' 19, Enter gives 20, which exceeds 19 and wraps to 10, so TextBox3 gets focus. If
            ' several panels are visible, each check is applied in turn.
            index += 1
            If Panel1.Visible = True Then
                If index > 8 Then index = 0
            End If
            If Panel2.Visible = True Then
                If index > 19 Then index = 10
            End If
            If Panel3.Visible = True Then
                If index > 28 Then index = 20
            End If
            If Panel4.Visible = True Then
                If index > 41 Then index = 29
            End If
            nexttab = True
        End If
        If key = Keys.PageUp Then
            ' Moving back clamps at the panel's first position instead of wrapping. For example,
            ' on Panel3 from 21, PageUp gives 20, which is raised to 21, so TextBox21 keeps focus.
            index -= 1
            If Panel1.Visible = True Then
                If index < 0 Then index = 0
            End If
            If Panel2.Visible = True Then
                If index < 9 Then index = 9
            End If
            If Panel3.Visible = True Then
                If index < 21 Then index = 21
            End If
            If Panel4.Visible = True Then
                If index < 30 Then index = 30
            End If
            nexttab = True
        End If
        If nexttab = False Then Exit Sub
        ' Case order here does not matter; each number selects one control. Text boxes also get
        ' their whole text selected so that typing replaces it.
        Select Case index
            Case 0
                TextBox1.Focus()
                TextBox1.Select(0, Len(TextBox1.Text))
            Case 1
                TextBox14.Focus()
                TextBox14.Select(0, Len(TextBox14.Text))
            Case 2
                DescripT.Focus()
                DescripT.Select(0, Len(DescripT.Text))
            Case 3
                TextBox2.Focus()
                TextBox2.Select(0, Len(TextBox2.Text))
            Case 4
                TextBox7.Focus()
                TextBox7.Select(0, Len(TextBox7.Text))
            Case 5
                CheckBox1.Focus()
            Case 6
                ComboBox3.Focus()
            Case 7
                CheckBox3.Focus()
            Case 8
                CheckBox6.Focus()
            Case 9
                CheckBox2.Focus()
            Case 10
                TextBox3.Focus()
                TextBox3.Select(0, Len(TextBox3.Text))
            Case 11
                TextBox4.Focus()
                TextBox4.Select(0, Len(TextBox4.Text))
            Case 12
                TextBox6.Focus()
                TextBox6.Select(0, Len(TextBox6.Text))
            Case 13
                TextBox5.Focus()
                TextBox5.Select(0, Len(TextBox5.Text))
            Case 14
                TextBox23.Focus()
                TextBox23.Select(0, Len(TextBox23.Text))
            Case 15
                TextBox20.Focus()
                TextBox20.Select(0, Len(TextBox20.Text))
            Case 16
                TextBox26.Focus()
                TextBox26.Select(0, Len(TextBox26.Text))
            Case 17
                TextBox9.Focus()
                TextBox9.Select(0, Len(TextBox9.Text))
            Case 18
                TextBox8.Focus()
                TextBox8.Select(0, Len(TextBox8.Text))
            Case 19
                TextBox11.Focus()
                TextBox11.Select(0, Len(TextBox11.Text))
            Case 20
                TextBox18.Focus()
                TextBox18.Select(0, Len(TextBox18.Text))
            Case 22
                TextBox19.Focus()
                TextBox19.Select(0, Len(TextBox19.Text))
            Case 21
                TextBox21.Focus()
                TextBox21.Select(0, Len(TextBox21.Text))
            Case 23
                TextBox22.Focus()
                TextBox22.Select(0, Len(TextBox22.Text))
            Case 24
                TextBox24.Focus()
                TextBox24.Select(0, Len(TextBox24.Text))
            Case 25
                ComboBox4.Focus()
            Case 26
                TextBox10.Focus()
                TextBox10.Select(0, Len(TextBox10.Text))
            Case 27
                TextBox12.Focus()
                TextBox12.Select(0, Len(TextBox12.Text))
            Case 28
                TextBox13.Focus()
                TextBox13.Select(0, Len(TextBox13.Text))
            Case 29
                TextBox27.Focus()
                TextBox27.Select(0, Len(TextBox27.Text))
            Case 30
                TextBox28.Focus()
                TextBox28.Select(0, Len(TextBox28.Text))
            Case 31
                TextBox29.Focus()
                TextBox29.Select(0, Len(TextBox29.Text))
            Case 32
                TextBox30.Focus()
                TextBox30.Select(0, Len(TextBox30.Text))
            Case 33
                TextBox34.Focus()
                TextBox34.Select(0, Len(TextBox34.Text))
            Case 34
                TextBox35.Focus()
                TextBox35.Select(0, Len(TextBox35.Text))
            Case 35
                TextBox25.Focus()
                TextBox25.Select(0, Len(TextBox25.Text))
            Case 36
                TextBox36.Focus()
                TextBox36.Select(0, Len(TextBox36.Text))
            Case 37
                CheckBox4.Focus()
            Case 39
                CheckBox5.Focus()
            Case 41
                CheckBox7.Focus()
            Case 38
                CheckBox8.Focus()
            Case 40
                CheckBox9.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Reloads the department list. Each row adds its id to departmentIds and its trimmed
    ''' description to ComboBox2 at the same position, so the list and the combo stay in step,
    ''' sorted by description.
    ''' </summary>
    Public Sub LoadDepart()
        Dim rowcounter As Integer
        Dim selectstr As String
        Using Conn As New SqlConnection(ServerConnection)
            Dim comm As New SqlCommand("", Conn)
            Try
                Conn.Open()
                ' Clearing the selection before clearing the items, with heldIndex at -3, stops
                ' ComboBox2_SelectedIndexChanged from acting while the list is rebuilt.
                departmentIds.Clear()
                ComboBox2.SelectedIndex = -1
                ComboBox2.Items.Clear()
                heldIndex = -3

                comm.CommandText = "select id,description from Department   order by description asc "
                ' The data reader goes into the form-level reader variable, which Spooler_Click
                ' also uses.
                reader = comm.ExecuteReader()
                rowcounter = 0
                While reader.Read
                    departmentIds.Add(reader.Item(0).ToString)
                    selectstr = Trim(reader.Item(1).ToString)
                    ' rowcounter always equals the current item count, so each insert appends.
                    ComboBox2.Items.Insert(rowcounter, selectstr)
                    rowcounter += 1
                End While

                reader.Close()
                Conn.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Using
    End Sub

    Private Sub TextBox14_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox14.GotFocus
        TextBox14.Select(0, Len(TextBox14.Text))
    End Sub

    Private Sub TextBox14_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox14.KeyDown
        Call Me.Keycode(e.KeyCode, Me.TextBox14.TabIndex)
    End Sub
    Private Sub ComboBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.GotFocus
        ' Focus on the combo switches it into accept mode, so later selection changes are treated
        ' as user choices.
        heldIndex = -2
    End Sub
    Private Sub ComboBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox2.KeyDown
        ' Holding the current position on PageUp makes any selection change caused by that key get
        ' reverted by SelectedIndexChanged.
        If e.KeyCode = Keys.PageUp Then heldIndex = ComboBox2.SelectedIndex
        ' A fixed position of 4 is passed, so Enter on Panel1 moves to 5, which is CheckBox1.
        Call Me.Keycode(e.KeyCode, 4)
    End Sub

    ''' <summary>
    ''' When focus leaves, the button shows the chosen description and takes the combo's place
    ''' again.
    ''' </summary>
    Private Sub ComboBox2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.LostFocus
        Button2.Text = Trim(ComboBox2.Text)
        ComboBox2.Visible = False
        Button2.Visible = True
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Changes during LoadDepart, or before any item or department list exists, are ignored.
        If heldIndex = -3 Then Exit Sub
        If Len(TextBox1.Text) = 0 Or departmentIds.Count = 0 Then Exit Sub
        ' In hold mode (heldIndex -1 or a saved position), the selection is put back and Label51
        ' takes the departmentIds entry one past the held position. Any lookup failure is
        ' swallowed.
        If heldIndex > -2 Then
            ComboBox2.SelectedIndex = heldIndex
            Try
                Label51.Text = departmentIds.Item(heldIndex + 1)
            Catch ex As Exception
            End Try
        Else
            ' Accept mode: mark the item as changed, store the department id in Label51 from
            ' departmentIds at the selected position plus one, and mirror the text on Button2.
            Save.Enabled = True
            If Len(TextBox1.Text) = 0 Then savetrans = Label51.Text Else savetrans = -1
            If ComboBox2.SelectedIndex > -1 Then
                Label51.Text = departmentIds.Item(ComboBox2.SelectedIndex + 1)
            End If
            Button2.Text = Trim(ComboBox2.Text)
            ' While isload is set, the department's defaults are not copied into the form.
            If isload = True Then Exit Sub
            Dim Conn As New SqlConnection(ServerConnection)
            Dim comm As New SqlCommand("", Conn)
            Try
                Conn.Open()
                comm.CommandText = "select taxlevel,EBT,WIC,SenDisc,WEIGHT1,filter8,WicVou from Department where id=@id"
                comm.Parameters.AddWithValue("@id", Label51.Text)
                Dim reader As SqlDataReader = comm.ExecuteReader
                If reader.Read = True Then
                    ' A taxlevel above 0 checks CheckBox1. That fires CheckBox1_CheckStateChanged,
                    ' which selects ComboBox3 item 0, so the real level is assigned afterward. For
                    ' example, a taxlevel of 2 selects item 1.
                    If Val(reader.Item("taxlevel")) > 0 Then
                        ComboBox3.Visible = True
                        CheckBox1.Checked = True
                        heldIndex = -2
                        ComboBox3.SelectedIndex = CInt(reader.Item("taxlevel")) - 1
                    Else
                        CheckBox1.Checked = False
                        ComboBox3.Visible = False

                    End If
                    ' These flag columns are converted straight to Boolean. A NULL value throws,
                    ' and the catch below shows the error message.
                    CheckBox2.Checked = reader.Item("EBT")
                    CheckBox3.Checked = reader.Item("WEIGHT1")
                    CheckBox4.Checked = reader.Item("WIC")
                    CheckBox5.Checked = reader.Item("SenDisc")
                    CheckBox9.Checked = reader.Item("WicVou")

                End If
                reader.Close()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Conn.Close()
        End If
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then

            ' Enter on the same code that is already loaded does nothing; any other code is
            ' fetched by BringItem.
            If oldupc = TextBox1.Text Then Exit Sub


            BringItem()
        End If
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If Len(TextBox1.Text) = 0 Then
            Clear()
            TextBox1.Focus()
        End If
        ' For scanned input, only the first character is kept in last before the form is cleared.
        If wasscanned = True Then
            last = Mid(TextBox1.Text, 1, 1)
            Clear()
        End If
    End Sub

    Private Sub DescripT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DescripT.KeyDown
        Call Me.Keycode(e.KeyCode, Me.DescripT.TabIndex)
    End Sub
    Private Sub TextBox14_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox14.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then Call Me.Keycode(Keys.Return, Me.TextBox14.TabIndex)
    End Sub

    Private Sub DescripT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DescripT.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then Call Me.Keycode(Keys.Return, Me.DescripT.TabIndex)
    End Sub

    ''' <summary>
    ''' Shared by DescripT and TextBox14. Any text edit enables Save once an item code is present.
    ''' </summary>
    Private Sub TextBox14_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DescripT.TextChanged, TextBox14.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub CheckBox1_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
        ' Accept mode for ComboBox3, so the assignments below are not reverted by its
        ' SelectedIndexChanged handler.
        heldIndex = -2
        If CheckBox1.Checked = True Then
            ComboBox3.Visible = True
            ComboBox3.SelectedIndex = 0
        Else
            ComboBox3.Visible = False
            ComboBox3.SelectedIndex = -1
        End If
    End Sub
    Private Sub CheckBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.GotFocus
        CheckBox1.BackColor = System.Drawing.SystemColors.ControlDark
    End Sub
    Private Sub CheckBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CheckBox1.KeyDown
        Call Me.Keycode(e.KeyCode, Me.CheckBox1.TabIndex)

    End Sub
    Private Sub CheckBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CheckBox1.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then Call Me.Keycode(Keys.Return, Me.CheckBox1.TabIndex)
    End Sub
    Private Sub CheckBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.LostFocus
        CheckBox1.BackColor = System.Drawing.SystemColors.Control
    End Sub
    ''' <summary>
    ''' Turns a typed amount into a string with two decimals. Non-numeric input gives "0.00". Input
    ''' with a point is formatted as is ("3.5" becomes "3.50"). Input without a point is read as
    ''' cents ("350" becomes "3.50").
    ''' </summary>
    Public Function Decvalid(ByVal str As String) As String
        Decvalid = "0.00"
        If IsNumeric(str) = True Then
            Dim poz As Integer = InStr(str, ".")
            If poz > 0 Then
                Decvalid = Format(Val(str), ("###0.00"))
            Else
                Decvalid = Format(Val(str) / 100, ("###0.00"))
            End If
        End If
    End Function

    Private Sub ComboBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.GotFocus
        heldIndex = -2
    End Sub
    Private Sub ComboBox3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox3.KeyDown
        If e.KeyCode = Keys.PageUp Then heldIndex = ComboBox3.SelectedIndex
        Call Me.Keycode(e.KeyCode, Me.ComboBox3.TabIndex)
    End Sub
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' Same hold protocol as ComboBox2: any value above -2 pins the selection to the held
        ' position.
        If heldIndex > -2 Then ComboBox3.SelectedIndex = heldIndex
    End Sub
    ''' <summary>
    ''' Adds the current code to the stickers table once and shows the new row count in Label4. A
    ''' code that is already present only produces a message.
    ''' </summary>
    Private Sub Spooler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Spooler.Click
        Using Conn As New SqlConnection(ServerConnection)
            Dim comm As New SqlCommand("", Conn)
            Dim rdr As SqlDataReader

            Try

                Conn.Open()

                comm.CommandText = "select * from stickers  where upc =@upc "
                comm.Parameters.AddWithValue("@upc", Trim(TextBox1.Text))
                rdr = comm.ExecuteReader
                If rdr.Read = False Then
                    ' The reader must be closed before the same connection can run another
                    ' command. The insert then reuses the @upc parameter already attached to comm.
                    rdr.Close()

                    comm.CommandText = "insert stickers  (upc) values(@upc)"
                    comm.ExecuteNonQuery()
                    comm.CommandText = "select count(upc) as num  from stickers "
                    reader = comm.ExecuteReader
                    reader.Read()
                    Label4.Text = reader.Item("num").ToString
                    reader.Close()
                Else
                    MsgBox("This UPC was already added...", vbInformation, "Garnonia")

                End If
                Conn.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Replaces the department button with the combo. heldIndex -1 keeps the selection in place
    ''' until the combo's GotFocus switches it to accept mode.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Cursor.Current = Cursors.WaitCursor
        Button2.Visible = False
        ComboBox2.Visible = True
        heldIndex = -1
        ComboBox2.Focus()
        Cursor.Current = Cursors.Default
    End Sub
End Class
