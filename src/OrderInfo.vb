Imports System.Data.SqlClient
Public Class OrderInfo

    Public ini As Boolean
    ''' <summary>
    ''' Stays False unless Button1 finishes with a vendor and an order id. Button2 resets it to
    ''' False before closing.
    ''' </summary>
    Public nresp As Boolean = False
    ''' <summary>
    ''' Verifexist fills this with either the identity of a newly inserted Porders row or the
    ''' highest existing orderid for the vendor. Button1 then copies it, trimmed, into Order_001.
    ''' </summary>
    Private nOrderid As String = ""

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        nresp = False
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The vendor id is parsed from the selected item further on, so a missing selection must
        ' stop here.
        If ComboBox1.SelectedIndex < 0 Then
            MsgBox("SELECT VENDOR ID ", MsgBoxStyle.Critical, "ERROR")
            Exit Sub
        End If
        ' Verifexist returns True whenever no order id was settled: the user declined to reuse an
        ' order, or an exception occurred that it already reported. This message appears in all of
        ' those cases.
        If Verifexist() Then
            MsgBox("INVOICE ALREADY UPLOAD!", MsgBoxStyle.Critical, "ERROR")
        Else
            ' Items have the form "vendor id, Chr(149), name", built by filldata. For example,
            ' with "V01" as the id, InStr returns 4 and Mid(item, 1, 3) gives "V01".
            Dim indexof As Integer = InStr(ComboBox1.Items.Item(ComboBox1.SelectedIndex), Chr(149))
            VendId_001 = Mid(ComboBox1.Items.Item(ComboBox1.SelectedIndex), 1, indexof - 1)
            Order_001 = nOrderid.Trim
            nresp = True
            Me.Close()
        End If
    End Sub

    Private Function Verifexist() As Boolean
        ' Starts at True so that any path that never settles an order id counts as a rejection.
        Dim nresulta As Boolean = True

        Using ServerConn As SqlConnection = New SqlConnection(ServerConnection)
            Dim SqlCmd As New SqlCommand("", ServerConn)

            Try
                ServerConn.Open()
                Dim co As Object
                Dim indexof0 As Integer = InStr(ComboBox1.Items.Item(ComboBox1.SelectedIndex), Chr(149))
                SqlCmd.CommandText = "select count(*) from pOrderD where VENDORID=@VendorId"
                SqlCmd.Parameters.AddWithValue("@VendorId", Mid(ComboBox1.Items.Item(ComboBox1.SelectedIndex), 1, indexof0 - 1))
                co = SqlCmd.ExecuteScalar()
                ' A count of zero means pOrderD has no lines for this vendor, so a new Porders
                ' header is created.
                If co = 0 Then
                    nresulta = False
                    ' The insert uses no parameters, so the @VendorId parameter left from the
                    ' count query is removed.
                    SqlCmd.Parameters.Clear()
                    SqlCmd.CommandText = "INSERT INTO [OnPoint].[dbo].[Porders] " + _
                        "([OrderDate],[Activo],[PName],[PNote]) " + _
                        "    VALUES ("
                    ' yyyyMMdd reads the same whatever the server's date format. The insert stays a
                    ' plain batch, so SCOPE_IDENTITY below still sees its identity.
                    SqlCmd.CommandText &= "'" & Today.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture) & "'"
                    SqlCmd.CommandText &= ",0"
                    SqlCmd.CommandText &= ",'CREATE FROM HANHELD'"
                    SqlCmd.CommandText &= ",''"
                    SqlCmd.CommandText &= " )"
                    SqlCmd.ExecuteNonQuery()
                    ' The same command and connection run this right after the insert, so
                    ' SCOPE_IDENTITY returns that row's identity, or 0 if there is none.
                    SqlCmd.CommandText = "SELECT isnull(SCOPE_IDENTITY(),0) AS 'SCOPE'"
                    nOrderid = SqlCmd.ExecuteScalar()
                Else
                    Dim dresult As DialogResult = MessageBox.Show("Do you want TO ADD items to the POrder already registered? ", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    If dresult = DialogResult.Yes Then
                        ' @VendorId is still attached from the count query, so the same vendor
                        ' filter applies.
                        SqlCmd.CommandText = "select max(orderid) from pOrderD where VENDORID=@VendorId"
                        ' Concatenating with an empty string turns a DBNull result into "".
                        nOrderid = SqlCmd.ExecuteScalar() & ""
                        nresulta = False
                    End If
                End If
                ServerConn.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
                nresulta = True
            End Try
        End Using
        Return nresulta
    End Function

    Private Sub filldata()
        Using ServerConn As SqlConnection = New SqlConnection(ServerConnection)
            Dim sqlcmd As New SqlCommand("", ServerConn)
            Dim SqlReader As SqlDataReader
            Try
                ServerConn.Open()
                ' The Chr(149) separator written here is what Button1 and Verifexist split on to
                ' recover the vendor id.
                sqlcmd.CommandText = "select Vendor_id + char(149) + ltrim(Name) as ID from VENDORS order by name asc "
                SqlReader = sqlcmd.ExecuteReader()
                ComboBox1.Items.Clear()
                While SqlReader.Read
                    ComboBox1.Items.Add(SqlReader.Item(0))
                End While
                SqlReader.Close()
                ServerConn.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Using
    End Sub

    Private Sub OrderInfo_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The caller sets ini to True so the vendor list loads on the first activation only.
        ' The first vendor is selected when there is one.
        If ini Then
            ini = False
            filldata()
            If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
        End If
    End Sub
End Class
