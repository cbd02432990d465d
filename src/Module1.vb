''' <summary>
''' Holds shared settings and helpers for retail barcodes, '*'-separated text and the database date.
''' ServerConnection is the connection string GetDate opens. The label printer code reads TypeLabel
''' and PrinterSel to choose the layout, the transport and the address, so both must be set before
''' printing. UPCCK normalises scanned codes: it calls Checksum to drop a valid trailing check digit
''' from long codes and UPCE2A to expand short UPC-E codes.
''' </summary>
Module Module1
    Public ServerConnection As String
    Public TypeLabel As String
    Public USER As String
    Public Structure PrinterData
        Dim type As Integer
        Dim model As Integer
        Dim Connection As Integer
        Dim MAC_IP As String
    End Structure
    Public PrinterSel As PrinterData
    Public TypeApp As Integer

    Public fecha As String
    Public VendId_001 As String
    Public Invoice_001 As String
    Public Order_001 As String


    ''' <summary>
    ''' Takes the six data digits from a 6-, 7- or 8-digit input, skipping the leading digit of an
    ''' 8-digit one, and returns a 12-digit UPC-A that starts with number system 0 and ends with a
    ''' computed check digit. Non-numeric input and other lengths return unchanged.
    ''' </summary>
    Public Function UPCE2A(ByVal UPCE As String) As String
        Dim AR(800), x, por, UPCA As String

        If IsNumeric(UPCE) = False Then
            Return UPCE
        End If
        Select Case Len(UPCE)
            Case 6
                por = UPCE
            Case 7
                por = Left(UPCE, 6)
            Case 8
                por = Mid(UPCE, 2, 6)
            Case Else
                Return UPCE

        End Select
        AR(1) = Mid(por, 1, 1)
        AR(2) = Mid(por, 2, 1)
        AR(3) = Mid(por, 3, 1)
        AR(4) = Mid(por, 4, 1)
        AR(5) = Mid(por, 5, 1)


        AR(6) = Mid(por, 6, 1)
        ' The sixth digit decides where the zeros are inserted: 654321 ends in 1, giving 65100 and
        ' 00432.
        Select Case AR(6)
            Case "0", "1", "2"
                UPCA = AR(1) & AR(2) & AR(6) & "00"
                x = "00" & AR(3) & AR(4) & AR(5)
            Case "3"
                UPCA = AR(1) & AR(2) & AR(3) & "00"
                x = "000" & AR(4) & AR(5)

            Case "4"
                UPCA = AR(1) & AR(2) & AR(3) & AR(4) & "0"
                x = "0000" & AR(5)
            Case Else
                UPCA = AR(1) & AR(2) & AR(3) & AR(4) & AR(5)
                x = "0000" & AR(6)

        End Select
        UPCA = "0" & UPCA & x
        Dim Check1 As Integer = 0
        ' Weights 7 and 9 equal -3 and -1 modulo 10, so the sum mod 10 is already the standard
        ' check digit: 06510000432 gives 11*7 + 10*9 = 167, so the check digit is 7.
        For I = 1 To 11
            AR(I) = Mid(UPCA, I, 1)
            Select Case I

                Case 1, 3, 5, 7, 9, 11
                    Check1 = Check1 + (Val(AR(I)) * 7)
                Case 2, 4, 6, 8, 10
                    Check1 = Check1 + (Val(AR(I)) * 9)
            End Select
        Next I

        Check1 = (Check1 Mod 10) + 48

        Dim checksum As String = Chr(Check1)

        Return UPCA & checksum

    End Function
    ''' <summary>
    ''' Returns 1 when the last character is the check digit of the characters before it, and 0
    ''' otherwise, so UPCCK can subtract the result from the length. An 11-character input always
    ''' gives 0. Weighting starts at 3 on the rightmost data digit, so 065100004327 gives 11*3 + 10
    ''' = 43, check digit 7, result 1.
    ''' </summary>
    Public Function Checksum(ByVal str As String) As Integer
        If Len(str) = 11 Then
            Return 0
        End If
        Dim R As String = Mid(str, 1, Len(str) - 1)
        Dim i As Integer
        Dim CheckSumOdd As Integer
        Dim CheckSumEven As Integer
        CheckSumOdd = 0
        CheckSumEven = 0
        For i = Len(R) To 1 Step -2
            CheckSumEven += Val(Mid(R, i, 1))
        Next

        For i = Len(R) - 1 To 1 Step -2
            CheckSumOdd += Val(Mid(R, i, 1))
        Next

        Dim Total As Integer = CheckSumOdd + (CheckSumEven * 3)
        Dim Check As Integer = (10 - (Total Mod 10)) Mod 10

        If Check = Microsoft.VisualBasic.Right(str, 1) Then
            Return 1
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Non-numeric input returns unchanged. Inputs of 12 or more digits lose the last digit only if
    ''' it validates as a check digit. 6 digits become the 8-digit UPC-E form, 7 to 9 digits go
    ''' through UPCE2A and are cut to 11, and other lengths pass through.
    ''' </summary>
    Public Function UPCCK(ByVal str As String) As String
        Dim i As Integer
        Dim strC As String

        For i = 1 To Len(str)

            If Not (IsNumeric(Mid(str, i, 1))) Then
                Return str
            End If

        Next

        strC = ""

        str = Replace(str, vbCr, "")
        str = Replace(str, "F", "")
        str = Replace(str, "A", "")
        str = Replace(str, "E", "")

        If Len(str) >= 12 Then
            ' A code whose last digit fails the check is kept whole.
            str = Mid(str, 1, Len(str) - Checksum(str))
            strC = str
        Else
            ' A bare 6-digit UPC-E gets number system 0 and a check digit placeholder, the 8-digit
            ' form whose middle six digits UPCE2A expands.
            If Len(str) = 6 Then str = "0" & str & "0"
            If Len(str) >= 7 Then
                ' UPCE2A accepts only 6 to 8 digits, so a 9-digit input comes back from it
                ' unchanged.
                If Len(str) >= 7 And Len(str) <= 9 Then
                    strC = str
                    strC = Left(UPCE2A(strC), 11)

                Else
                    strC = str
                End If
            Else
                strC = str

            End If


        End If

        Return strC
    End Function
    ''' <summary>
    ''' Returns the zero-based field indx of a '*'-separated string, or an empty string when there
    ''' are fewer fields: A*B*C gives C for 2 and empty for 3.
    ''' </summary>
    Public Function ReqStr(ByVal str1 As String, ByVal indx As Integer) As String
        Dim End1 As Boolean = False
        Dim i As Integer, j As Integer, k As Integer
        Dim StrA As String = ""
        j = 0
        For i = 1 To Len(str1)
            k = InStr(i, str1, "*")
            If k > 0 Then
                If j = indx Then
                    StrA = Mid(str1, i, k - i)
                End If
                ' Because i is set to the star, Next resumes just past it and i marks the start of
                ' each field. When no star follows, the Mid after the loop reads the last field
                ' from there.
                i = k
                j = j + 1
                If j > indx Then
                    End1 = True
                    Exit For
                End If
            Else
                Exit For
            End If
        Next
        If Not End1 And j = indx Then
            StrA = Mid(str1, i, Len(str1) - i + 1)
        End If
        Return StrA
    End Function
    ''' <summary>
    ''' Asks the server for today's date at midnight and converts it to text implicitly. Any failure
    ''' shows the exception message and returns an empty string.
    ''' </summary>
    Public Function GetDate() As String
        Dim dr As SqlClient.SqlDataReader
        Dim rtn As String = ""
        Using cnn As New SqlClient.SqlConnection(ServerConnection)
            Dim cmd As New SqlClient.SqlCommand("", cnn)
            Try

                cnn.Open()
                cmd.CommandText = "SELECT DATEADD(dd, 0, DATEDIFF(dd, 0, GETDATE())) as f1"


                dr = cmd.ExecuteReader
                dr.Read()
                rtn = dr(0)
                dr.Close()
                cnn.Close()

            Catch ex As Exception

                MsgBox(ex.Message)


            End Try
        End Using

        Return rtn
    End Function


End Module
