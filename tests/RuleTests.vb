''' <summary>The text rules in mdl that the screens rest on.</summary>
Public Class RuleTests

    <Fact>
    Public Sub CodesAreTakenFromTheShownText()
        Assert.Equal("C001", getCode("C001 - PT Maju Jaya"))
        Assert.Equal("C001", getCode(" C001 "))
        ' A code that holds a hyphen keeps its first two parts; "code - name" keeps the code only.
        Assert.Equal("AB", fSubString("AB - Name"))
        Assert.Equal("SPCC-SD", fSubString("SPCC-SD - Cold rolled").Trim)
        ' A plain code is its own code.
        Assert.Equal("CR", fSubString("CR"))
    End Sub

    <Fact>
    Public Sub CharacterChecksAcceptOnlyTheirClass()
        Assert.True(IsNumericOnly("0123"))
        Assert.False(IsNumericOnly("1.5"))
        Assert.False(IsNumericOnly(""))
    End Sub

    <Fact>
    Public Sub DayFirstDatesBecomeIsoDates()
        Assert.Equal("2026-12-05", ChangeFormatDate("05/12/2026"))
        ' An empty masked box passes no date.
        Assert.Equal("", ChangeFormatDate("/  /"))
    End Sub
End Class
