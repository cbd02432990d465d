''' <summary>
''' The code rules that scanning, login and pricing rest on, without a database.
''' </summary>
Public Class RulesTests

    ''' <summary>
    ''' With last digit 0, 123450 becomes 0, 12, 0, 0000, 345 and check digit 5; the 8-digit form
    ''' drops its leading 0 and check digit and expands the same; other lengths and non-digits come
    ''' back unchanged.
    ''' </summary>
    <Theory>
    <InlineData("123450", "012000003455")>
    <InlineData("123453", "012300000451")>
    <InlineData("123454", "012340000053")>
    <InlineData("123456", "012345000065")>
    <InlineData("01234565", "012345000065")>
    <InlineData("12345", "12345")>
    <InlineData("ABCDEF", "ABCDEF")>
    Public Sub UPCE2A_expands_each_zero_pattern(ByVal upce As String, ByVal upca As String)
        Assert.Equal(upca, Module1.UPCE2A(upce))
    End Sub

    ''' <summary>
    ''' For 036000291452: 3 × (0+6+0+2+1+5) + (3+0+0+9+4) = 58, and the check digit 2 brings it to
    ''' 60; an 11-digit code has no check digit and gives 0.
    ''' </summary>
    <Theory>
    <InlineData("036000291452", 1)>
    <InlineData("036000291453", 0)>
    <InlineData("03600029145", 0)>
    Public Sub Checksum_tells_a_valid_check_digit(ByVal code As String, ByVal valid As Integer)
        Assert.Equal(valid, Module1.Checksum(code))
    End Sub

    ''' <summary>
    ''' A six-digit scan is expanded as UPC-E and then loses its check digit; ten-digit and
    ''' non-numeric codes stay as given.
    ''' </summary>
    <Theory>
    <InlineData("036000291452", "03600029145")>
    <InlineData("036000291453", "036000291453")>
    <InlineData("123456", "01234500006")>
    <InlineData("1234567890", "1234567890")>
    <InlineData("12A45", "12A45")>
    Public Sub UPCCK_drops_only_a_valid_check_digit(ByVal code As String, ByVal normal As String)
        Assert.Equal(normal, Module1.UPCCK(code))
    End Sub

    <Theory>
    <InlineData(0, "A")>
    <InlineData(1, "B")>
    <InlineData(2, "C")>
    <InlineData(3, "")>
    Public Sub ReqStr_takes_the_nth_star_field(ByVal field As Integer, ByVal value As String)
        ' Fields count from 0; a field past the last gives "".
        Assert.Equal(value, Module1.ReqStr("A*B*C", field))
    End Sub

    <Fact>
    Public Sub Hash_verifies_only_the_password_it_was_made_from()
        Dim h As New Hash
        Dim stored As String = h.ComputeHash("secret")
        Assert.Equal("5en6G6MezRroT3XKqkdPOmY/BfQ=", stored)
        Assert.True(h.VerifyHash("secret", stored))
        Assert.False(h.VerifyHash("Secret", stored))
        ' An empty password is refused even against its own hash.
        Assert.False(h.VerifyHash("", h.ComputeHash("")))
    End Sub

    ''' <summary>
    ''' A leading F keeps the 12 digits after it and A keeps 11; a 13-digit scan loses its last
    ''' digit; a 7-digit scan loses its last digit and 042526 expands as UPC-E.
    ''' </summary>
    <Theory>
    <InlineData("F0360002914521", "036000291452")>
    <InlineData("A0360002914521", "03600029145")>
    <InlineData("0360002914521", "036000291452")>
    <InlineData("036000291452", "03600029145")>
    <InlineData("0425261", "00425200006")>
    Public Sub Orders_UPCCK_cuts_scans_by_prefix_and_length(ByVal scan As String, ByVal upc As String)
        Assert.Equal(upc, Orders.UPCCK(scan))
    End Sub

    <Fact>
    Public Sub Maintenance_reads_prices_and_scales_unit_prices()
        Using m As New Maintenance
            ' The designer builds the form's fields: without it the form opens empty.
            Assert.Contains(m.Panel1, m.Controls.Cast(Of Control))
            ' Digits without a point are read as cents, a point is padded to two decimals, and
            ' non-numbers give 0.00.
            Assert.Equal("12.34", m.Decvalid("1234"))
            Assert.Equal("3.50", m.Decvalid("3.5"))
            Assert.Equal("0.00", m.Decvalid("abc"))
            Dim label As String = "none"
            ' 3.20 for 16 ounces is 3.20 per pound; 10.00 for 4 liters gives 2.365 per quart; 4.40
            ' for 2 kilograms gives 1.00 per pound.
            Assert.Equal(3.2, m.UnitPriceC(3.2, 16, "OZ", label), 6)
            Assert.Equal("PER POUND", label)
            Assert.Equal(2.365, m.UnitPriceC(10, 4, "LT", label), 6)
            Assert.Equal("PER QUART", label)
            Assert.Equal(1.0, m.UnitPriceC(4.4, 2, "KG", label), 6)
            Assert.Equal(10.0, m.UnitPriceC(10, 453.6, "GR", label), 6)
            Assert.Equal("PER POUND", label)
            ' The label is reset to show that an unknown unit returns 0 and leaves it untouched.
            label = "none"
            Assert.Equal(0.0, m.UnitPriceC(3.2, 16, "XX", label))
            Assert.Equal("none", label)
        End Using
    End Sub
End Class
