Imports System.Data.SqlClient
Public Class GetUpcW
    ''' <summary>
    ''' Holds the reader opened by the UPC lookup; it is only read inside that lookup's Using block.
    ''' </summary>
    Dim reader As SqlDataReader
    ''' <summary>
    ''' newitem picks INSERT or UPDATE in Button1_Click: the UPC lookup sets it False when the item
    ''' is found and True when the user agrees to add it. upccase is stored as CSNUMBER, and when it
    ''' is Nothing or empty the description and quantity boxes are enabled for typing.
    ''' </summary>
    Public newitem As Boolean, upccase As String
    ''' <summary>
    ''' 1 sends the result to Orders; any other value sends it to Receiving.
    ''' </summary>
    Public FORMFROM As Integer = 0
    Private Sub UPC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles UPC.GotFocus
        ' Len of Nothing is 0, so an unset case code takes this branch too, and focus moves
        ' straight on to the description box.
        If Len(upccase) = 0 Then
            TextBox1.Enabled = True
            TextBox2.Enabled = True
            TextBox1.Focus()
        End If

    End Sub


    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' The Enter key's character code is 13, the same value as Keys.Return, so Enter moves on
        ' to the quantity box.
        If Asc(e.KeyChar) = Keys.Return Then
            TextBox2.Focus()
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Saving is allowed only when all three boxes hold non-blank text. Label4's visibility
        ' doubles as the save flag that Button1_Click checks.
        If Len(Trim(UPC.Text)) > 0 And Len(Trim(TextBox1.Text)) > 0 And Len(Trim(TextBox2.Text)) > 0 Then
            Label4.Visible = True
            Button1.Enabled = True
        Else
            Label4.Visible = False
            Button1.Enabled = False
        End If
    End Sub

    Private Sub TextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.GotFocus
        ' Selecting the whole text lets typing replace the shown quantity.
        TextBox2.Select(0, Len(TextBox2.Text))
    End Sub
    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
    End Sub
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress

        If Asc(e.KeyChar) = Keys.Return Then
            Button1.Focus()
        End If
    End Sub
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ' IsNumeric accepts values such as "2.5", which CInt later rounds to 2 when it is handed
        ' to the calling form.
        If Not (IsNumeric(TextBox2.Text)) Then
            Label4.Visible = False
            Button1.Enabled = False
        Else
            If Len(Trim(UPC.Text)) > 0 And Len(Trim(TextBox1.Text)) > 0 And Len(Trim(TextBox2.Text)) > 0 Then
                Label4.Visible = True
                Button1.Enabled = True
            Else
                Label4.Visible = False
                Button1.Enabled = False
            End If
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Guards against a click arriving while the TextChanged checks have hidden the label.
        If Label4.Visible = True Then
            Using conn As New SqlConnection(ServerConnection)
                Dim cmd As New SqlCommand("", conn)
                Try
                    Dim depid
                    conn.Open()
                    If newitem Then
                        ' A new item is put in the department with the lowest ID.
                        cmd.CommandText = "SELECT TOP(1) ID FROM Department ORDER BY ID "
                        depid = cmd.ExecuteScalar
                        ' New items always get status '0' and Incomp 1.
                        cmd.CommandText = "INSERT items  (UPC,Description,Case_qty,LST_MODIF,WHO_LST_MD,CSNUMBER,DEPID,status,Incomp) values( @upc,@description,@caseqty,@fecha,@userid,@upccase,@depid,'0',1 )"
                        cmd.Parameters.AddWithValue("@upc", Trim(UPC.Text))
                        cmd.Parameters.AddWithValue("@description", UCase(Trim(TextBox1.Text)))
                        cmd.Parameters.AddWithValue("@caseqty", Trim(TextBox2.Text))
                        ' If(x, "") sends an empty string instead of Nothing.
                        cmd.Parameters.AddWithValue("@fecha", If(fecha, ""))
                        cmd.Parameters.AddWithValue("@userid", If(Main.USERID, ""))
                        cmd.Parameters.AddWithValue("@upccase", If(upccase, ""))
                        cmd.Parameters.AddWithValue("@depid", depid)
                    Else
                        ' An update changes only case data, status and audit columns; the
                        ' description the user typed is not saved.
                        cmd.CommandText = "update items  set LST_MODIF = @fecha, WHO_LST_MD = @userid, CSNUMBER = @upccase, Case_qty = @caseqty, status='0'   where upc = @upc"
                        cmd.Parameters.AddWithValue("@fecha", If(fecha, ""))
                        cmd.Parameters.AddWithValue("@userid", If(Main.USERID, ""))
                        cmd.Parameters.AddWithValue("@upccase", If(upccase, ""))
                        cmd.Parameters.AddWithValue("@caseqty", Trim(TextBox2.Text))
                        cmd.Parameters.AddWithValue("@upc", Trim(UPC.Text))
                    End If
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.Message)
                    ' Returning on error leaves the form open and the calling form's values
                    ' untouched.
                    Exit Sub
                End Try
                conn.Close()
            End Using
            ' Passes the trimmed UPC and the whole-number quantity back to the calling form before
            ' closing.
            If FORMFROM = 1 Then
                Orders.upc1 = Trim(UPC.Text)
                Orders.qty = CInt(Trim(TextBox2.Text))
            Else
                Receiving.upc1 = Trim(UPC.Text)
                Receiving.qty = CInt(Trim(TextBox2.Text))
            End If
            Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' An empty upc1 tells the caller nothing was chosen; qty is left as it was.
        If FORMFROM = 1 Then
            Orders.upc1 = ""
        Else
            Receiving.upc1 = ""
        End If

        Me.Close()
    End Sub

    Private Sub GetUpcW_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' This runs on every activation, not only the first, so the description and quantity are
        ' wiped each time the form regains focus.
        clear()
        If Len(upccase) = 0 Then
            TextBox1.Enabled = True
            TextBox1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Leaves the UPC text and newitem unchanged.
    ''' </summary>
    Public Sub clear()

        TextBox1.Text = ""
        TextBox2.Text = ""
        Label4.Visible = False
        Button1.Enabled = False

    End Sub

    Private Sub UPC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UPC.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            If FORMFROM = 1 Then
                ' The caller's UPCCK rewrites the code before the lookup, and the rewritten code
                ' stays in the box, so saving uses it too.
                UPC.Text = Orders.UPCCK(UPC.Text)
            Else
                UPC.Text = Receiving.UPCCK(UPC.Text)
            End If

            Using conn As New SqlConnection(ServerConnection)
                Dim cmd As New SqlCommand("", conn)
                Try
                    conn.Open()
                    cmd.CommandText = "Select upc,description,case_qty from items where upc = @upc"
                    cmd.Parameters.AddWithValue("@upc", Trim(UPC.Text))

                    reader = cmd.ExecuteReader

                    If reader.Read Then
                        TextBox1.Text = reader("description")
                        ' A null quantity joined with "" becomes "", and Val("") is 0, so null or
                        ' zero shows "1"; "12" shows 12.
                        If Val(reader("case_qty") & "") = 0 Then
                            TextBox2.Text = "1"
                        Else
                            TextBox2.Text = reader("case_qty")
                        End If

                        TextBox2.Focus()
                        newitem = False
                    Else
                        ' No is the default button, so pressing Enter declines. On No, newitem
                        ' keeps the value from the previous lookup.
                        If MsgBox("Item NOT EXIST, Do you want to ADD this ITEM?..", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical, "GarnoNia") = MsgBoxResult.Yes Then
                            TextBox1.Enabled = True
                            TextBox2.Enabled = True
                            TextBox1.Focus()
                            newitem = True
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                conn.Close()
            End Using
        End If

    End Sub

    Private Sub TextBox2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox2.Validating
        ' The event is not cancelled, so focus can still leave the box; only saving is blocked.
        If Not (IsNumeric(TextBox2.Text)) Then
            Label4.Visible = False
            Button1.Enabled = False
        End If
    End Sub
End Class
