Imports Cylaza.Sysatro.CAS.Core
Imports Xunit

Public Class GenFunctionTests

    <Fact>
    Public Sub DateText_RoundTripsInTheFormatThatTheHiddenFieldsUse_AndAnEmptyTextStaysEmpty()
        Dim genFun As New GenFunction
        Dim bound As New Date(2026, 12, 31, 15, 4, 5)
        Dim text As String = genFun.GetDateString(bound, "dd/MM/yyyy hh:mm:ss tt")
        Dim parsed As Date
        ' The invariant culture writes tt as PM and hh as 03 for hour 15.
        Assert.Equal("31/12/2026 03:04:05 PM", text)
        Assert.True(genFun.ConvertToDate(text, parsed, "dd/MM/yyyy hh:mm:ss tt"))
        Assert.Equal(bound, parsed)

        ' On failure TryParseExact leaves MinValue, which is the value DateOrNull saves as null.
        Assert.False(genFun.ConvertToDate("", parsed, "dd/MM/yyyy hh:mm:ss tt"))
        Assert.Equal(Date.MinValue, parsed)
        ' A date without its time does not match the exact format.
        Assert.False(genFun.ConvertToDate("31/12/2026", parsed, "dd/MM/yyyy hh:mm:ss tt"))
    End Sub

End Class
