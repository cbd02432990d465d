''' <summary>
''' Runs a login dialog that finds a user row in the users table by card number (all-digit input) or
''' by initials, then checks the typed password against the stored value through Hash.VerifyHash,
''' with a separate MASTERKEY name checked against the Counters table. A match copies the user's
''' identity and menu permissions onto Main and the shared USER global, reads the TypeApp setting,
''' and closes with DialogResult.OK. Enter, F10 and Button1 all lead to Authentic. The reader field
''' is shared by Authentic, SetParam and GetSettings, so SetParam must run while the login row is
''' still current, and GetSettings only after that reader is closed.
''' </summary>
Public Class Login
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the open row for SetParam, which has no parameters and reads the current record
    ''' directly.
    ''' </summary>
    Dim reader As System.Data.SqlClient.SqlDataReader

    Public Sub Authentic()

        Dim hasher As New Hash
        Dim pin As Boolean
        ' An empty username does nothing, so the guards in the key and button handlers only move
        ' focus.
        If Len(UsernameTextBox.Text) = 0 Then
        Else
            pin = False
            ' All-digit input is treated as a card number; for example "12345" sets pin, while
            ' "AB12" is looked up by initials.
            If IsNumeric(UsernameTextBox.Text) Then
                pin = True
            End If
            Using cnx As New SqlClient.SqlConnection(ServerConnection)
                Dim cmd As New SqlClient.SqlCommand("", cnx)
                Try
                    cnx.Open()
                    If pin Then
                        cmd.CommandText = "select * from users  where idcard = @idcard"
                        ' Only the first 11 characters are sent, so "12345678901234" is looked up
                        ' as "12345678901".
                        cmd.Parameters.Add(New SqlClient.SqlParameter("@idcard", Mid(UsernameTextBox.Text, 1, 11)))
                    Else
                        ' This name skips the users table and checks the password against the
                        ' system column of the first Counters row, then enables every guarded
                        ' menu.
                        If UsernameTextBox.Text = "MASTERKEY" Then
                            cmd.CommandText = "select system from Counters "
                            reader = cmd.ExecuteReader
                            If reader.Read Then

                                If hasher.VerifyHash(PasswordTextBox.Text, Trim(reader.Item("system").ToString)) Then

                                    ' Exit Sub inside Using still disposes the connection, but the
                                    ' reader is closed explicitly first so GetSettings can reuse
                                    ' the field.
                                    reader.Close()
                                    cnx.Close()
                                    USER = "MKEY"
                                    Main.USERID = "MKEY"
                                    Main.StatusBar1.Text = "MASTERKEY"
                                    Main.MMMaintenance.Enabled = True
                                    Main.MMPURCHASING.Enabled = True
                                    Main.MMPROMOTIONS.Enabled = True
                                    Main.MMStickers.Enabled = True
                                    Main.MMRemoveItems.Enabled = True
                                    Main.MenuOrders.Enabled = True
                                    Me.DialogResult = Windows.Forms.DialogResult.OK
                                    UsernameTextBox.Focus()
                                    GetSettings()
                                    Close()
                                    Exit Sub
                                End If

                            End If
                            ' Reached when Counters has no row or the hash does not match; both
                            ' give the same password message.
                            reader.Close()
                            MsgBox("Invalid Password ...", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ERROR..")
                            PasswordTextBox.Select(0, Len(PasswordTextBox.Text))
                            PasswordTextBox.Focus()
                            Exit Sub
                        Else
                            cmd.CommandText = "select * from users  where INITIALS = @initials"
                            cmd.Parameters.Add(New SqlClient.SqlParameter("@initials", UsernameTextBox.Text))
                        End If
                    End If
                    reader = cmd.ExecuteReader
                    If reader.Read Then
                        ' A card-number match logs in on the row match alone, without reading
                        ' PasswordTextBox.
                        If pin Then
                            ' Must run before reader.Close, because SetParam reads the current
                            ' row.
                            SetParam()

                            reader.Close()
                            cnx.Close()
                            Me.DialogResult = Windows.Forms.DialogResult.OK
                            UsernameTextBox.Focus()
                            GetSettings()
                            Me.Close()
                            Exit Sub
                        Else
                            ' An empty stored AccessKey with an empty password is refused; an
                            ' empty AccessKey with a typed password still goes to VerifyHash.
                            If Len(Trim(reader.Item("AccessKey").ToString)) = 0 And Len(PasswordTextBox.Text) = 0 Then
                                reader.Close()
                                cnx.Close()
                                MsgBox("You must change password first", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ERROR..")
                                Exit Sub
                            End If

                            If hasher.VerifyHash(PasswordTextBox.Text, Trim(reader.Item("AccessKey").ToString)) Then
                                SetParam()

                                reader.Close()
                                cnx.Close()
                                Me.DialogResult = Windows.Forms.DialogResult.OK
                                UsernameTextBox.Focus()
                                GetSettings()
                                Me.Close()
                                Exit Sub
                            Else
                                MsgBox("Invalid Password ...", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ERROR..")
                                PasswordTextBox.Select(0, Len(PasswordTextBox.Text))
                                PasswordTextBox.Focus()
                            End If
                        End If

                    Else
                        ' Only a card number is cleared; mistyped initials stay selected for
                        ' editing.
                        If pin Then UsernameTextBox.Text = ""
                        MsgBox("Invalid USERNAME ...", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ERROR..")
                        UsernameTextBox.Select(0, Len(UsernameTextBox.Text))
                        UsernameTextBox.Focus()

                    End If
                    reader.Close()
                    cnx.Close()

                Catch ex As Exception
                    ' Connection, query or permission conversion errors from SetParam all end here
                    ' and show only the message.
                    MsgBox(ex.Message)
                End Try
            End Using
        End If
    End Sub

    Private Sub PasswordTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PasswordTextBox.KeyDown
        If e.KeyCode = Keys.F10 Then
            If Len(UsernameTextBox.Text) = 0 Then
                UsernameTextBox.Focus()

            End If
            Authentic()
        End If
    End Sub

    ''' <summary>
    ''' Each menu's Enabled comes from one character of group2, converted from "1" or "0" to
    ''' Boolean; for example "10100011" enables Maintenance (1), Purchasing and Orders (3),
    ''' Promotions (7) and Stickers (8). A character that is not numeric, or a group2 shorter than
    ''' eight characters, fails the conversion and goes to Authentic's Catch. An empty group2 leaves
    ''' the menus as they were.
    ''' </summary>
    Sub SetParam()

        'global setting about the user of the system.... 

        USER = (reader.Item("INITIALS").ToString)
        Main.USERID = (reader.Item("INITIALS").ToString)
        Main.StatusBar1.Text = (reader.Item("name").ToString)
        If Len(Trim(reader.Item("group2").ToString)) > 0 Then
            Main.MMMaintenance.Enabled = Mid(reader.Item("group2").ToString & "", 1, 1)
            Main.MMPROMOTIONS.Enabled = Mid(reader.Item("group2").ToString & "", 7, 1)
            Main.MMStickers.Enabled = Mid(reader.Item("group2").ToString & "", 8, 1)
            Main.MMRemoveItems.Enabled = True

            Main.MMPURCHASING.Enabled = Mid(reader.Item("group2").ToString & "", 3, 1)
            Main.MenuOrders.Enabled = Mid(reader.Item("group2").ToString & "", 3, 1)
        End If
    End Sub

    Private Sub Login_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        UsernameTextBox.Focus()
    End Sub


    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PasswordTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PasswordTextBox.KeyPress
        ' Keys.Return is 13, the code of the Enter character.
        If Asc(e.KeyChar) = Keys.Return Then
            If Len(UsernameTextBox.Text) = 0 Then
                UsernameTextBox.Focus()

            End If
            Authentic()
        End If
    End Sub

    Private Sub UsernameTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UsernameTextBox.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            If Len(UsernameTextBox.Text) = 0 Then
                UsernameTextBox.Focus()

            Else
                ' A numeric entry of ten or more characters is taken as a scanned card and logs in
                ' at once; shorter or non-numeric input moves on to the password box.
                If IsNumeric(UsernameTextBox.Text) And Len(UsernameTextBox.Text) >= 10 Then
                    Authentic()

                Else
                    PasswordTextBox.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Len(UsernameTextBox.Text) = 0 Then
            UsernameTextBox.Focus()

        End If
        Authentic()
    End Sub

    ''' <summary>
    ''' Opens its own connection because Authentic has already closed its own. It sets TypeApp to
    ''' the second character of AditionalSt in the first settings row and leaves TypeApp unchanged
    ''' when the table is empty.
    ''' </summary>
    Sub GetSettings()
        Using cnx As New SqlClient.SqlConnection(ServerConnection)
            Dim cmd As New SqlClient.SqlCommand("", cnx)

            Try
                cnx.Open()
                cmd.CommandText = "select AditionalSt  from settings "
                reader = cmd.ExecuteReader
                If reader.Read Then
                    TypeApp = Mid(reader.Item("AditionalSt"), 2, 1)
                End If
                reader.Close()
                cnx.Close()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Using
    End Sub

End Class
