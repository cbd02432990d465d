' Builds a price label as printer command text from an item form's controls and sends it to the
' printer chosen by PrinterSel. Print picks the route. TCPIP opens a socket, waits for an answer
' to a query and then sends plabel's text, while BluetoothC hands the same text to the form's own
' routine. plabel also reads the global TypeLabel for the layout, so ItemForm must be assigned and
' filled in before Print.
Imports System.Text
Imports System.IO
Imports System.Net.Sockets
Imports System.Net
Public Class OCOM
    ''' <summary>
    ''' Every path reads this form's controls, so it must be assigned before Print.
    ''' </summary>
    Public ItemForm As Maintenance
    Sub Print()
        ' Connection 0 means TCP, and any other value goes over Bluetooth.
        If PrinterSel.Connection = 0 Then
            TCPIP()
        Else
            BluetoothC()
        End If
    End Sub
    Private Function plabel() As String
        Dim i As Integer

        Dim txtPrint As String = ""
        Dim txt1 As String = ""
        Dim txt2 As String = ""
        Dim itemPrice As Double
        Dim unitPrice As Double
        Dim unitLabel As String = ""
        ' Val gives 0 for empty text, so an empty or zero TextBox2 makes itemPrice infinity or NaN
        ' through Double division instead of raising an error.
        itemPrice = Val(ItemForm.TextBox7.Text) / Val(ItemForm.TextBox2.Text)
        ' unitLabel starts empty and is printed as UnitPriceC leaves it.
        unitPrice = ItemForm.UnitPriceC(itemPrice, Val(ItemForm.TextBox24.Text), Trim(ItemForm.ComboBox4.Text & ""), unitLabel)

        txtPrint = Left(ItemForm.DescripT.Text, 25)
        ' Longer descriptions split at the last space or hyphen in positions 6 to 13, and that
        ' character stays on the first line. ORGANIC WHOLE MILK GALLON breaks at position 8 into
        ' 'ORGANIC ' and 'WHOLE MILK GALLON'. With no break found, the loop ends with i at 5, so
        ' the first line holds five characters.
        If Len(txtPrint) > 13 Then

            For i = 13 To 6 Step -1
                If Mid(txtPrint, i, 1) = " " Or Mid(txtPrint, i, 1) = "-" Then
                    Exit For
                End If
            Next
            txt1 = Mid(txtPrint, 1, i)
            txt2 = Mid(txtPrint, i + 1)
        Else
            txt1 = txtPrint
            txt2 = ""
        End If

        txtPrint = "! 0 200 200 200 1" & vbCrLf
        txtPrint = txtPrint & "LABEL" & vbCrLf
        txtPrint = txtPrint & "CONTRAST 0" & vbCrLf
        txtPrint = txtPrint & "TONE 0" & vbCrLf
        txtPrint = txtPrint & "SPEED 5" & vbCrLf

        txtPrint = txtPrint & "PAGE-WIDTH 540" & vbCrLf
        txtPrint = txtPrint & "BAR-SENSE" & vbCrLf
        txtPrint = txtPrint & ";// PAGE 0000000005400200" & vbCrLf
        ' Any value other than 1, 2 or 3, including empty text, adds nothing here, which gives a
        ' label with no text and no barcode.
        Select Case Val(TypeLabel)
            Case 1
                txtPrint = txtPrint & "T 0 1 202 27 " & Trim(ItemForm.TextBox14.Text) & vbCrLf
                txtPrint = txtPrint & "T 0 2 20 7 Unit Price" & vbCrLf
                txtPrint = txtPrint & "T Ari20Bpt.cpf 0 3 34 " & Format(unitPrice, "#####0.00") & vbCrLf
                txtPrint = txtPrint & "T Ari08pt.cpf 0 1 95 " & unitLabel & vbCrLf
                txtPrint = txtPrint & "T 0 2 19 137 " & Trim(ItemForm.Label46.Text) & vbCrLf
                txtPrint = txtPrint & "T 0 2 416 10 RETAIL PRICE" & vbCrLf
                txtPrint = txtPrint & "T Ari24Bpt.cpf 0 370 42 " & Format(itemPrice, "#####0.00") & vbCrLf

                txtPrint = txtPrint & "T Ari08pt.cpf 0 439 116 " & Trim(ItemForm.TextBox24.Text) & " " & Trim(ItemForm.ComboBox4.Text) & vbCrLf
                txtPrint = txtPrint & "T Ari09Bpt.cpf 0 144 56 " & txt1 & vbCrLf
                txtPrint = txtPrint & "T Ari09Bpt.cpf 0 144 83  " & txt2 & vbCrLf
                txtPrint = txtPrint & "BT 0 1 0" & vbCrLf
                txtPrint = txtPrint & "B UPCA 2 1 40 128 121 " & Trim(ItemForm.TextBox1.Text) & vbCrLf
            ' Same as layout 1 without the unit price, with the description lines moved to the
            ' left.
            Case 2
                txtPrint = txtPrint & "T 0 1 202 27 " & Trim(ItemForm.TextBox14.Text) & vbCrLf
                txtPrint = txtPrint & "T Ari09Bpt.cpf 0 3 34 " & txt1 & vbCrLf
                txtPrint = txtPrint & "T Ari09Bpt.cpf 0 3 60  " & txt2 & vbCrLf
                txtPrint = txtPrint & "T 0 2 19 137 " & Trim(ItemForm.Label46.Text) & vbCrLf
                txtPrint = txtPrint & "T 0 2 416 10 RETAIL PRICE" & vbCrLf
                txtPrint = txtPrint & "T Ari24Bpt.cpf 0 370 42 " & Format(itemPrice, "#####0.00") & vbCrLf
                txtPrint = txtPrint & "T Ari08pt.cpf 0 439 116 " & Trim(ItemForm.TextBox24.Text) & " " & Trim(ItemForm.ComboBox4.Text) & vbCrLf
                txtPrint = txtPrint & "BT 0 1 0" & vbCrLf
                txtPrint = txtPrint & "B UPCA 2 1 40 128 121 " & Trim(ItemForm.TextBox1.Text) & vbCrLf

            ' Prints one description line of up to 30 characters instead of the split lines, along
            ' with dollar-formatted prices and Vend_id.
            Case 3
                txtPrint = txtPrint & "T 5 0 90 5 UNIT PRICE" & vbCrLf
                txtPrint = txtPrint & "T 5 0 340 5 YOU PAY" & vbCrLf
                txtPrint = txtPrint & "T Impact14.cpf 0 110 25 " & Format(unitPrice, "$#####0.00") & vbCrLf
                ' Centres unitLabel in 20 characters. CInt rounds half to even, so 7 characters get 6
                ' spaces and 5 characters get 8.
                txtPrint = txtPrint & "T 5 0 50 75 " & Microsoft.VisualBasic.Space(Math.Max(0, CInt((20 - Len(unitLabel)) / 2))) & unitLabel & vbCrLf
                ' Padding counts itemPrice.ToString, not the formatted text: 2.5 gives 7 spaces before
                ' "$2.50".
                txtPrint = txtPrint & "T Impact24.cpf 0 230 25 " & Microsoft.VisualBasic.Space(Math.Max(0, 10 - Len(itemPrice.ToString))) & Format(itemPrice, "$#####0.00") & vbCrLf
                txtPrint = txtPrint & "T 7 2 50 100 " & Mid(ItemForm.DescripT.Text, 1, 30) & vbCrLf

                txtPrint = txtPrint & "T 5 0 50 150 " & ItemForm.Vend_id & vbCrLf

                txtPrint = txtPrint & "BT 0 1 0" & vbCrLf
                txtPrint = txtPrint & "B UPCA 2 1 40 135 150 " & Trim(ItemForm.TextBox1.Text) & vbCrLf
                txtPrint = txtPrint & "T 5 0 420 135 " & ItemForm.TextBox24.Text & " " & Trim(ItemForm.ComboBox4.Text & "") & vbCrLf
        End Select
        txtPrint = txtPrint & "BT OFF" & vbCrLf
        txtPrint = txtPrint & "BT OFF" & vbCrLf

        txtPrint = txtPrint & "FORM" & vbCrLf
        txtPrint = txtPrint & "PRINT" & vbCrLf
        Return txtPrint

    End Function

    ''' <summary>
    ''' Sends the label to port 6101 at PrinterSel.MAC_IP and returns silently when the barcode text
    ''' in TextBox1 is blank. A zero-byte reply to the query ends the call without printing and
    ''' without a message.
    ''' </summary>
    Public Sub TCPIP()
        Dim cBuf(4050), rBuf(4050) As Byte
        ' ASCIIEncoding turns any non-ASCII character in the label, such as an accented letter in
        ' a description, into a question mark.
        Dim Charset As New ASCIIEncoding
        Dim a2 As IPEndPoint
        Dim nbytes As Integer = 0
        If Len(Trim(ItemForm.TextBox1.Text)) = 0 Then
            Return
        End If

        Dim S1 As Socket
        Try
            ' Text that is not an IP address raises FormatException before S1 is assigned, which
            ' is why the handler tests S1 for Nothing.
            Dim A1 As IPAddress = IPAddress.Parse(PrinterSel.MAC_IP)
            a2 = New IPEndPoint(A1, 6101)
            S1 = New Socket(a2.AddressFamily, SocketType.Stream, ProtocolType.Tcp)
            S1.Connect(a2)
            If S1.Connected Then
                ' The label is sent only after the printer answers this query, and the reply
                ' content is not checked. A printer that does not answer within the receive
                ' timeout raises a socket error.
                Dim T1 As String = "! U1 GETVAR " & Chr(34) & "appl.name" & Chr(34) & vbCrLf
                cBuf = Charset.GetBytes(T1)
                S1.Send(cBuf)
                S1.ReceiveTimeout = 5000
                nbytes = S1.Receive(rBuf)
                If nbytes > 0 Then

                    cBuf = Charset.GetBytes(plabel())
                    S1.Send(cBuf)


                End If
            End If
        Catch ex As Exception When TypeOf ex Is SocketException Or TypeOf ex Is FormatException
            MsgBox("SERVER IS DOWN OR YOU HAVE A WRONG IP ADDRESS")
            If S1 IsNot Nothing Then S1.Close()
            Return
        End Try
        S1.Close()


    End Sub
    ''' <summary>
    ''' Unlike TCPIP, this makes no blank-barcode check before handing the text to the form.
    ''' </summary>
    Public Sub BluetoothC()
        ItemForm.BluetoothC(plabel())
    End Sub

End Class
