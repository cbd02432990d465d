' Lets the user take a quantity of an item off its floor stock and log why. Entering a UPC and
' pressing F10 or Enter runs the same lookup: a match puts the description in Label1, sets the
' quantity to 1 and enables Button1. Button1 then subtracts the quantity from items.Floor, writes
' a DAILYLOG row with the reason and quantity, and clears the form. Label1 being non-empty is the
' state that links the lookup to the removal.
Imports System.Data.SqlClient
Public Class RemoveItems
    Dim reader As SqlDataReader

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Only a successful lookup fills Label1, so an empty label means no item has been found
        ' yet and the click does nothing.
        If Len(Label1.Text) = 0 Then Exit Sub
        If ComboBox1.SelectedIndex < 0 Then
            MsgBox("Please select the reason for removing the item ", MsgBoxStyle.Critical, "ERROR")
            Exit Sub
        End If
        ' Each handler opens its own connection, and Using disposes it even when a statement
        ' throws.
        Using sqlConnection1 As New SqlClient.SqlConnection(ServerConnection)
            Dim cmd As New SqlClient.SqlCommand("", sqlConnection1)
            Try
                sqlConnection1.Open()
                Dim SQ As String
                ' The quantity text from TextBox1 is subtracted as is: Floor 10 with a quantity of
                ' "3" becomes 7.
                SQ = "update items set Floor = Floor-@qty where upc = @upc"
                cmd.CommandText = SQ
                cmd.Parameters.AddWithValue("@qty", TextBox1.Text)
                cmd.Parameters.AddWithValue("@upc", UPC.Text)
                cmd.ExecuteNonQuery()
                ' The same command is reused for the log insert, so the parameters are cleared
                ' first; otherwise @upc would be declared twice.
                cmd.Parameters.Clear()
                ' The date is built on the server as month/day/year, and char(2) is fixed width,
                ' so a one-digit month or day keeps a trailing space. OLDVAL holds the reason text
                ' and NEWVAL holds the quantity removed.
                cmd.CommandText = "insert DAILYLOG  (Terminal,upc,USERINI,DATEM,TIMEM,FIELD,OLDVAL,NEWVAL) values('Handheld ',@upc,@user,cast(MONTH( GETDATE()) as char(2)) + '/' + cast(DAY( GETDATE()) as char(2))+ '/' + cast(YEAR( GETDATE()) as char(4)),@time,'Floor',@reason,@newval)"
                cmd.Parameters.AddWithValue("@upc", Trim(UPC.Text))
                ' An unset USER is logged as an empty string.
                cmd.Parameters.AddWithValue("@user", If(USER, ""))
                ' hh is a 12-hour clock with no AM/PM marker, and a trailing space is kept in the
                ' value.
                cmd.Parameters.AddWithValue("@time", Format(Now, "hh:mm:ss "))
                cmd.Parameters.AddWithValue("@reason", "Reason : " & ComboBox1.Text)
                cmd.Parameters.AddWithValue("@newval", TextBox1.Text)
                cmd.ExecuteNonQuery()
                ' The reset runs only after both statements succeed, so the next removal needs a
                ' fresh lookup.
                ComboBox1.SelectedIndex = -1
                Label1.Text = ""
                UPC.Text = ""
                UPC.Focus()
                Button1.Enabled = False
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            sqlConnection1.Close()
        End Using
    End Sub

    Private Sub RemoveItems_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        UPC.Focus()
    End Sub

    Private Sub UPC_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UPC.KeyDown
        If e.KeyCode = Keys.F10 Then
            ' The UPC box is overwritten with the UPCCK result before the lookup, so Button1 later
            ' uses that value.
            UPC.Text = UPCCK(UPC.Text)
            Using sqlConnection1 As New SqlClient.SqlConnection(ServerConnection)
                Dim cmd As New SqlClient.SqlCommand("", sqlConnection1)
                Try
                    sqlConnection1.Open()
                    cmd.CommandText = "Select upc,description from items where upc = @upc"
                    cmd.Parameters.AddWithValue("@upc", Trim(UPC.Text))
                    reader = cmd.ExecuteReader()
                    If reader.Read Then
                        ' Filling Label1 here is what lets the check at the top of Button1_Click
                        ' pass.
                        Label1.Text = reader.Item("description")
                        ' The quantity defaults to 1 and gets focus, so one more Enter-driven edit
                        ' is enough before removing.
                        TextBox1.Text = "1"
                        TextBox1.Focus()
                        Button1.Enabled = True
                    Else
                        MsgBox("Item not FOUND", MsgBoxStyle.Critical, "ERROR")
                        ' A miss disables Button1 so no removal can be made for an unknown UPC.
                        Button1.Enabled = False
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                sqlConnection1.Close()
            End Using
        End If
    End Sub

    Private Sub UPC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UPC.KeyPress
        ' Enter runs the same lookup as F10 in UPC_KeyDown.
        If Asc(e.KeyChar) = Keys.Return Then
            UPC.Text = UPCCK(UPC.Text)
            Using sqlConnection1 As New SqlClient.SqlConnection(ServerConnection)
                Dim cmd As New SqlClient.SqlCommand("", sqlConnection1)
                Try
                    sqlConnection1.Open()
                    cmd.CommandText = "Select upc,description from items where upc = @upc"
                    cmd.Parameters.AddWithValue("@upc", Trim(UPC.Text))
                    reader = cmd.ExecuteReader()
                    If reader.Read Then
                        Label1.Text = reader.Item("description")
                        TextBox1.Text = "1"
                        TextBox1.Focus()
                        Button1.Enabled = True
                    Else
                        MsgBox("Item not FOUND", MsgBoxStyle.Critical, "ERROR")
                        Button1.Enabled = False
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                sqlConnection1.Close()
            End Using
        End If
    End Sub

    Private Sub UPC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UPC.TextChanged

    End Sub
End Class
