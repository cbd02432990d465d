' A Windows Forms screen for entering purchase order lines by scanning or typing item codes. Enter
' or F10 in the UPC box moves to the quantity box, and Enter or F10 there calls AddBox. AddBox
' normalizes the code and looks up the item in items: by case number in case mode, by vendor
' number when the code starts with "#", otherwise by UPC. It then inserts a pOrderD row for the
' order and vendor in Order_001 and VendId_001. Label2, Label17 and Label1 remember the last code,
' mode and running quantity, so scanning the same code again in the same mode skips the lookup and
' reuses the cost, case quantity and UPC cached in the fields.
Imports System.Data.SqlClient
Public Class Orders

    ''' <summary>
    ''' Shared by every AddBox lookup, and closed before the same connection runs the insert.
    ''' </summary>
    Dim reader As SqlDataReader
    ''' <summary>
    ''' Units per case in case mode, or the entered quantity in product mode; kept between calls so
    ''' a repeat scan can reuse it.
    ''' </summary>
    Public qty As Integer
    Dim UPCCASE As String = ""
    ''' <summary>
    ''' UPC written into the order line, held from the last successful lookup; it is public and is
    ''' tested again after the new-item dialog closes.
    ''' </summary>
    Public upc1 As String = ""
    ''' <summary>
    ''' Unit_Cost and CASEQTY cache the last looked-up item so a repeated scan can price its line
    ''' without querying again.
    ''' </summary>
    Dim Unit_Cost As Single = 0.0
    Dim CASEQTY As Integer = 0

    ''' <summary>
    ''' Keeps the scan box ready whenever the form regains focus.
    ''' </summary>
    Private Sub Orders_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        UPC.Focus()
    End Sub

    Sub AddBox()

        Dim CASES As Integer
        Dim Unidades As Integer = 0
        CASES = 0
        Dim sqlD As String = ""

        ' Codes under 8 characters are ignored silently unless they are "#" vendor numbers.
        If Len(Trim(UPC.Text)) < 8 And Mid$(Trim(UPC.Text), 1, 1) <> "#" Then
            Return
        End If
        ' Only product-mode UPCs are normalized; case numbers and "#" vendor numbers are used as
        ' typed.
        If Strings.Left(UPC.Text, 1) <> "#" Then
            If Mode.Text <> "BY CASES" Then
                UPC.Text = UPCCK(UPC.Text)
            End If
        End If
        Using conn As SqlConnection = New SqlConnection(ServerConnection)
            Dim myCommand As New SqlCommand("", conn)
            Try
                conn.Open()
                'checar si ya existe
                If Label2.Text = UPC.Text And Label17.Text = Mode.Text Then
                    If Mode.Text = "BY CASES" Then
                        ' With 12 per case and 3 entered, Unidades is 36 and CASES is 3.
                        Unidades = qty * CInt(TextBox1.Text)
                        CASES = TextBox1.Text
                    Else
                        Unidades = TextBox1.Text
                        CASES = 0
                    End If
                    ' Label1 keeps a running total across repeat scans, for example "2" then 3
                    ' gives 5.
                    Label1.Text = Val(Label1.Text) + Val(TextBox1.Text)
                    ' Case_qty, Qty_Req and Qty_Ord are concatenated as numbers, and the other
                    ' variable values go in as parameters. Qty_Req and Qty_Ord both get the unit
                    ' count, and TotAmt is unit cost times units.
                    sqlD = "INSERT INTO [OnPoint].[dbo].[pOrderD] ([OrderID],[VendorID],[Description],[OrderDate],[UPC],[Case_qty]"
                    sqlD = sqlD & ",[UnitPrice],[Stock],[Qty_Req],[Qty_Ord],[Discount],[Activo],[Expired],[size],[TotAmt],[Qmin],[Qmax],[type]) " & "    VALUES ("
                    sqlD = sqlD & "@OrderID"
                    sqlD = sqlD & ",@VendorID"
                    sqlD = sqlD & ",@Description"
                    sqlD = sqlD & ",@OrderDate"
                    sqlD = sqlD & ",@UPC"
                    sqlD = sqlD & "," & CASEQTY & ""
                    sqlD = sqlD & ",@UnitPrice"
                    sqlD = sqlD & ",0"
                    sqlD = sqlD & "," & Unidades & ""
                    sqlD = sqlD & "," & Unidades & ""
                    sqlD = sqlD & ",0"
                    sqlD = sqlD & ",1"
                    sqlD = sqlD & ",0"
                    sqlD = sqlD & ",0"
                    sqlD = sqlD & ",@TotAmt"
                    sqlD = sqlD & ",0"
                    sqlD = sqlD & ",0"
                    sqlD = sqlD & ",'EA'"
                    sqlD = sqlD & ")"
                    myCommand.CommandText = sqlD
                    myCommand.Parameters.Clear()
                    myCommand.Parameters.AddWithValue("@OrderID", Order_001 & "")
                    myCommand.Parameters.AddWithValue("@VendorID", VendId_001 & "")
                    myCommand.Parameters.AddWithValue("@Description", LblDescription.Text)
                    myCommand.Parameters.AddWithValue("@UPC", Trim(upc1))
                    myCommand.Parameters.AddWithValue("@OrderDate", Today.Date)
                    myCommand.Parameters.AddWithValue("@UnitPrice", Unit_Cost)
                    myCommand.Parameters.AddWithValue("@TotAmt", Unit_Cost * Unidades)

                Else
                    ' Clears the previous item's cost and case data before a new lookup, so a
                    ' not-found item does not inherit them.
                    UPCCASE = ""
                    Unit_Cost = 0.0
                    CASEQTY = 0

                    If Mode.Text = "BY CASES" Then
                        ' "#" vendor numbers are not accepted in case mode; the Using block still
                        ' closes the connection on this exit.
                        If Strings.Left(UPC.Text, 1) = "#" Then Exit Sub
                        myCommand.CommandText = "Select upc,case_qty,csnumber,Unit_cost,Description from items where csnumber= @upc"
                        myCommand.Parameters.AddWithValue("@upc", Trim(UPC.Text))
                    Else
                        If Strings.Left(UPC.Text, 1) = "#" Then
                            ' The "#" is stripped, and items with status 3 are excluded from the
                            ' vendor-number search.
                            myCommand.CommandText = "Select upc,case_qty,csnumber,Unit_cost,Description from items where vend_num =@upc" & _
                                " and items.status<>3"
                            myCommand.Parameters.AddWithValue("@upc", Trim(Mid$(UPC.Text, 2)))
                        Else
                            myCommand.CommandText = "Select upc,case_qty,csnumber,Unit_cost,Description from items where upc= @upc"
                            myCommand.Parameters.AddWithValue("@upc", Trim(UPC.Text))
                        End If

                    End If
                    reader = myCommand.ExecuteReader()
                    ' Only the first matching row is used.
                    If reader.Read() Then
                        Unit_Cost = reader("Unit_cost")
                        LblDescription.Text = reader("Description")
                        CASEQTY = Val(reader("case_qty") & "")
                        If Mode.Text = "BY CASES" Then
                            ' A zero or missing case quantity counts as 1, so the units equal the
                            ' cases entered.
                            If Val(reader("case_qty") & "") = 0 Then
                                qty = 1
                            Else
                                qty = reader("case_qty")
                            End If
                            UPCCASE = Trim(UPC.Text)
                            upc1 = reader("upc")
                            Unidades = qty * CInt(TextBox1.Text)
                            CASES = TextBox1.Text
                        Else
                            ' In product mode the quantity box already holds units, so no case
                            ' multiplication happens.
                            qty = TextBox1.Text
                            UPCCASE = reader("csnumber") & ""
                            upc1 = reader("upc")
                            Unidades = qty
                            CASES = 0
                        End If
                        reader.Close()

                    Else
                        ' The reader must be closed before the command is reused for the insert on
                        ' this connection.
                        reader.Close()
                        Dim FRM_GETUPCW As New GetUpcW

                        ' Prefills the new-item dialog: the scanned code goes in as a case number
                        ' in case mode, or as a UPC in product mode.
                        If Mode.Text = "BY CASES" Then
                            FRM_GETUPCW.UPC.Text = ""
                            FRM_GETUPCW.upccase = Trim(UPC.Text)
                        Else
                            FRM_GETUPCW.UPC.Text = Trim(UPC.Text)
                            FRM_GETUPCW.upccase = ""
                        End If
                        FRM_GETUPCW.newitem = True
                        FRM_GETUPCW.FORMFROM = 1
                        FRM_GETUPCW.ShowDialog()
                        FRM_GETUPCW.Dispose()
                        ' If upc1 is empty after the dialog, the scan is discarded and nothing is
                        ' inserted.
                        If upc1 = "" Then
                            UPC.Text = ""
                            UPC.Focus()
                            Exit Sub
                        End If
                        ' After the dialog, the case-mode units use qty as it stands, since no row
                        ' was read to set it here.
                        If Mode.Text = "BY CASES" Then
                            UPCCASE = Trim(UPC.Text)
                            Unidades = qty * CInt(TextBox1.Text)
                            CASES = TextBox1.Text
                        Else
                            qty = TextBox1.Text
                            UPCCASE = ""
                            Unidades = qty
                            CASES = 0
                        End If
                    End If

                    ' This insert matches the repeat-scan one except that apostrophes are removed
                    ' from the description.
                    sqlD = "INSERT INTO [OnPoint].[dbo].[pOrderD] ([OrderID],[VendorID],[Description],[OrderDate],[UPC],[Case_qty]"
                    sqlD = sqlD & ",[UnitPrice],[Stock],[Qty_Req],[Qty_Ord],[Discount],[Activo],[Expired],[size],[TotAmt],[Qmin],[Qmax],[type]) " & "    VALUES ("
                    sqlD = sqlD & "@OrderID"
                    sqlD = sqlD & ",@VendorID"
                    sqlD = sqlD & ",@Description"
                    sqlD = sqlD & ",@OrderDate"
                    sqlD = sqlD & ",@UPC"
                    sqlD = sqlD & "," & CASEQTY & ""
                    sqlD = sqlD & ",@UnitPrice"
                    sqlD = sqlD & ",0"
                    sqlD = sqlD & "," & Unidades & ""
                    sqlD = sqlD & "," & Unidades & ""
                    sqlD = sqlD & ",0"
                    sqlD = sqlD & ",1"
                    sqlD = sqlD & ",0"
                    sqlD = sqlD & ",0"
                    sqlD = sqlD & ",@TotAmt"
                    sqlD = sqlD & ",0"
                    sqlD = sqlD & ",0"
                    sqlD = sqlD & ",'EA'"
                    sqlD = sqlD & ")"
                    myCommand.CommandText = sqlD
                    myCommand.Parameters.Clear()
                    myCommand.Parameters.AddWithValue("@OrderID", Order_001 & "")
                    myCommand.Parameters.AddWithValue("@VendorID", VendId_001 & "")
                    myCommand.Parameters.AddWithValue("@Description", LblDescription.Text.Replace("'", ""))
                    myCommand.Parameters.AddWithValue("@UPC", Trim(upc1))
                    myCommand.Parameters.AddWithValue("@OrderDate", Today.Date)
                    myCommand.Parameters.AddWithValue("@UnitPrice", Unit_Cost)
                    myCommand.Parameters.AddWithValue("@TotAmt", Unit_Cost * Unidades)
                    ' Records this code, quantity and mode so the next identical scan takes the
                    ' repeat branch; Label1 restarts the running total.
                    Label2.Text = UPC.Text
                    Label1.Text = TextBox1.Text
                    Label17.Text = Mode.Text
                    LblUPC.Text = Trim(upc1)
                End If
                ' Runs whichever insert was prepared. On success the quantity resets to 1 and the
                ' scan box clears for the next item.
                myCommand.ExecuteNonQuery()
                TextBox1.Text = "1"
                UPC.Text = ""
                UPC.Focus()

            Catch ex As Exception
                ' Any database or conversion error, such as a non-numeric quantity, is only shown,
                ' so that line is not saved.
                MsgBox(ex.Message)
            End Try
            conn.Close()
        End Using
    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        ' Selects the whole quantity so typing replaces it instead of appending.
        TextBox1.Select(0, Len(TextBox1.Text))
    End Sub

    Private Sub Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseC.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter or F10 advances the index, wrapping from 6 back to 0. PageUp steps back and stops at
    ''' 0. The result is only matched against case 0, which has no statements.
    ''' </summary>
    Sub Keycode(ByVal key As Integer, ByVal index As Integer)

        Dim Change As Boolean = False

        If key = Keys.Enter Or key = Keys.F10 Then
            index += 1
            If index > 6 Then
                index = 0
            End If
            Change = True
        End If

        If key = Keys.PageUp Then
            index -= 1
            If index < 0 Then
                index = 0
            End If
            Change = True
        End If

        If Change = True Then
            Select Case index
                Case 0
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Expands a UPC-E code to a 12-digit UPC-A. Non-numeric input and lengths other than 6 to 8
    ''' come back unchanged. An 8-digit code uses its middle six digits, and a 7-digit code uses its
    ''' first six.
    ''' </summary>
    Public Shared Function UPCE2A(ByVal UPCE As String) As String

        If IsNumeric(UPCE) = False Then
            UPCE2A = UPCE
            Exit Function
        End If

        Dim upce1 As Object

        Select Case Len(UPCE)
            Case 6
                upce1 = UPCE
            Case 7
                upce1 = Strings.Left(UPCE, 6)
            Case 8
                upce1 = Mid$(UPCE, 2, 6)
            Case Else
                UPCE2A = UPCE
                Exit Function
        End Select

        Dim d1 As Object
        Dim d2 As Object
        Dim d3 As Object
        Dim d4 As Object
        Dim d5 As Object
        Dim d6 As Object

        d1 = Mid$(upce1, 1, 1)
        d2 = Mid$(upce1, 2, 1)
        d3 = Mid$(upce1, 3, 1)
        d4 = Mid$(upce1, 4, 1)
        d5 = Mid$(upce1, 5, 1)
        d6 = Mid$(upce1, 6, 1)

        Dim dd1 As Object
        Dim dd2 As Object

        ' The sixth digit chooses where the zeros go. For "123455" it falls to Case Else, giving
        ' dd1 "12345" and dd2 "00005".
        Select Case d6
            Case "0", "1", "2"
                ' The digits are Object values holding strings, so + concatenates them here.
                dd1 = d1 + d2 + d6 + "00"
                dd2 = "00" + d3 + d4 + d5
            Case "3"
                dd1 = d1 + d2 + d3 + "00"
                dd2 = "000" + d4 + d5
            Case "4"
                dd1 = d1 + d2 + d3 + d4 + "0"
                dd2 = "0000" + d5
            Case Else
                dd1 = d1 + d2 + d3 + d4 + d5
                dd2 = "0000" + d6
        End Select

        Dim strleft As Object
        Dim len1 As Integer
        Dim chk As Object
        Dim sumodd As Object
        Dim t As Object

        strleft = "0" + dd1 + dd2
        sumodd = 0

        ' Weights of 7 on odd positions and 9 on even ones are equivalent, mod 10, to the usual
        ' 3-and-1 weighting subtracted from 10. For "01234500005", 7×11 + 9×9 = 158, so the check
        ' digit is 8, giving "012345000058".
        For len1 = 1 To 11
            t = Mid$(strleft, len1, 1)
            Select Case len1
                Case 1, 3, 5, 7, 9, 11
                    sumodd = sumodd + Val(t) * 7
                Case 2, 4, 6, 8, 10
                    sumodd = sumodd + Val(t) * 9
            End Select
        Next len1

        sumodd = sumodd Mod 10 + 48
        chk = Chr(sumodd)
        UPCE2A = strleft + chk

    End Function

    ''' <summary>
    ''' Normalizes scanned text to an item code after removing carriage returns. For 13 or more
    ''' characters, a leading "F" keeps the next 12 characters, a leading "A" keeps the next 11, and
    ''' anything else keeps the first 12.
    ''' </summary>
    Public Shared Function UPCCK(ByVal str As String) As String

        UPCCK = ""
        str = Replace(str, vbCr, "")

        If Len(str) >= 13 Then
            If Strings.Left(str, 1) = "F" Then
                UPCCK = Mid(str, 2, 12)
            Else
                If Strings.Left(str, 1) = "A" Then
                    UPCCK = Mid(str, 2, 11)
                Else
                    UPCCK = Mid(str, 1, 12)
                End If
            End If
        Else
            If Len(str) > 13 Then
                UPCCK = str
            Else
                ' A bare 6-digit UPC-E gets number system 0 and a check digit placeholder, the
                ' 8-digit form whose middle six digits UPCE2A expands.
                If Len(str) = 6 Then
                    str = "0" & str & "0"
                End If
                ' Lengths 7 to 9 are treated as UPC-E, expanded, and cut to 11 digits without the
                ' check digit. For example, "123455" becomes "01234550", which expands to
                ' "012345000058" and then to "01234500005". Lengths 10 to 12 keep their first 11
                ' characters.
                If Len(str) >= 7 Then
                    If Len(str) >= 7 And Len(str) <= 9 Then
                        UPCCK = str
                        UPCCK = Strings.Left(UPCE2A(UPCCK), 11)
                    Else
                        UPCCK = Strings.Left(str, 11)
                    End If
                Else
                    ' Shorter input shows an error and returns an empty string.
                    MsgBox("BAD UPC, PLEASE SCAN PRODUCT AGAIN..", MsgBoxStyle.Critical, "SCANNING ERROR ")
                    UPCCK = ""
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Turns price text into two decimals. "12.5" gives "12.50", "1234" without a point is read as
    ''' cents and gives "12.34", and non-numeric text gives "0.00".
    ''' </summary>
    Public Shared Function Decvalid(ByVal str As String) As String
        Dim dfield As Integer

        Decvalid = "0.00"
        If IsNumeric(str) Then
            dfield = InStr(str, ".")
            If dfield > 0 Then
                Decvalid = Format(Val(str), "###0.00")
            Else
                Decvalid = Format((Val(str) / 100), "###0.00")
            End If
        End If
    End Function

    Private Sub Mode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mode.Click
        ' The background color shows the mode: cyan for products, pale yellow for cases.
        If Mode.Text = "BY CASES" Then
            Mode.Text = "BY PRODUCTS"
            UPC.BackColor = Color.Cyan
            UPC.Focus()
            Exit Sub
        End If
        Mode.Text = "BY CASES"
        UPC.BackColor = Color.FromArgb(255, 255, 128)
        UPC.Focus()
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' F10 adds the line like Enter does.
        If e.KeyCode = Keys.F10 Then
            AddBox()
        End If
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Enter in the quantity box adds the line.
        If Asc(e.KeyChar) = Keys.Return Then
            AddBox()
        End If
    End Sub

    Private Sub UPC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UPC.KeyDown
        ' F10 or Enter in the scan box moves to the quantity box, so a scanner's trailing Enter
        ' lands there and a second Enter adds the line.
        If e.KeyCode = Keys.F10 Then TextBox1.Focus()
    End Sub

    Private Sub UPC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UPC.KeyPress
        If Asc(e.KeyChar) = Keys.Return Then
            TextBox1.Focus()
        End If
    End Sub

    Private Sub Orders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Empty labels ensure the first scan is never taken as a repeat; the screen always starts
        ' in case mode.
        fecha = GetDate()
        Label2.Text = ""
        Label1.Text = ""
        LblUPC.Text = ""
        LblDescription.Text = ""
        Mode.Text = "BY CASES"
        UPC.BackColor = Color.FromArgb(255, 255, 128)
        UPC.Focus()
        UPC.Text = ""
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub UPC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UPC.TextChanged

    End Sub
End Class
