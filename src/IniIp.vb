''' <summary>
''' Network and printer settings. Accept writes the three lines that Main_Load reads from
''' "\Ixvira.ini": the server, "type|model|connection|MAC_IP" for the printer, and the label type.
''' </summary>
Public Class IniIp

    Public ini As Boolean

    Private Sub IniIp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' NetWork_Click sets ini after it prefilled the fields, and they are kept as they are.
        ' Otherwise a list with nothing chosen starts on its first entry.
        If ini Then
            ini = False
        Else
            If ComboBox2.SelectedIndex < 0 Then ComboBox2.SelectedIndex = 0
            If ComboBox3.SelectedIndex < 0 Then ComboBox3.SelectedIndex = 0
            If ComboBox1.SelectedIndex < 0 Then ComboBox1.SelectedIndex = 0
        End If
        TextBox2.Focus()
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        If ComboBox4.SelectedIndex >= 0 Then TextBox1.Text = ComboBox4.Text
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ptype As Integer = 1
        If Len(Trim(TextBox2.Text)) = 0 Then
            MsgBox("INPUT THE SERVER NAME", MsgBoxStyle.Critical, "ERROR")
            TextBox2.Focus()
            Exit Sub
        End If
        If RadioButton2.Checked Then ptype = 2
        If RadioButton3.Checked Then ptype = 3
        Try
            Using objWriter As New System.IO.StreamWriter("\Ixvira.ini", False)
                objWriter.WriteLine(Trim(TextBox2.Text))
                objWriter.WriteLine(ptype & "|" & Math.Max(0, ComboBox2.SelectedIndex) & "|" & Math.Max(0, ComboBox3.SelectedIndex) & "|" & Trim(TextBox1.Text))
                objWriter.WriteLine(ComboBox1.SelectedIndex + 1)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
