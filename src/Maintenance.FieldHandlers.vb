' Event handlers for the Maintenance form's input fields. Most fields select their whole text on
' focus and pass KeyDown codes, and Enter from KeyPress, to Keycode with their own tab index,
' while Validating handlers normalise entries: six-digit dates, numbers defaulting to "0", and
' Decvalid results. An empty TextBox1 acts as a guard that stops several handlers from enabling
' Save, capturing oldvalue or forwarding keys. The isload flag keeps the TextBox27, TextBox28,
' TextBox29 and TextBox30 calculations from firing each other again while one handler writes the
' computed fields. heldIndex carries a ComboBox4 selection from a PageUp key press to the next
' selection change.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Partial Public Class Maintenance
    Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Toggling the check box enables Save only while TextBox1 has text; with TextBox1 empty, Save
    ''' keeps whatever state it had.
    ''' </summary>
    Private Sub CheckBox2_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckStateChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub

    ''' <summary>
    ''' This darkened background and the reset in CheckBox2_LostFocus form a pair that shows which
    ''' check box has focus.
    ''' </summary>
    Private Sub CheckBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.GotFocus
        CheckBox2.BackColor = System.Drawing.SystemColors.ControlDark
    End Sub
	
	''' <summary>
	''' Keycode gets the raw key code together with this control's TabIndex, so one routine can
	''' serve every field on the form.
	''' </summary>
	Private Sub CheckBox2_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles CheckBox2.KeyDown
		Keycode(eventArgs.KeyCode, CheckBox2.TabIndex)
	End Sub
	
	Private Sub CheckBox2_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CheckBox2.KeyPress
		' Enter also raises KeyDown with Keys.Enter, the same value as Keys.Return, so Keycode
		' receives it from both handlers.
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, CheckBox2.TabIndex)
	End Sub
    Private Sub CheckBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.LostFocus
        CheckBox2.BackColor = System.Drawing.SystemColors.Control
    End Sub

    ''' <summary>
    ''' Selecting the full text on focus lets typing replace the old entry; an empty field gives
    ''' Select(0, 0), which only places the caret.
    ''' </summary>
    Private Sub TextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.GotFocus
        TextBox2.Select(0, Len(TextBox2.Text))
    End Sub

    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        ' With TextBox1 empty, KeyDown keys from this field are not passed to Keycode, though
        ' Enter still is through KeyPress.
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Keycode(e.KeyCode, TextBox2.TabIndex)
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox2.TabIndex)
    End Sub

    ''' <summary>
    ''' Checkfield runs on every focus loss, whatever TextBox1 holds, and gets the literal "8" and
    ''' the current text.
    ''' </summary>
    Private Sub TextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.LostFocus
        Call Checkfield("8", TextBox2.Text)

    End Sub

    ''' <summary>
    ''' oldvalue follows every edit here, so it holds the current text rather than the text the
    ''' field had on entry, as it does for TextBox7, TextBox3, TextBox6, TextBox5 and TextBox18;
    ''' Label6 mirrors the same text.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        oldvalue = TextBox2.Text
        Label6.Text = TextBox2.Text
    End Sub

    ''' <summary>
    ''' oldvalue is one shared field, so it holds the value of whichever tracked field was entered
    ''' or edited last.
    ''' </summary>
    Private Sub TextBox7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox7.GotFocus
        oldvalue = TextBox7.Text
        TextBox7.Select(0, Len(TextBox7.Text))
    End Sub

	''' <summary>
	''' With no KeyPress handler here, Enter reaches Keycode once, through KeyDown as Keys.Enter.
	''' </summary>
	Private Sub TextBox7_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox7.KeyDown
		Keycode(eventArgs.KeyCode, TextBox7.TabIndex)
	End Sub
	
    Private Sub TextBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.GotFocus
        oldvalue = TextBox3.Text
        TextBox3.Select(0, Len(TextBox3.Text))
    End Sub
	
	Private Sub TextBox3_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyDown
		Keycode(eventArgs.KeyCode, TextBox3.TabIndex)
	End Sub
	
    Private Sub TextBox6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.GotFocus
        oldvalue = TextBox6.Text
        TextBox6.Select(0, Len(TextBox6.Text))
    End Sub
	
	Private Sub TextBox6_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox6.KeyDown
		Keycode(eventArgs.KeyCode, TextBox6.TabIndex)
	End Sub
	
    Private Sub TextBox5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.GotFocus
        oldvalue = TextBox5.Text
        TextBox5.Select(0, Len(TextBox5.Text))
    End Sub
	
	Private Sub TextBox5_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox5.KeyDown
		Keycode(eventArgs.KeyCode, TextBox5.TabIndex)
	End Sub
	
    Private Sub TextBox23_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox23.GotFocus
        TextBox23.Select(0, Len(TextBox23.Text))
    End Sub
	
	Private Sub TextBox23_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox23.KeyDown
		Keycode(eventArgs.KeyCode, TextBox23.TabIndex)
	End Sub
	
	Private Sub TextBox23_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox23.KeyPress
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox23.TabIndex)
	End Sub
	
    ''' <summary>
    ''' Any edit to the start date marks the record as changed, unless TextBox1 is empty.
    ''' </summary>
    Private Sub TextBox23_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox23.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub
	
    ''' <summary>
    ''' A valid date is kept; six digits are split into pairs, so "010224" becomes "01/02/24"; "d"
    ''' or "D" fills a seven-day range from fecha; anything else is cleared. Validating is never
    ''' cancelled here, so focus always leaves.
    ''' </summary>
    Private Sub TextBox23_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox23.Validating
        Dim ThisDayOfWeek As Date
        Dim TmpDate As String
        ThisDayOfWeek = fecha
        If Not IsDate(TextBox23.Text) Then
            If IsNumeric(TextBox23.Text) And Len(TextBox23.Text) = 6 Then
                TmpDate = TextBox23.Text
                TextBox23.Text = Mid(TmpDate, 1, 2) & "/" & Mid(TmpDate, 3, 2) & "/" & Mid(TmpDate, 5, 2)
            Else
                If TextBox23.Text = "d" Or TextBox23.Text = "D" Then
                    ' Assigning a Date to Text converts it with the current culture. TextBox20
                    ' gets fecha plus 6 days, so a start day and the sixth day after it bound a
                    ' seven-day span.
                    TextBox23.Text = ThisDayOfWeek
                    TextBox20.Text = ThisDayOfWeek.AddDays(6)
                    ' Focus jumps to TextBox9, past the end date, which was just filled in.
                    TextBox9.Focus()
                Else
                    TextBox23.Text = ""
                End If
            End If
        Else
            ' A valid date is reformatted only while Save is enabled, so a record that has just
            ' loaded, with Save off, keeps its text as loaded.
            If Save.Enabled Then TextBox23.Text = Format(TextBox23.Text, "Short Date")
        End If
    End Sub

    Private Sub TextBox20_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox20.GotFocus
        TextBox20.Select(0, Len(TextBox20.Text))
    End Sub
	
	Private Sub TextBox20_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox20.KeyDown
		Keycode(eventArgs.KeyCode, TextBox20.TabIndex)
	End Sub
	
	Private Sub TextBox20_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox20.KeyPress
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox20.TabIndex)
	End Sub
	
    ''' <summary>
    ''' The end date uses the same six-digit split as TextBox23, then is checked against the start
    ''' date in TextBox23.
    ''' </summary>
    Private Sub TextBox20_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox20.Validating
        Dim TmpDate As String
        If Not IsDate(TextBox20.Text) Then
            If IsNumeric(TextBox20.Text) And Len(TextBox20.Text) = 6 Then
                TmpDate = TextBox20.Text
                TextBox20.Text = Mid(TmpDate, 1, 2) & "/" & Mid(TmpDate, 3, 2) & "/" & Mid(TmpDate, 5, 2)
            Else
                TextBox20.Text = ""
            End If
        Else
            ' A valid end date is not accepted until a start date exists; the field is cleared and
            ' Focus keeps the user here.
            If Len(TextBox23.Text) = 0 Then
                TextBox20.Text = ""
                TextBox20.Focus()
                Exit Sub
            End If
            ' An end date earlier than the start is cleared and focus stays here; an equal date, or
            ' a start that is no date, is accepted.
            If IsDate(TextBox23.Text) AndAlso CDate(TextBox20.Text) < CDate(TextBox23.Text) Then
                TextBox20.Text = ""
                TextBox20.Focus()
            Else
                If Save.Enabled Then TextBox20.Text = Format(TextBox20.Text, "Short Date")
            End If
        End If
    End Sub
	
    Private Sub TextBox26_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox26.GotFocus
        TextBox26.Select(0, Len(TextBox26.Text))
    End Sub
	
	Private Sub TextBox26_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox26.KeyDown
		Keycode(eventArgs.KeyCode, TextBox26.TabIndex)
	End Sub
	
	Private Sub TextBox26_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox26.KeyPress
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox26.TabIndex)
	End Sub
	
    ''' <summary>
    ''' Same conversion rules as TextBox20, but with no comparison against another field.
    ''' </summary>
    Private Sub TextBox26_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox26.Validating
        Dim TmpDate As String

        If Not IsDate(TextBox26.Text) Then
            If IsNumeric(TextBox26.Text) And Len(TextBox26.Text) = 6 Then
                TmpDate = TextBox26.Text
                TextBox26.Text = Mid(TmpDate, 1, 2) & "/" & Mid(TmpDate, 3, 2) & "/" & Mid(TmpDate, 5, 2)
            Else
                TextBox26.Text = ""
            End If
        Else
            If Save.Enabled Then TextBox26.Text = Format(TextBox26.Text, "Short Date")
        End If
    End Sub
	
    Private Sub TextBox9_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox9.GotFocus
        TextBox9.Select(0, Len(TextBox9.Text))
    End Sub
	
	Private Sub TextBox9_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox9.KeyDown
		Keycode(eventArgs.KeyCode, TextBox9.TabIndex)
	End Sub
	
	Private Sub TextBox9_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox9.KeyPress
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox9.TabIndex)
	End Sub
	
    ''' <summary>
    ''' Any non-numeric entry, an empty one included, becomes "0", so the field never stays blank.
    ''' </summary>
    Private Sub TextBox9_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox9.Validating
        If Not IsNumeric(TextBox9.Text) Then TextBox9.Text = "0"
    End Sub
	
	Private Sub TextBox8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox8.GotFocus
        TextBox8.Select(0, Len(TextBox8.Text))
    End Sub
	
	Private Sub TextBox8_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox8.KeyDown
		Keycode(eventArgs.KeyCode, TextBox8.TabIndex)
	End Sub
	
	Private Sub TextBox8_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox8.KeyPress
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox8.TabIndex)
	End Sub
	
    ''' <summary>
    ''' The text is replaced with whatever Decvalid returns for it.
    ''' </summary>
    Private Sub TextBox8_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox8.Validating
        TextBox8.Text = Decvalid(TextBox8.Text)
    End Sub
	
    Private Sub TextBox11_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox11.GotFocus
        TextBox11.Select(0, Len(TextBox11.Text))
    End Sub
	
	Private Sub TextBox11_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox11.KeyDown
		Keycode(eventArgs.KeyCode, TextBox11.TabIndex)
	End Sub
	
	Private Sub TextBox11_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox11.KeyPress
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox11.TabIndex)
	End Sub
	
    Private Sub TextBox11_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox11.Validating
        TextBox11.Text = Decvalid(TextBox11.Text)
    End Sub
	
    ''' <summary>
    ''' With TextBox1 empty, oldvalue is not updated and still holds the value from the last field
    ''' that set it.
    ''' </summary>
    Private Sub TextBox18_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox18.GotFocus
        If Len(TextBox1.Text) = 0 Then Exit Sub
        oldvalue = TextBox18.Text
        TextBox18.Select(0, Len(TextBox18.Text))
    End Sub
	
	Private Sub TextBox18_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox18.KeyDown
		If Len(TextBox1.Text) = 0 Then Exit Sub
		Keycode(eventArgs.KeyCode, TextBox18.TabIndex)
	End Sub
	
	Private Sub TextBox18_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox18.KeyPress
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox18.TabIndex)
	End Sub
	
    ''' <summary>
    ''' Checkfield gets the literal "17" and this field's text on every focus loss.
    ''' </summary>
    Private Sub TextBox18_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox18.LostFocus
        Call Checkfield("17", TextBox18.Text)

    End Sub
	
    ''' <summary>
    ''' The zero default applies only while TextBox1 has text; otherwise a non-numeric entry is left
    ''' as typed.
    ''' </summary>
    Private Sub TextBox18_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox18.Validating
        If Len(TextBox1.Text) = 0 Then Exit Sub
        If Not IsNumeric(TextBox18.Text) Then TextBox18.Text = "0"
    End Sub
	
    Private Sub TextBox21_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox21.GotFocus
        TextBox21.Select(0, Len(TextBox21.Text))
    End Sub
	
	Private Sub TextBox21_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox21.KeyDown
		Keycode(eventArgs.KeyCode, TextBox21.TabIndex)
	End Sub
	
	Private Sub TextBox21_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox21.KeyPress
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox21.TabIndex)
	End Sub
	
    Private Sub TextBox21_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox21.Validating
        If Not IsNumeric(TextBox21.Text) Then TextBox21.Text = "0"
    End Sub
	
    Private Sub TextBox19_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox19.GotFocus
        TextBox19.Select(0, Len(TextBox19.Text))
    End Sub
	
	Private Sub TextBox19_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox19.KeyDown
		Keycode(eventArgs.KeyCode, TextBox19.TabIndex)
	End Sub

    Private Sub TextBox19_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox19.KeyPress
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox19.TabIndex)
	End Sub
	
    ''' <summary>
    ''' Checkfield gets the literal "18" and this field's text.
    ''' </summary>
    Private Sub TextBox19_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox19.LostFocus
        Call Checkfield("18", TextBox19.Text)
    End Sub

    ''' <summary>
    ''' Here a non-numeric entry, an empty one included, cancels validation instead of being
    ''' replaced with "0", so focus cannot move on until the text is numeric.
    ''' </summary>
    Private Sub TextBox19_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox19.Validating
        If Not IsNumeric(TextBox19.Text) Then
            e.Cancel = True
        End If
    End Sub
	
    Private Sub TextBox24_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox24.GotFocus
        TextBox24.Select(0, Len(TextBox24.Text))
    End Sub
	
	''' <summary>
	''' KeyDown only; Enter arrives as Keys.Enter through this handler.
	''' </summary>
	Private Sub TextBox24_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox24.KeyDown
		Keycode(eventArgs.KeyCode, TextBox24.TabIndex)
	End Sub
	
    ''' <summary>
    ''' -2 means no index is held; SelectedIndexChanged acts only when heldIndex is above it, so
    ''' every new visit to the combo starts with free selection.
    ''' </summary>
    Private Sub ComboBox4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox4.GotFocus
        heldIndex = -2
    End Sub
	
	''' <summary>
	''' PageUp records the current selection before Keycode runs, and the fixed value 26 is passed
	''' in place of the control's TabIndex.
	''' </summary>
	Private Sub ComboBox4_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ComboBox4.KeyDown
		If eventArgs.KeyCode = Keys.PageUp Then heldIndex = ComboBox4.SelectedIndex
		Keycode(eventArgs.KeyCode, 26)
	End Sub
	
	''' <summary>
	''' After PageUp, any selection change snaps back to the held index and enables Save. For
	''' example, PageUp at index 3 sets heldIndex to 3, and a later move to 5 is reset to 3. This
	''' lasts until the combo next gets focus. Changes made while isload is set are ignored.
	''' </summary>
	Private Sub ComboBox4_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
		If isload Then Exit Sub
		If heldIndex > -2 Then
			Try 
				
				' A held index the list rejects raises an exception, which the empty Catch
				' swallows, leaving the selection and Save unchanged.
				ComboBox4.SelectedIndex = heldIndex
				Save.Enabled = True
				
			Catch ex As Exception
			End Try
		End If
	End Sub
	
    Private Sub TextBox10_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox10.GotFocus
        TextBox10.Select(0, Len(TextBox10.Text))
    End Sub
	
	Private Sub TextBox10_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox10.KeyDown
		Keycode(eventArgs.KeyCode, TextBox10.TabIndex)
	End Sub
	
    Private Sub TextBox12_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox12.GotFocus
        TextBox12.Select(0, Len(TextBox12.Text))
    End Sub
	
	Private Sub TextBox12_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox12.KeyDown
		Keycode(eventArgs.KeyCode, TextBox12.TabIndex)
	End Sub
	
	Private Sub TextBox12_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox12.KeyPress
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox12.TabIndex)
	End Sub
	
    ''' <summary>
    ''' Edits enable Save only while TextBox1 has text.
    ''' </summary>
    Private Sub TextBox12_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged
        If Len(TextBox1.Text) = 0 Then Exit Sub
        Save.Enabled = True
    End Sub
	
    Private Sub TextBox13_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox13.GotFocus
        TextBox13.Select(0, Len(TextBox13.Text))
    End Sub
	
	Private Sub TextBox13_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox13.KeyDown
		Keycode(eventArgs.KeyCode, TextBox13.TabIndex)
	End Sub
	
    Private Sub TextBox27_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox27.GotFocus
        TextBox27.Select(0, Len(TextBox27.Text))
    End Sub
	
	Private Sub TextBox27_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox27.KeyDown
		Keycode(eventArgs.KeyCode, TextBox27.TabIndex)
	End Sub
	
	Private Sub TextBox27_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox27.KeyPress
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox27.TabIndex)
	End Sub
	
	Private Sub TextBox27_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles TextBox27.TextChanged
		If isload Then Exit Sub
		Dim _value As Double
		' Raising isload before writing TextBox29 and TextBox30 makes their TextChanged handlers,
		' and this one, return at once, so the values set here are not recomputed a second time.
		' The same flag also silences TextBox28_TextChanged and ComboBox4_SelectedIndexChanged
		' until it is cleared below.
		isload = True
		' A zero or non-numeric TextBox27 sets the percentage to 0.00 and leaves TextBox29 as it
		' is.
		If Val(TextBox27.Text) = 0 Then
			TextBox30.Text = "0.00"
		Else
			' TextBox29 is recomputed only for a positive TextBox28, e.g. 120 / 12 gives "10.00".
			' Format "####0.00" always shows at least one integer digit and two decimals.
			If Val(TextBox28.Text) > 0 Then
				TextBox29.Text = Format(Val(TextBox27.Text) / Val(TextBox28.Text), "####0.00")
				If Val(TextBox7.Text) = 0 Or Val(TextBox2.Text) = 0 Then
					TextBox30.Text = "0.00"
				Else
					' The base is TextBox7 divided by TextBox2, and the percentage is how far
					' TextBox29 is below it. For example, 60 / 4 gives 15, and (15 - 10) / 15 *
					' 100 gives "33.33"; a TextBox29 above the base gives a negative value.
					_value = (Val(TextBox7.Text) / Val(TextBox2.Text))
					TextBox30.Text = Format((_value - Val(TextBox29.Text)) / _value * 100, "####0.00")
				End If
			End If
		End If
		' Save is enabled even when nothing was recomputed, and isload is cleared last so later
		' edits recompute again.
		Save.Enabled = True
		isload = False
	End Sub

    ''' <summary>
    ''' If Decvalid changes the text, the write raises TextBox27_TextChanged, and TextBox29 and
    ''' TextBox30 are recomputed from the normalised value.
    ''' </summary>
    Private Sub TextBox27_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox27.Validating
        TextBox27.Text = Decvalid(TextBox27.Text)
    End Sub
	
    Private Sub TextBox28_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox28.GotFocus
        TextBox28.Select(0, Len(TextBox28.Text))
    End Sub
	
	Private Sub TextBox28_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox28.KeyDown
		Keycode(eventArgs.KeyCode, TextBox28.TabIndex)
	End Sub
	
	Private Sub TextBox28_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox28.KeyPress
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox28.TabIndex)
	End Sub
	
	''' <summary>
	''' Unlike TextBox27, this handler does not set isload, so writing TextBox29 raises
	''' TextBox29_TextChanged, and that handler recomputes TextBox30. A zero TextBox28 changes no
	''' field but still enables Save.
	''' </summary>
	Private Sub TextBox28_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles TextBox28.TextChanged
		If isload Then Exit Sub
		If Val(TextBox28.Text) = 0 Then
		Else
			' Only TextBox27 must be positive here; a negative TextBox28 is still divided, e.g.
			' 120 / -12 gives "-10.00".
			If Val(TextBox27.Text) > 0 Then
				TextBox29.Text = Format(Val(TextBox27.Text) / Val(TextBox28.Text), "####0.00")
			End If
		End If
		Save.Enabled = True
	End Sub

    ''' <summary>
    ''' A Decvalid change to the text raises TextBox28_TextChanged and, through it, the TextBox29
    ''' and TextBox30 updates.
    ''' </summary>
    Private Sub TextBox28_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox28.Validating
        TextBox28.Text = Decvalid(TextBox28.Text)
    End Sub
	
    Private Sub TextBox29_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox29.GotFocus
        TextBox29.Select(0, Len(TextBox29.Text))
    End Sub
	
	Private Sub TextBox29_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox29.KeyDown
		Keycode(eventArgs.KeyCode, TextBox29.TabIndex)
	End Sub
	
	Private Sub TextBox29_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox29.KeyPress
		If Asc(eventArgs.KeyChar) = Keys.Return Then Keycode(Keys.Return, TextBox29.TabIndex)
	End Sub
	
	''' <summary>
	''' Editing the divided value directly recomputes only the percentage against the TextBox7 /
	''' TextBox2 base; TextBox27 and TextBox28 are not adjusted to match.
	''' </summary>
	Private Sub TextBox29_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles TextBox29.TextChanged
		If isload Then Exit Sub
		Dim _value As Double
		isload = True
		' A zero TextBox7 or TextBox2 would make the base zero or infinite and the percentage
		' NaN, so the percentage is set to 0.00 instead.
		If Val(TextBox7.Text) = 0 Or Val(TextBox2.Text) = 0 Then
			TextBox30.Text = "0.00"
		Else
			_value = (Val(TextBox7.Text) / Val(TextBox2.Text))
			TextBox30.Text = Format((_value - Val(TextBox29.Text)) / _value * 100, "####0.00")
		End If
		' isload is cleared before Save is enabled, once the write to TextBox30 has finished.
		isload = False
		Save.Enabled = True
		If Val(TextBox6.Text) = 0 Then
			_value = Val(TextBox5.Text)
		Else
			_value = Val(TextBox5.Text) / Val(TextBox6.Text)
        End If

    End Sub

    ''' <summary>
    ''' A Decvalid change to the text raises TextBox29_TextChanged, which recomputes the percentage
    ''' from the normalised value.
    ''' </summary>
    Private Sub TextBox29_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBox29.Validating
        TextBox29.Text = Decvalid(TextBox29.Text)
    End Sub
	
    ''' <summary>
    ''' TextBox30 has no TextChanged handler. Its text is written by the TextBox27 and TextBox29
    ''' handlers, and a hand edit is replaced the next time either recomputes.
    ''' </summary>
    Private Sub TextBox30_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox30.GotFocus
        TextBox30.Select(0, Len(TextBox30.Text))
    End Sub
	
	Private Sub TextBox30_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox30.KeyDown
		Keycode(eventArgs.KeyCode, TextBox30.TabIndex)
	End Sub
	
End Class
