''' <summary>
''' Builds a label print job as one text string from the values on a Maintenance form and sends it
''' to the printer over TCP/IP or Bluetooth, chosen by PrinterSel.Connection. Print works out the
''' prices, picks a layout by the numeric value of TypeLabel, adds a common trailer and hands the
''' string to the form's send method. Header holds field settings that ClearHeader resets at the
''' start of each Print and that GetHeader formats into one string.
''' </summary>
Public Class DATAMAX
    Public ItemForm As Maintenance
    Private Header As HeadS 'Print Data

    Private Structure HeadS
        Public rotation As String
        Public Font As String
        Public WidthMult As String
        Public HeightMult As String
        Public Bard_Font_Size As String
        Public Row_pos As String
        Public Column_pos As String
        Public OptionScalFont_height As String
        Public OptionScalFont_width As String
    End Structure

    Public Sub Print()
        ClearHeader()
        Dim Descrip As String = ""
        Dim Line1 As String = ""
        Dim Line2 As String = ""
        Dim unitLabel As String = ""
        Dim as1 As Integer

        Dim itemPrice As Double

        ' Val turns empty or non-numeric text into 0, so a zero in TextBox2 makes this Double
        ' division give Infinity or NaN instead of raising an error.
        itemPrice = Val(ItemForm.TextBox7.Text) / Val(ItemForm.TextBox2.Text)
        ' unitLabel starts empty and is passed only here before it is printed.
        Dim unitPrice As Double = ItemForm.UnitPriceC(itemPrice, Val(ItemForm.TextBox24.Text), Trim(ItemForm.ComboBox4.Text & ""), unitLabel)

        Descrip = (Microsoft.VisualBasic.Left(ItemForm.DescripT.Text, 25))

        ' Looks for a break at a space or hyphen, starting at position 13 and stepping back; with
        ' no break down to position 6 the loop stops at 5. For "SPARKLING WATER LEMON" the space
        ' at 10 gives Line1 "SPARKLING " and Line2 "WATER LEMON".
        If (Microsoft.VisualBasic.Len(Descrip) > 13) Then
            as1 = 13
            While True
                If (Mid(Descrip, as1, 1) = " ") Or (Mid(Descrip, as1, 1) = "-") Then Exit While
                as1 = as1 - 1
                If (as1 < 6) Then Exit While
            End While
            Line1 = Mid(Descrip, 1, as1)
            Line2 = Mid(Descrip, as1 + 1)
        Else
            Line1 = Descrip
            Line2 = ""
        End If

        ' Descrip is reused from here on as the print-job buffer.
        Descrip = Chr(2) + "e" + vbCr + Chr(2) + "L" + vbCr + "D11" + vbCr


        ' Case 2, and any value not listed, adds no fields, so only the opening commands and the
        ' trailer are sent.
        Dim TL As Double = Val(TypeLabel)
        Select Case TL
            Case 1
                Descrip = Descrip + "321100000140290UNIT PRICE" + vbCr
                Descrip = Descrip + "321100000140165YOU PAY" + vbCr
                Descrip = Descrip + "332103000300300" + Format(unitPrice, "$#####0.00") + vbCr
                ' This centres the label in 20 characters; CInt rounds half to even, so a
                ' 7-character label gets 6 spaces. A label longer than 20 characters gives a
                ' negative count, and Space then throws.
                Descrip = Descrip + "321100000450325" + Space(CInt((20 - Microsoft.VisualBasic.Len(unitLabel)) / 2)) + unitLabel + vbCr
                ' The padding counts the unformatted number, so 3.5 ("3.5") gets 7 spaces before
                ' "$3.50".
                Descrip = Descrip + "361103000500305" + Space(Math.Max(0, 10 - Len((itemPrice).ToString))) + Format(itemPrice, "$#####0.00") + vbCr

                Descrip = Descrip + "331100000650310" + Mid(ItemForm.DescripT.Text, 1, 30) + vbCr
                Descrip = Descrip + "321100000750310" + ItemForm.Vend_id + vbCr
                Descrip = Descrip + "321100000750140" + ItemForm.TextBox24.Text & " " + Trim(ItemForm.ComboBox4.Text & "") + vbCr

                Descrip = Descrip + "3b0002001000270" + Trim(ItemForm.TextBox1.Text) + vbCr
                Descrip = Descrip + "E" & vbCr
                GoTo linout
            Case 2
            Case 3
                'MLA
                Descrip = Descrip + "T 5 0 90 5 UNIT PRICE" + vbCrLf
                Descrip = Descrip + "T 5 0 340 5 YOU PAY" + vbCrLf
                Descrip = Descrip + "T Impact14.cpf 0 110 25 " + Format(unitPrice, "$#####0.00") + vbCrLf
                Descrip = Descrip + "T 5 0 50 75 " + Space(CInt((20 - Microsoft.VisualBasic.Len(unitLabel)) / 2)) + unitLabel + vbCrLf

                Descrip = Descrip + "T Impact24.cpf 0 230 25 " + Space(Math.Max(0, 10 - Len((itemPrice).ToString))) + Format(itemPrice, "$#####0.00") + vbCrLf

                Descrip = Descrip + "T 7 2 50 100 " + Mid(ItemForm.DescripT.Text, 1, 30) + vbCrLf
                Descrip = Descrip + "T 5 0 50 150 " + ItemForm.Vend_id + vbCrLf
                Descrip = Descrip + "BT 0 1 0" + vbCrLf
                Descrip = Descrip + "B UPCA 2 1 40 135 150 " + Trim(ItemForm.TextBox1.Text) + vbCrLf
                Descrip = Descrip + "T 5 0 420 135 " + ItemForm.TextBox24.Text & " " + Trim(ItemForm.ComboBox4.Text & "") + vbCrLf
                GoTo linout
            Case 4
                Descrip = Descrip + "321100000140240UNIT PRICE" + vbCr
                Descrip = Descrip + "332103000350290" + Format(itemPrice, "$#####0.00") + vbCr
                Descrip = Descrip + "321100000500230" + ItemForm.Label50.Text + vbCr
                Descrip = Descrip + "321100000550285" + Mid(ItemForm.DescripT.Text, 1, 30) + vbCr
                Descrip = Descrip + "3B0002000900280" + Trim(ItemForm.TextBox1.Text) + vbCr
                Descrip = Descrip + "E" & vbCr
                GoTo linout
        End Select

linout:
        ' Every case, including an empty one, reaches this trailer.
        Descrip = Descrip + "BT OFF" + vbCrLf
        Descrip = Descrip + "BT OFF" + vbCrLf
        Descrip = Descrip + "FORM" + vbCrLf
        Descrip = Descrip + "PRINT" + vbCrLf


        If PrinterSel.Connection = 0 Then
            ItemForm.TCPIP(Descrip)
        Else
            ItemForm.BluetoothC(Descrip)
        End If
    End Sub

    ''' <summary>
    ''' The two OptionScalFont fields are left as they were.
    ''' </summary>
    Private Sub ClearHeader()
        Header.rotation = "3"
        Header.Font = "1"
        Header.WidthMult = "1"
        Header.HeightMult = "1"

        Header.Bard_Font_Size = "000"
        Header.Row_pos = "0000"
        Header.Column_pos = "0000"

    End Sub

    ''' <summary>
    ''' With the ClearHeader values and empty option fields this gives "31110000000000".
    ''' </summary>
    Private Function GetHeader() As String
        GetHeader = Header.rotation & Header.Font & Header.WidthMult & Header.HeightMult & _
        Format(Val(Header.Bard_Font_Size), "000") & Format(Val(Header.Row_pos), "000") & _
        Format(Val(Header.Column_pos), "0000") & Header.OptionScalFont_height & Header.OptionScalFont_width
    End Function
End Class
