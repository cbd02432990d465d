' A dialog that collects a vendor, an order and an invoice number, returning them in VendId_001,
' Order_001 and Invoice_001, with nresp telling the caller whether the user confirmed. On the
' first activation after ini is set, it loads vendors into ComboBox1, and each vendor selection
' reloads that vendor's open orders into ComboBox2. Confirming first runs Verifexist against the
' handheld and Orders tables, which can set nOrderid so new items join an invoice already
' registered.
Imports System.Data.SqlClient
Public Class RecInfoV

    ''' <summary>
    ''' Set True by the caller so the next activation reloads both lists; it is cleared after one
    ''' load, so later reactivations keep the selections.
    ''' </summary>
    Public ini As Boolean
    ''' <summary>
    ''' True only when Button1 accepted the input and closed the form; Button2 closes with False.
    ''' </summary>
    Public nresp As Boolean = False
    ''' <summary>
    ''' Order id of an already registered invoice, set by Verifexist when the user chooses to add
    ''' items; empty means the order comes from ComboBox2.
    ''' </summary>
    Dim nOrderid As String = ""

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        nresp = False
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Both checks run before Verifexist, which reads ComboBox1.Items at SelectedIndex and
        ' would fail with no vendor selected.
        If ComboBox1.SelectedIndex < 0 Or Len(TextBox1.Text) = 0 Then
            MsgBox("SELECT VENDOR ID AND INPUT INVOICE NUMBER", MsgBoxStyle.Critical, "ERROR")
            Exit Sub
        End If
        If Verifexist() = False Then
            ' Each item is id, Chr(149), name; for "V12" + Chr(149) + "ACME", pos is 4 and
            ' Mid(..., 1, 3) gives "V12".
            Dim pos = InStr(ComboBox1.Items(ComboBox1.SelectedIndex), Chr(149))
            VendId_001 = Mid(ComboBox1.Items(ComboBox1.SelectedIndex), 1, pos - 1)
            ' A non-empty nOrderid comes from the "add items" answer in Verifexist and overrides
            ' the ComboBox2 choice.
            If nOrderid = "" Then
                Order_001 = ComboBox2.SelectedItem
            Else
                Order_001 = nOrderid.Trim
            End If
            Invoice_001 = TextBox1.Text
            nresp = True
            Me.Close()
        Else
            MsgBox("INVOICE ALREADY UPLOAD!", MsgBoxStyle.Critical, "ERROR")
        End If
    End Sub

    ''' <summary>
    ''' Returns True to refuse the invoice: when handheld already holds it for this vendor and the
    ''' user declines to add items, or when Orders has a matching "I:" order. On an exception, it
    ''' shows the message and val stays True, so the form stays open.
    ''' </summary>
    Private Function Verifexist() As Boolean
        Dim res As Object
        Dim val As Boolean = True
        Using sqlConnection As New SqlClient.SqlConnection(ServerConnection)
            Dim sqlcommand1 As New SqlClient.SqlCommand("", sqlConnection)
            Try
                sqlConnection.Open()
                Dim pos = InStr(ComboBox1.Items(ComboBox1.SelectedIndex), Chr(149))
                sqlcommand1.Parameters.AddWithValue("@invoice", TextBox1.Text)
                sqlcommand1.Parameters.AddWithValue("@device", Mid(ComboBox1.Items(ComboBox1.SelectedIndex), 1, pos - 1))
                sqlcommand1.CommandText = "select count(*) from handheld where invoice=@invoice and device=@device"
                res = sqlcommand1.ExecuteScalar
                If res = 0 Then
                    ' No handheld rows exist, but an order whose porder is "I:" plus the invoice,
                    ' such as "I:5531", still counts as already uploaded.
                    sqlcommand1.CommandText = "select count(*) from Orders where porder='I:' + @invoice and vendorID=@device"
                    res = sqlcommand1.ExecuteScalar
                    If res > 0 Then
                        val = True
                    Else
                        val = False
                    End If
                Else
                    ' Yes takes the highest orderid already used for this invoice and device, so
                    ' the new items attach to that order.
                    If MessageBox.Show("Do you want TO ADD items to the invoice already registered? ", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                        sqlcommand1.CommandText = "select max(orderid) from handheld where invoice=@invoice and device=@device"
                        nOrderid = sqlcommand1.ExecuteScalar & ""
                        val = False
                    Else
                        val = True
                        nOrderid = ""
                    End If
                End If
                sqlConnection.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Using
        Return val
    End Function


    ''' <summary>
    ''' Fills ComboBox1 from VENDORS in name order, clearing the list first, which also drops any
    ''' selection.
    ''' </summary>
    Private Sub filldata()
        Using cnsql As New SqlClient.SqlConnection(ServerConnection)
            Try
                Dim cmsql As New SqlClient.SqlCommand("", cnsql)
                Dim rdsql As SqlClient.SqlDataReader
                cnsql.Open()
                ' The char(149) separator is what the InStr calls later search for to split off
                ' the vendor id.
                cmsql.CommandText = "select Vendor_id + char(149) + ltrim(Name) as ID from VENDORS order by name asc "
                rdsql = cmsql.ExecuteReader
                TextBox1.Text = ""
                ComboBox1.Items.Clear()
                Do While rdsql.Read
                    ComboBox1.Items.Add(rdsql.Item(0))
                Loop
                rdsql.Close()
                cnsql.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Using
    End Sub
    Private Sub RecInfoV_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If ini Then
            ini = False
            filldata()
            FillOrders()
            ' filldata cleared the list, so FillOrders above exits early. Setting the index raises
            ' SelectedIndexChanged, which loads the orders of the first vendor, when there is one.
            If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
            TextBox1.Text = ""
            If ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Lists the selected vendor's orders with Receiving = 0 and no handheld rows, and the UNION
    ''' adds a row with order id 0. With no vendor selected, the list is only cleared.
    ''' </summary>
    Private Sub FillOrders()
        ComboBox2.Items.Clear()
        If ComboBox1.SelectedIndex < 0 Then
            Exit Sub
        End If
        Using cnsql As New SqlClient.SqlConnection(ServerConnection)
            Try
                Dim cmsql As New SqlClient.SqlCommand("", cnsql)
                Dim rdsql As SqlClient.SqlDataReader
                cnsql.Open()
                Dim pos = InStr(ComboBox1.Items(ComboBox1.SelectedIndex), Chr(149))
                cmsql.Parameters.AddWithValue("@vendor", Mid(ComboBox1.Items(ComboBox1.SelectedIndex), 1, pos - 1))
                cmsql.CommandText = "Select 0 as orderid UNION SELECT orders.orderid  FROM Vendors inner join orders on Vendors.Vendor_ID=Orders.VendorID WHERE orders.Receiving=0 and Orders.VendorID=@vendor and OrderId not in (select  orderid from Handheld where orderid>0)"

                rdsql = cmsql.ExecuteReader
                ' Every vendor change also empties the invoice number.
                TextBox1.Text = ""
                Do While rdsql.Read
                    ComboBox2.Items.Add(rdsql.Item("orderid"))
                Loop
                rdsql.Close()
                cnsql.Close()
                ComboBox2.Text = ""
                If ComboBox2.Items.Count > 0 Then
                    ComboBox2.SelectedIndex = 0
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Using
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        FillOrders()
    End Sub
End Class
