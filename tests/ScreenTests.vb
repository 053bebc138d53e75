Imports System.Collections.Generic
Imports Xunit

''' <summary>
''' The jobs of the Cancel Order Acceptance screen, through the site that start.sh runs. The tests
''' of this class run one after another: the mandatory-field settings are shared by all outlets.
''' </summary>
Public Class ScreenTests
    Private Shared ReadOnly Today As Date = Date.Today

    Private Shared Function Fields(ByVal ParamArray nameValues() As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For index As Integer = 0 To nameValues.Length - 1 Step 2
            result(nameValues(index)) = nameValues(index + 1)
        Next
        Return result
    End Function

    Private Shared Function Open(ByVal outlet As String) As Browser
        Dim browser As New Browser
        browser.SignIn("TH", outlet)
        Return browser
    End Function

    Private Shared Function Search(ByVal browser As Browser, ByVal type As String, ByVal text As String, Optional ByVal fromDate As String = Nothing, Optional ByVal toDate As String = Nothing) As List(Of String())
        Dim changes As Dictionary(Of String, String) = Fields("hidSearchType", type, "cmbSearchType", type, "txtSearchType", text)
        If fromDate IsNot Nothing Then changes("txtFromDate") = fromDate
        If toDate IsNot Nothing Then changes("txtToDate") = toDate
        browser.PostBack("btnrefresh", changes)
        Return browser.Rows
    End Function

    Private Shared Function Bills(ByVal rows As List(Of String())) As String()
        Return rows.Select(Function(row) row(2)).ToArray
    End Function

    <Fact>
    Public Sub OpenScreen_SendsAnEmptySessionToSignIn_AndFillsTheDatesFromTheParameters()
        ResetOutlet("T1", queryBackDays:=5)
        Dim browser As New Browser
        browser.Get(Browser.Screen)
        Assert.Equal("/Login.aspx", browser.Address.AbsolutePath)

        browser.SignIn("TH", "T1")
        Assert.Equal(Browser.Screen, browser.Address.AbsolutePath)
        Assert.Contains("id=""txtFromDate"" type=""text"" placeholder=""dd/MM/yyyy"" style=""width: 75px;"" value=""" & Today.AddDays(-5).ToString("dd/MM/yyyy") & """", browser.Page)
        Assert.Contains("id=""txtToDate"" type=""text"" placeholder=""dd/MM/yyyy"" style=""width: 75px;"" value=""" & Today.ToString("dd/MM/yyyy") & """", browser.Page)
        Assert.Contains("id=""cmbSearchType""", browser.Page)
        Assert.Contains("id=""btnrefresh""", browser.Page)
        Assert.Contains("id=""btSave""", browser.Page)
        Assert.Empty(browser.Rows)
    End Sub
End Class
