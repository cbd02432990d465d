' Handles the field editing on a maintenance form and sends label text to a printer. Most fields
' route Enter, and for some controls every KeyDown code, to Keycode together with the control's
' TabIndex. Focus handlers select a text box's whole text or shade a checkbox, Validating handlers
' turn bad numbers into "0" or pass text through Decvalid, and change handlers enable Save once
' TextBox1 holds text. A change to TextBox30 recomputes TextBox7 under the shared isload flag, and
' TextBox7 is mirrored into Label8. TCPIP and BluetoothC both take the printer address from
' PrinterSel.MAC_IP and write the label string over TCP or over a Bluetooth serial-port link.
Imports System.IO
Imports System.Text
Imports System.Net
Imports System.Net.Sockets
Imports InTheHand.Net
Imports InTheHand.Net.Sockets
Imports InTheHand.Net.Bluetooth

Partial Public Class Maintenance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds TextBox4's text as it was at the moment TextBox4 got focus, captured before the text
    ''' is selected.
    ''' </summary>
    Dim oldvalue As String

    ''' <summary>
    ''' KeyPress reports Enter as the character Chr(13), and Asc of it is 13, the same value as
    ''' Keys.Return, so this comparison catches Enter and ignores every other character.
    ''' </summary>
    Private Sub TextBox30_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox30.KeyPress
        ' Enter moves on to the next field.
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox30.TabIndex)
        End If
    End Sub
    ''' <summary>
    ''' Recomputes TextBox7 from TextBox29, TextBox2 and the percentage in TextBox30. isload is
    ''' shared with other code: while it is already True this handler does nothing, and the handler
    ''' sets it itself during the recompute so any handler that checks the flag returns early.
    ''' </summary>
    Private Sub TextBox30_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox30.TextChanged

        If isload = True Then Exit Sub
        isload = True

        ' Val turns empty or non-numeric text into 0, so zero, negative or unreadable percentages
        ' leave TextBox7 as it is. Example: TextBox29 = 2, TextBox2 = 45, TextBox30 = 10 gives 2 *
        ' 45 = 90, divided by (1 - 0.10) = 0.9, which is 100, shown as "100.00".
        If Val(TextBox30.Text) > 0 Then
            TextBox7.Text = Format(Val(TextBox29.Text) * Val(TextBox2.Text) / (1 - (Val(TextBox30.Text) / 100)), "####0.00")
        End If

        ' The flag is cleared before Save is enabled. Unlike the other change handlers, this one
        ' does not look at TextBox1, but it skips enabling Save when it returned early on isload.
        isload = False
        Save.Enabled = True
    End Sub
    Private Sub TextBox30_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox30.Validating
        ' Whatever Decvalid returns replaces the typed text before focus leaves the box.
        TextBox30.Text = Decvalid(TextBox30.Text)
    End Sub
    Private Sub TextBox34_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox34.GotFocus
        ' Selecting the whole text on focus means the first key typed replaces the old value. With
        ' an empty box this is Select(0, 0), which selects nothing.
        TextBox34.Select(0, Len(TextBox34.Text))
    End Sub
    Private Sub TextBox34_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox34.KeyDown
        ' Every key code is passed on, not only Enter, so Keycode receives arrows and other keys
        ' as well, along with this box's position in the tab order.
        Keycode(e.KeyCode, TextBox34.TabIndex)
    End Sub
    Private Sub TextBox35_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox35.GotFocus
        TextBox35.Select(0, Len(TextBox35.Text))
    End Sub
    Private Sub TextBox35_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox35.KeyDown
        Keycode(e.KeyCode, TextBox35.TabIndex)
    End Sub
    Private Sub TextBox25_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox25.GotFocus
        TextBox25.Select(0, Len(TextBox25.Text))
    End Sub
    Private Sub TextBox25_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox25.KeyDown
        Keycode(e.KeyCode, TextBox25.TabIndex)
    End Sub

    Private Sub TextBox25_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox25.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox25.TabIndex)
        End If
    End Sub

    Private Sub TextBox25_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox25.TextChanged
        ' An empty TextBox1 is treated as "no record loaded" (the same test is marked 'loading
        ' elsewhere), so text written into the fields while a record is being filled in does not
        ' enable Save.
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub
    Private Sub TextBox36_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox36.GotFocus
        TextBox36.Select(0, Len(TextBox36.Text))
    End Sub
    Private Sub TextBox36_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox36.KeyDown
        Keycode(e.KeyCode, TextBox36.TabIndex)
    End Sub
    Private Sub CheckBox4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.GotFocus
        ' A focused checkbox has no text caret, so its background is darkened to show where focus
        ' is. The matching LostFocus handler puts back SystemColors.Control.
        CheckBox4.BackColor = SystemColors.ControlDark
    End Sub
    Private Sub CheckBox4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CheckBox4.KeyDown
        Keycode(e.KeyCode, CheckBox4.TabIndex)
    End Sub

    Private Sub CheckBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CheckBox4.KeyPress
        ' Enter on a checkbox goes to Keycode in the same way as on a text box.
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, CheckBox4.TabIndex)
        End If
    End Sub
    Private Sub CheckBox4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.LostFocus
        CheckBox4.BackColor = SystemColors.Control
    End Sub
    Private Sub CheckBox8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox8.GotFocus
        CheckBox8.BackColor = SystemColors.ControlDark
    End Sub
    Private Sub CheckBox8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CheckBox8.KeyDown
        Keycode(e.KeyCode, CheckBox8.TabIndex)
    End Sub

    Private Sub CheckBox8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CheckBox8.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, CheckBox8.TabIndex)
        End If
    End Sub
    Private Sub CheckBox8_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox8.LostFocus
        CheckBox8.BackColor = SystemColors.Control
    End Sub
    ''' <summary>
    ''' CheckStateChanged fires for changes made in code as well as by the user, which is why the
    ''' TextBox1 test is needed here too.
    ''' </summary>
    Private Sub CheckBox5_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckStateChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub
    Private Sub CheckBox5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox5.GotFocus
        CheckBox5.BackColor = SystemColors.ControlDark
    End Sub
    Private Sub CheckBox5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CheckBox5.KeyDown
        Keycode(e.KeyCode, CheckBox5.TabIndex)
    End Sub

    Private Sub CheckBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CheckBox5.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, CheckBox5.TabIndex)
        End If
    End Sub
    Private Sub CheckBox5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox5.LostFocus
        CheckBox5.BackColor = SystemColors.Control
    End Sub
    Private Sub CheckBox9_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckStateChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub
    Private Sub CheckBox9_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox9.GotFocus
        CheckBox9.BackColor = SystemColors.ControlDark
    End Sub

    Private Sub CheckBox9_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CheckBox9.KeyDown
        Keycode(e.KeyCode, CheckBox9.TabIndex)
    End Sub

    Private Sub CheckBox9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CheckBox9.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, CheckBox9.TabIndex)
        End If
    End Sub
    Private Sub CheckBox9_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox9.LostFocus
        CheckBox9.BackColor = SystemColors.Control
    End Sub
    Private Sub CheckBox7_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckStateChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub
    Private Sub CheckBox7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox7.GotFocus
        CheckBox7.BackColor = SystemColors.ControlDark
    End Sub
    Private Sub CheckBox7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CheckBox7.KeyDown
        Keycode(e.KeyCode, CheckBox7.TabIndex)
    End Sub

    Private Sub CheckBox7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CheckBox7.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, CheckBox7.TabIndex)
        End If
    End Sub
    Private Sub CheckBox7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox7.LostFocus
        CheckBox7.BackColor = SystemColors.Control
    End Sub
    Private Sub TextBox2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox2.Validating
        ' Validation is skipped while TextBox1 is empty. Otherwise empty text fails IsNumeric and
        ' becomes "0", like any other text IsNumeric rejects. TextBox2 is one factor in the
        ' TextBox30 formula, where Val reads it.
        If Len(TextBox1.Text) = 0 Then Exit Sub
        If Not IsNumeric(TextBox2.Text) Then TextBox2.Text = "0"
    End Sub
    Private Sub TextBox22_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox22.GotFocus
        TextBox22.Select(0, Len(TextBox22.Text))
    End Sub
    Private Sub TextBox22_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox22.KeyDown
        Keycode(e.KeyCode, TextBox22.TabIndex)
    End Sub

    Private Sub TextBox22_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox22.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox22.TabIndex)
        End If
    End Sub

    Private Sub TextBox22_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox22.Validating
        ' This box is coerced to "0" even when TextBox1 is empty, because it has no loading test.
        If Not IsNumeric(TextBox22.Text) Then TextBox22.Text = "0"
    End Sub
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox3.TabIndex)
        End If
    End Sub
    Private Sub TextBox3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.LostFocus
        ' Checkfield gets the code "13" and the current text. When focus moves by keyboard,
        ' Validating runs before LostFocus, so Checkfield sees the coerced text. When it moves by
        ' mouse, LostFocus comes first, and Checkfield sees the text as typed.
        Checkfield("13", TextBox3.Text)
    End Sub
    Private Sub TextBox3_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox3.Validating
        If Not IsNumeric(TextBox3.Text) Then TextBox3.Text = "0"
    End Sub
    Private Sub TextBox4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.GotFocus
        ' oldvalue is read before Select so it holds the full text present when focus arrived.
        oldvalue = TextBox4.Text
        TextBox4.Select(0, Len(TextBox4.Text))
    End Sub

    Private Sub TextBox4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox4.KeyDown
        Keycode(e.KeyCode, TextBox4.TabIndex)
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox4.TabIndex)
        End If
    End Sub

    Private Sub TextBox4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.LostFocus
        ' Same pattern as TextBox3, with code "14". TextBox4 is cleaned by Decvalid rather than by
        ' the IsNumeric test.
        Checkfield("14", TextBox4.Text)
    End Sub


    Private Sub TextBox4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox4.Validating
        TextBox4.Text = Decvalid(TextBox4.Text)
    End Sub

    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox5.TabIndex)
        End If
    End Sub
    Private Sub TextBox5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.LostFocus
        Checkfield("11", TextBox5.Text)
    End Sub
    Private Sub TextBox5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox5.Validating
        TextBox5.Text = Decvalid(TextBox5.Text)
    End Sub
    Private Sub TextBox6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox6.TabIndex)
        End If
    End Sub
    Private Sub TextBox6_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.LostFocus
        Checkfield("10", TextBox6.Text)
    End Sub
    Private Sub TextBox6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox6.Validating
        If Not IsNumeric(TextBox6.Text) Then TextBox6.Text = "0"
    End Sub
    Private Sub TextBox7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox7.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox7.TabIndex)
        End If
    End Sub
    Private Sub TextBox7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox7.LostFocus
        ' TextBox7 is also written by the TextBox30 recompute. That write does not raise
        ' LostFocus, so Checkfield("9") runs only when the user leaves the box.
        Checkfield("9", TextBox7.Text)
    End Sub
    Private Sub TextBox7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox7.Validating
        TextBox7.Text = Decvalid(TextBox7.Text)
    End Sub


    ''' <summary>
    ''' TextBox10, TextBox13 and TextBox24 have only this Enter handler, with no KeyDown or
    ''' focus-selection handler.
    ''' </summary>
    Private Sub TextBox10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox10.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox10.TabIndex)
        End If
    End Sub

    Private Sub TextBox13_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox13.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox13.TabIndex)
        End If
    End Sub

    Private Sub TextBox24_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox24.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox24.TabIndex)
        End If
    End Sub


    Private Sub TextBox34_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox34.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox34.TabIndex)
        End If
    End Sub
    Private Sub TextBox35_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox35.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox35.TabIndex)
        End If
    End Sub
    Private Sub TextBox36_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox36.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            Keycode(Keys.Return, TextBox36.TabIndex)
        End If
    End Sub
    Private Sub TextBox7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox7.TextChanged
        ' Label8 follows TextBox7 on every change once a record is loaded, including the value
        ' written by the TextBox30 recompute.
        If Len(TextBox1.Text) = 0 Then Exit Sub 'loading
        Label8.Text = TextBox7.Text
        Save.Enabled = True
    End Sub
    Private Sub CheckBox6_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckStateChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub 'loading
        Save.Enabled = True
    End Sub
    Private Sub CheckBox4_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckStateChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub 'loading
        Save.Enabled = True
    End Sub
    Private Sub CheckBox8_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckStateChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub 'loading
        Save.Enabled = True
    End Sub
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub
    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub
    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub
    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    ''' <summary>
    ''' These change handlers share one rule: any edit enables Save, but only while TextBox1 has
    ''' text.
    ''' </summary>
    Private Sub TextBox20_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox20.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox26_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox26.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox9.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox18_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox18.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox21.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox19_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox19.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox22_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox22.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox24_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox24.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox10.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox13.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox34_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox34.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox35_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox35.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    Private Sub TextBox36_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox36.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub
    ''' <summary>
    ''' Sends Label to the printer over TCP. It first sends a GETVAR query and waits for an answer,
    ''' and sends the label only if at least one byte comes back. The reply's content is never
    ''' examined. Nothing is sent if TextBox1 is empty or only spaces.
    ''' </summary>
    Public Sub TCPIP(ByVal Label As String)
        ' New Byte(4050) gives 4051 elements. command is replaced by the encoded message before
        ' each Send, so only returnData's size matters, as the most one Receive can read.
        Dim command As Byte() = New Byte(4050) {}
        Dim returnData As Byte() = New Byte(4050) {}
        Dim ascii As New ASCIIEncoding
        Dim hostadd As IPAddress
        Dim hostep As IPEndPoint
        Dim received As Integer = 0
        If Len(Trim(TextBox1.Text)) = 0 Then Exit Sub
        Dim writestream As System.Net.Sockets.Socket
        Try
            ' The address in PrinterSel.MAC_IP must parse as an IP address, and the printer is
            ' reached on TCP port 6101. Socket errors and an address that does not parse are
            ' caught below and shown as a message.
            hostadd = IPAddress.Parse(PrinterSel.MAC_IP) : hostep = New IPEndPoint(hostadd, 6101)
            writestream = New System.Net.Sockets.Socket(hostep.AddressFamily, SocketType.Stream, ProtocolType.Tcp)
            writestream.Connect(hostep)
            If writestream.Connected Then
                ' The query ends with a line break and is encoded as ASCII, so each character is
                ' one byte.
                Dim message As String = "! U1 GETVAR ""appl.name""" + vbNewLine
                command = ascii.GetBytes(message)
                writestream.Send(command)
                ' A printer that does not reply within the receive timeout raises a socket error.
                writestream.ReceiveTimeout = 5000
                ' Receive blocks until data arrives, the timeout passes, or the peer closes. A
                ' graceful close returns 0, and in that case the label is not sent.
                received = writestream.Receive(returnData)
                If received > 0 Then
                    command = ascii.GetBytes(Label)
                    writestream.Send(command)
                End If
            End If
        Catch ex As Exception When TypeOf ex Is System.Net.Sockets.SocketException Or TypeOf ex Is FormatException
            MsgBox("SERVER IS DOWN OR YOU HAVE A WRONG IP ADDRESS")
            ' If IPAddress.Parse failed, the socket was never created and the variable is still
            ' Nothing, which this test allows for.
            If writestream IsNot Nothing Then writestream.Close()
            Exit Sub
        End Try
        ' Reached after a normal run, whether or not the label was sent, so the socket is closed
        ' on every path that does not throw.
        writestream.Close()
    End Sub
    ''' <summary>
    ''' Sends Label to the printer over Bluetooth. It powers up the primary radio when that radio is
    ''' switched off, connects to the serial-port service at the address in PrinterSel.MAC_IP,
    ''' writes the ASCII bytes and closes the link. Any exception is shown with its own message.
    ''' </summary>
    Public Sub BluetoothC(ByVal Label As String)
        Dim link As BluetoothClient = Nothing
        Try

            Dim radio As BluetoothRadio = BluetoothRadio.PrimaryRadio
            ' With no radio found, or a radio already on, the client is made at once. When the
            ' radio was off, the mode is set to Connectable first and the client is made by the
            ' next check.
            If radio IsNot Nothing AndAlso radio.Mode = RadioMode.PowerOff Then
                BluetoothRadio.PrimaryRadio.Mode = RadioMode.Connectable
            Else
                link = New BluetoothClient
            End If
            If link Is Nothing Then link = New BluetoothClient
            ' The same PrinterSel.MAC_IP setting that TCPIP reads as an IP address is read here as
            ' a Bluetooth address. A value in the wrong form throws and is reported by the catch.
            Dim addr As BluetoothAddress = BluetoothAddress.Parse(PrinterSel.MAC_IP)
            ' The endpoint names the serial-port service and channel 1.
            Dim ep As New BluetoothEndPoint(addr, BluetoothService.SerialPort, 1)
            link.Connect(ep)
            Dim strm As NetworkStream = link.GetStream
            ' ASCII encoding writes one byte per character, and characters outside ASCII become
            ' "?".
            Dim buffer() As Byte = ASCIIEncoding.ASCII.GetBytes(Label)
            strm.Write(buffer, 0, buffer.Length)
            strm.Flush()
            ' The 100 ms pause comes after Flush and before the stream and client are closed, so
            ' the connection stays open briefly once the write has returned.
            System.Threading.Thread.Sleep(100)
            strm.Close()
            link.Close()
            link.Dispose()
        Catch ex As Exception
            ' The catch covers every exception from radio setup through the write and shows its
            ' message. The client is disposed if it was created, but the stream is not closed on
            ' this path.
            MsgBox(ex.Message)
            If link IsNot Nothing Then link.Dispose()
        End Try
    End Sub
End Class
