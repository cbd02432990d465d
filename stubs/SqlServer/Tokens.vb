Imports System.IO
Imports System.Text

''' <summary>Little-endian writer for a reply's tokens.</summary>
Public Class Tokens
    Private ReadOnly buffer As New MemoryStream

    Public Function Byte1(ByVal value As Integer) As Tokens
        buffer.WriteByte(CByte(value And &HFF))
        Return Me
    End Function

    Public Function Short2(ByVal value As Integer) As Tokens
        Return Raw(BitConverter.GetBytes(CUShort(value And &HFFFF)))
    End Function

    Public Function Int4(ByVal value As Integer) As Tokens
        Return Raw(BitConverter.GetBytes(value))
    End Function

    Public Function Long8(ByVal value As Long) As Tokens
        Return Raw(BitConverter.GetBytes(value))
    End Function

    Public Function Raw(ByVal bytes As Byte()) As Tokens
        buffer.Write(bytes, 0, bytes.Length)
        Return Me
    End Function

    Public Function ToArray() As Byte()
        Return buffer.ToArray()
    End Function
End Class

''' <summary>
''' How one result column travels: its TYPE_INFO in the column metadata and its value in each row.
''' </summary>
Public Class SqlType
    Private kind As String
    Private scale As Integer

    ''' <summary>
    ''' A declared type names the kind; an expression (no declared type) takes it from its values.
    ''' </summary>
    Public Shared Function [Of](ByVal declared As String, ByVal values As IEnumerable(Of Object)) As SqlType
        Dim t As New SqlType
        Dim name As String = UCase(declared.Split("("c)(0).Trim())
        Select Case name
            ' SMALLINT and TINYINT columns are sent here as 4-byte int, unlike SQL Server, which
            ' sends them in 2 and 1 bytes.
            Case "INT", "INTEGER", "SMALLINT", "TINYINT" : t.kind = "int"
            Case "BIGINT" : t.kind = "bigint"
            Case "BIT" : t.kind = "bit"
            ' REAL is sent here as an 8-byte float, unlike SQL Server, which sends REAL in 4
            ' bytes.
            Case "FLOAT", "REAL" : t.kind = "float"
            ' DATE is sent as datetime here, unlike SQL Server, which sends it as its own 3-byte
            ' date type.
            Case "DATETIME", "DATE", "SMALLDATETIME" : t.kind = "datetime"
            ' MONEY and SMALLMONEY are sent as decimal with scale 4 here, not as SQL Server's
            ' money type.
            Case "MONEY", "SMALLMONEY"
                t.kind = "decimal"
                t.scale = 4
            Case "DECIMAL", "NUMERIC"
                t.kind = "decimal"
                Dim parts As String() = declared.Split("("c, ","c, ")"c)
                t.scale = If(parts.Length > 2, CInt(Val(parts(2))), 0)
            Case ""
                Dim first As Object = values.FirstOrDefault(Function(v) Not IsDBNull(v))
                If TypeOf first Is Long Then
                    t.kind = If(values.All(Function(v) IsDBNull(v) OrElse (CLng(v) >= Integer.MinValue And CLng(v) <= Integer.MaxValue)), "int", "bigint")
                ElseIf TypeOf first Is Double Then
                    t.kind = "float"
                ElseIf TypeOf first Is String AndAlso values.All(Function(v) IsDBNull(v) OrElse Text.RegularExpressions.Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$")) Then
                    ' SQLite's datetime() gives this text; SQL Server gives a datetime.
                    t.kind = "datetime"
                Else
                    t.kind = "text"
                End If
            Case Else : t.kind = "text"
        End Select
        Return t
    End Function

    Public Sub WriteInfo(ByVal w As Tokens)
        Select Case kind
            Case "int" : w.Byte1(&H26).Byte1(4)
            Case "bigint" : w.Byte1(&H26).Byte1(8)
            Case "bit" : w.Byte1(&H68).Byte1(1)
            Case "float" : w.Byte1(&H6D).Byte1(8)
            Case "datetime" : w.Byte1(&H6F).Byte1(8)
            ' The precision is fixed at 38 here whatever the column declares, unlike SQL Server,
            ' which reports the declared precision.
            Case "decimal" : w.Byte1(&H6A).Byte1(17).Byte1(38).Byte1(scale)
            Case Else : w.Byte1(&HE7).Short2(8000).Raw({9, 4, &HD0, 0, &H34})
        End Select
    End Sub

    Public Sub WriteValue(ByVal w As Tokens, ByVal value As Object)
        If kind = "datetime" AndAlso Not IsDBNull(value) Then value = ToDate(value)
        If kind <> "text" AndAlso kind <> "datetime" AndAlso TypeOf value Is String Then
            ' A number kept as text, as SQLite may keep what a string parameter wrote.
            Dim number As Double
            value = If(Double.TryParse(CStr(value), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, number), CObj(number), DBNull.Value)
        End If
        If IsDBNull(value) Then
            If kind = "text" Then w.Short2(&HFFFF) Else w.Byte1(0)
            Return
        End If
        Select Case kind
            Case "int" : w.Byte1(4).Int4(CInt(value))
            Case "bigint" : w.Byte1(8).Long8(CLng(value))
            Case "bit" : w.Byte1(1).Byte1(If(CDbl(value) <> 0, 1, 0))
            Case "float" : w.Byte1(8).Raw(BitConverter.GetBytes(CDbl(value)))
            Case "datetime"
                Dim d As DateTime = CDate(value)
                w.Byte1(8).Int4(CInt((d.Date - New DateTime(1900, 1, 1)).TotalDays)).Int4(CInt(d.TimeOfDay.TotalMilliseconds * 3 / 10))
            Case "decimal"
                Dim unscaled As Decimal = Math.Round(CDec(value) * CDec(Math.Pow(10, scale)))
                Dim bits As Integer() = Decimal.GetBits(Math.Abs(unscaled))
                w.Byte1(17).Byte1(If(unscaled < 0, 0, 1)).Int4(bits(0)).Int4(bits(1)).Int4(bits(2)).Int4(0)
            Case Else
                Dim text As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
                w.Short2(text.Length).Raw(text)
        End Select
    End Sub

    ''' <summary>
    ''' SQLite keeps dates as text: its own form, or what the program wrote, such as "12/15/2026",
    ''' "3 /7 /2026" or "20261215". Text that is no date reads as NULL.
    ''' </summary>
    Private Shared Function ToDate(ByVal value As Object) As Object
        Dim d As DateTime
        Dim text As String = Replace(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture), " /", "/")
        If DateTime.TryParse(text, Globalization.CultureInfo.GetCultureInfo("en-US"), Globalization.DateTimeStyles.None, d) Then Return d
        If DateTime.TryParseExact(text, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
        Return DBNull.Value
    End Function
End Class
