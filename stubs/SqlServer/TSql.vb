Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Turns the T-SQL that the program sends, and the schema, into SQLite's dialect.
''' </summary>
Public Module TSql
    Private Const Balanced As String = "(?<arg>(?>[^()]+|\((?<d>)|\)(?<-d>))*(?(d)(?!)))"
    Private ReadOnly Cp1252 As Encoding = CodePage1252()

    Private Function CodePage1252() As Encoding
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Return Encoding.GetEncoding(1252)
    End Function

    Private Function Sub_(ByVal text As String, ByVal pattern As String, ByVal evaluator As MatchEvaluator) As String
        Return Regex.Replace(text, pattern, evaluator, RegexOptions.IgnoreCase)
    End Function

    Private Function StrftimeCode(ByVal name As String) As String
        If name = "MONTH" Then Return "m"
        If name = "DAY" Then Return "d"
        Return "Y"
    End Function

    Public Function ToSqlite(ByVal sql As String) As String
        ' String literals are set aside first, so that nothing below rewrites what they hold.
        Dim literals As New List(Of String)
        Dim s As String = Regex.Replace(sql, "'(?:[^']|'')*'", Function(m)
                                                                  literals.Add(m.Value)
                                                                  Return ChrW(1) & (literals.Count - 1) & ChrW(1)
                                                              End Function)
        s = Sub_(s, "\[OnPoint\]\.\[dbo\]\.", Function(m) "")
        s = Sub_(s, "\[(\w+)\]", Function(m) m.Groups(1).Value)
        s = Sub_(s, "^\s*INSERT\s+(?!INTO\b)", Function(m) "INSERT INTO ")
        s = Sub_(s, "\bint\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)", Function(m) "INTEGER")
        s = Sub_(s, "DATEADD\s*\(\s*dd\s*,\s*0\s*,\s*DATEDIFF\s*\(\s*dd\s*,\s*0\s*,\s*GETDATE\s*\(\s*\)\s*\)\s*\)", Function(m) "datetime('now','localtime','start of day')")
        s = Sub_(s, "\bGETDATE\s*\(\s*\)", Function(m) "datetime('now','localtime')")
        s = Sub_(s, "\bSCOPE_IDENTITY\s*\(\s*\)", Function(m) "last_insert_rowid()")
        s = Sub_(s, "\bisnull\s*\(", Function(m) "ifnull(")
        s = Sub_(s, "\b(MONTH|DAY|YEAR)\s*\(" & Balanced & "\)",
                 Function(m) "CAST(strftime('%" & StrftimeCode(UCase(m.Groups(1).Value)) & "', " & m.Groups("arg").Value & ") AS INTEGER)")
        ' CAST(x AS char(n)) pads to n, as SQL Server's char does.
        s = Sub_(s, "\bCAST\s*\(" & Balanced & "\)",
                 Function(m)
                     Dim c As Match = Regex.Match(m.Groups("arg").Value, "^(?<x>.*)\s+AS\s+char\s*\(\s*(?<n>\d+)\s*\)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                     If Not c.Success Then Return m.Value
                     Dim n As String = c.Groups("n").Value
                     Return "substr(printf('%-" & n & "s', " & c.Groups("x").Value & "), 1, " & n & ")"
                 End Function)
        ' char(n) is the code page 1252 character n; SQLite's char() takes a Unicode code point.
        s = Sub_(s, "\bchar\s*\(\s*(\d+)\s*\)", Function(m) "char(" & AscW(Cp1252.GetString({CByte(m.Groups(1).Value)})(0)) & ")")
        ' Only the first TOP is rewritten, and its LIMIT is added at the end of the whole text, so
        ' this matches SQL Server only when that TOP belongs to the outermost query.
        Dim top As Match = Regex.Match(s, "\bSELECT\s+TOP\s*\(?\s*(\d+)\s*\)?", RegexOptions.IgnoreCase)
        If top.Success Then
            s = s.Remove(top.Index, top.Length).Insert(top.Index, "SELECT ").TrimEnd(" "c, ";"c, ControlChars.Cr, ControlChars.Lf) & " LIMIT " & top.Groups(1).Value
        End If
        ' "+" joins strings in the program's SQL; it does no arithmetic.
        s = s.Replace("+", "||")
        s = Sub_(s, "\bAS\s+" & ChrW(1) & "(\d+)" & ChrW(1), Function(m) "AS """ & literals(CInt(m.Groups(1).Value)).Trim("'"c) & """")
        Return Regex.Replace(s, ChrW(1) & "(\d+)" & ChrW(1), Function(m) literals(CInt(m.Groups(1).Value)))
    End Function
End Module
