''' <summary>
''' Builds a label-printer command string from the item values on the Maintenance form held in
''' ItemForm, and sends it out through that form. Print reads price, pack size, size and description
''' fields, works out a per-item price and a unit price, and splits the description into two lines.
''' It then adds one of three layouts, chosen by TypeLabel, between a fixed header and trailer. The
''' finished string goes to the form's TCPIP or BluetoothC method. ItemForm must be set before Print
''' is called.
''' </summary>
Public Class Zebra
    Public ItemForm As Maintenance
    Public Sub Print()
        Dim outS As String = ""
        Dim unitLabel As String = ""
        Dim line1 As String = ""
        Dim line2 As String = ""
        ' Val turns blank or non-numeric text into 0, so TextBox7 12 and TextBox2 4 give 3. A zero
        ' or blank TextBox2 gives Infinity or NaN from Double division rather than an error.
        Dim itemPrice = Val(ItemForm.TextBox7.Text) / Val(ItemForm.TextBox2.Text)

        ' unitLabel starts empty and is passed to UnitPriceC. Whatever it holds afterwards is
        ' printed as the unit caption in layouts 1 and 3.
        Dim unitPrice As Double = ItemForm.UnitPriceC(itemPrice, Val(ItemForm.TextBox24.Text), Trim((ItemForm.ComboBox4.Text) & ""), unitLabel)

        outS = Left(ItemForm.DescripT.Text, 25)
        If Len(outS) > 13 Then
            Dim i As Integer
            ' Searches back from position 13 to 6 for a space or hyphen and keeps the break
            ' character on line1. "FRESH ORANGE JUICE" splits as "FRESH ORANGE " and "JUICE". If
            ' no break is found, the loop leaves i at 5, so line1 gets the first 5 characters.
            For i = 13 To 6 Step -1
                If Mid(outS, i, 1) = " " Or Mid(outS, i, 1) = "-" Then
                    Exit For
                End If
            Next i
            line1 = Mid(outS, 1, i)
            line2 = Mid(outS, i + 1)
        Else
            line1 = outS
            line2 = ""
        End If

        outS = "! 0 200 200 200 1" & vbCrLf
        outS = outS & "LABEL" & vbCrLf
        outS = outS & "CONTRAST 0" & vbCrLf
        outS = outS & "TONE 0" & vbCrLf
        outS = outS & "SPEED 5" & vbCrLf
        outS = outS & "PAGE-WIDTH 540" & vbCrLf
        outS = outS & "BAR-SENSE" & vbCrLf
        outS = outS & ";// PAGE 0000000005400200" & vbCrLf
        ' Any TypeLabel other than 1, 2 or 3 sends only the header and trailer.
        Select Case Val(TypeLabel)
            Case 1
                outS = outS & "T 0 1 202 27 " & Trim(ItemForm.TextBox14.Text) & vbCrLf
                outS = outS & "T 0 2 20 7 Unit Price" & vbCrLf
                outS = outS & "T Ari20Bpt.cpf 0 3 34 " & Format(unitPrice, "#####0.00") & vbCrLf
                outS = outS & "T Ari08pt.cpf 0 1 95 " & unitLabel & vbCrLf
                outS = outS & "T 0 2 19 137 " & Trim(ItemForm.Label46.Text) & vbCrLf

                outS = outS & "T 0 2 416 10 RETAIL PRICE" & vbCrLf

                outS = outS & "T Ari24Bpt.cpf 0 370 42 " & Format(itemPrice, "#####0.00") & vbCrLf

                outS = outS & "T Ari08pt.cpf 0 439 116 " & Trim(ItemForm.TextBox24.Text) & " " & Trim(ItemForm.ComboBox4.Text) & vbCrLf
                outS = outS & "T Ari09Bpt.cpf 0 144 56 " & line1 & vbCrLf
                outS = outS & "T Ari09Bpt.cpf 0 144 83  " & line2 & vbCrLf
                outS = outS & "BT 0 1 0" & vbCrLf
                outS = outS & "B UPCA 2 1 40 128 121 " & Trim(ItemForm.TextBox1.Text) & vbCrLf

            Case 2
                outS = outS & "T 0 1 202 27 " & Trim(ItemForm.TextBox14.Text) & vbCrLf
                ' With no unit-price block in this layout, the description moves to the left edge.
                outS = outS & "T Ari09Bpt.cpf 0 3 34 " & line1 & vbCrLf
                outS = outS & "T Ari09Bpt.cpf 0 3 60  " & line2 & vbCrLf
                outS = outS & "T 0 2 19 137 " & Trim(ItemForm.Label46.Text) & vbCrLf

                outS = outS & "T 0 2 416 10 RETAIL PRICE" & vbCrLf

                outS = outS & "T Ari24Bpt.cpf 0 370 42 " & Format(itemPrice, "#####0.00") & vbCrLf

                outS = outS & "T Ari08pt.cpf 0 439 116 " & Trim(ItemForm.TextBox24.Text) & " " & Trim(ItemForm.ComboBox4.Text) & vbCrLf

                outS = outS & "BT 0 1 0" & vbCrLf
                outS = outS & "B UPCA 2 1 40 128 121 " & Trim(ItemForm.TextBox1.Text) & vbCrLf
            Case 3
                outS = outS & "T 5 0 90 5 UNIT PRICE" & vbCrLf
                outS = outS & "T 5 0 340 5 YOU PAY" & vbCrLf

                outS = outS & "T Impact14.cpf 0 110 25 " & Format(unitPrice, "$#####0.00") & vbCrLf
                ' Centres unitLabel in 20 characters: 8 characters get 6 leading spaces.
                outS = outS & "T 5 0 50 75 " & Space((20 - Len(unitLabel)) / 2) & unitLabel & vbCrLf
                ' Pads by 10 minus the length of the unformatted price. A price of 3 gets 9 spaces
                ' before "$3.00". Math.Max stops the count going negative for long values.
                outS = outS & "T Impact24.cpf 0 230 25 " & Space(Math.Max(0, 10 - Len(itemPrice.ToString))) & Format(itemPrice, "$#####0.00") & vbCrLf

                outS = outS & "T 7 2 50 100 " & Mid(ItemForm.DescripT.Text, 1, 30) & vbCrLf
                outS = outS & "T 5 0 50 150 " & ItemForm.Vend_id & vbCrLf

                outS = outS & "BT 0 1 0" & vbCrLf
                outS = outS & "B UPCA 2 1 40 135 150 " & Trim(ItemForm.TextBox1.Text) & vbCrLf

                outS = outS & "T 5 0 420 135 " & ItemForm.TextBox24.Text & " " & Trim((ItemForm.ComboBox4.Text) & "") & vbCrLf
        End Select
        outS = outS & "BT OFF" & vbCrLf
        outS = outS & "BT OFF" & vbCrLf
        outS = outS & "FORM" & vbCrLf
        outS = outS & "PRINT" & vbCrLf
        ' Connection 0 selects TCP/IP, and every other value selects Bluetooth.
        If PrinterSel.Connection = 0 Then
            ItemForm.TCPIP(outS)
        Else
            ItemForm.BluetoothC(outS)
        End If
    End Sub
End Class
