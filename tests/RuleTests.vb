''' <summary>The text rules in mdl that the screens rest on.</summary>
Public Class RuleTests

    <Fact>
    Public Sub CodesAreTakenFromTheShownText()
        Assert.Equal("C001", getCode("C001 - PT Maju Jaya"))
        Assert.Equal("C001", getCode(" C001 "))
        Assert.Equal("PT Maju Jaya", getName("C001 - PT Maju Jaya - Bekasi"))
        Assert.Equal("", getName("C001"))
        ' A code that holds a hyphen keeps its first two parts; "code - name" keeps the code only.
        Assert.Equal("AB", fSubString("AB - Name"))
        Assert.Equal("SPCC-SD", fSubString("SPCC-SD - Cold rolled").Trim)
    End Sub

    <Fact>
    Public Sub CharacterChecksAcceptOnlyTheirClass()
        Assert.True(IsAlphaNumeric("Ab12"))
        Assert.False(IsAlphaNumeric("Ab-12"))
        Assert.False(IsAlphaNumeric(""))
        Assert.True(IsNumericOnly("0123"))
        Assert.False(IsNumericOnly("1.5"))
        Assert.False(IsNumericOnly(""))
        Assert.True(IsAlphaBetical("Abc"))
        Assert.False(IsAlphaBetical("Ab1"))
        Assert.False(IsAlphaBetical(""))
    End Sub

    <Fact>
    Public Sub DayFirstDatesBecomeIsoDates()
        Assert.Equal("2026-12-05", ChangeFormatDate("05/12/2026"))
        ' An empty masked box passes no date.
        Assert.Equal("", ChangeFormatDate("/  /"))
    End Sub

    <Fact>
    Public Sub StatusTextsAndEmptyTexts()
        Assert.Equal("Y", getStatus("Active"))
        Assert.Equal("N", getStatus("active"))
        Assert.Equal("Active", getCmbStatus("Y"))
        Assert.Equal("Inactive", getCmbStatus(Nothing))
        Assert.Equal("NULL", chkString("   "))
        Assert.Equal("x", chkString("x"))
    End Sub
End Class
