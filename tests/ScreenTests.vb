Imports System.Collections.Generic
Imports Xunit

''' <summary>
''' The jobs of the Cancel Order Acceptance screen, through the site that start.sh runs. The tests
''' of this class run one after another: the mandatory-field settings are shared by all outlets.
''' </summary>
Public Class ScreenTests
    ''' <summary>
    ''' The day is read once for the class, and every expected date is counted from it.
    ''' </summary>
    Private Shared ReadOnly Today As Date = Date.Today

    ''' <summary>
    ''' Pairs alternate name and value; a repeated name keeps its last value.
    ''' </summary>
    Private Shared Function Fields(ByVal ParamArray nameValues() As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For index As Integer = 0 To nameValues.Length - 1 Step 2
            result(nameValues(index)) = nameValues(index + 1)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Each call signs in a new session for hospital TH and the given outlet, so no two browsers
    ''' share a page or a session.
    ''' </summary>
    Private Shared Function Open(ByVal outlet As String) As Browser
        Dim browser As New Browser
        browser.SignIn("TH", outlet)
        Return browser
    End Function

    Private Shared Function Search(ByVal browser As Browser, ByVal type As String, ByVal text As String, Optional ByVal fromDate As String = Nothing, Optional ByVal toDate As String = Nothing) As List(Of String())
        ' The type goes into both the hidden field and the drop-down so that the posted form
        ' agrees on it; the text box holds the number.
        Dim changes As Dictionary(Of String, String) = Fields("hidSearchType", type, "cmbSearchType", type, "txtSearchType", text)
        If fromDate IsNot Nothing Then changes("txtFromDate") = fromDate
        If toDate IsNot Nothing Then changes("txtToDate") = toDate
        browser.PostBack("btnrefresh", changes)
        Return browser.Rows
    End Function

    Private Shared Function Bills(ByVal rows As List(Of String())) As String()
        ' Index 2 is the bill number; the cells before it are the 1 of the bill line and the order
        ' number, as the bill search checks.
        Return rows.Select(Function(row) row(2)).ToArray
    End Function

    <Fact>
    Public Sub OpenScreen_SendsAnEmptySessionToSignIn_AndFillsTheDatesFromTheParameters()
        ' Five back days: the from-date opens five days before today and the to-date on today.
        ResetOutlet("T1", queryBackDays:=5)
        Dim browser As New Browser
        browser.Get(Browser.Screen)
        ' Without a UserCode in the session, the screen redirects to the sign-in page.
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

    <Fact>
    Public Sub SearchByBill_FindsTheBillOfThisOutletOnly()
        ' T2X is another outlet of the same hospital holding a bill of the same patient; a search
        ' from T2 must not reach it.
        ResetOutlet("T2")
        ResetOutlet("T2X")
        AddOrder("T2", "920001", Today, "920101", "92001")
        AddOrder("T2", "920002", Today, "920101", "92002")
        AddOrder("T2X", "920003", Today, "920101", "92003")
        Dim browser As Browser = Open("T2")

        Dim rows As List(Of String()) = Search(browser, "B", "920001")
        Assert.Equal({"1", "92001", "920001", Today.ToString("dd/MM/yyyy"), "920101", "Patient 920101", "X-Ray Chest"}, rows.Single.Take(7).ToArray)
        Assert.Empty(Search(browser, "B", "920003"))
    End Sub

    <Fact>
    Public Sub SearchByPatient_PadsTheNumberAndFindsThatPatientsOrders()
        ResetOutlet("T3")
        ResetOutlet("T3X")
        ' Typing 931 is padded to 000931, which finds both T3 bills of that patient; the one dated
        ' thirty days back is included because a patient search ignores dates, while patient
        ' 000932 and outlet T3X are left out.
        AddOrder("T3", "930001", Today, "000931", "93001")
        AddOrder("T3", "930002", Today.AddDays(-30), "000931", "93002")
        AddOrder("T3", "930003", Today, "000932", "93003")
        AddOrder("T3X", "930004", Today, "000931", "93004")
        Dim browser As Browser = Open("T3")

        Assert.Equal({"930001", "930002"}, Bills(Search(browser, "P", "931")))
        ' The padded number is written back into the search box.
        Assert.Contains("value=""000931""", browser.Page)
    End Sub

    <Fact>
    Public Sub SearchByOrder_WarnsWhenEmpty_AndFindsTheOrder()
        ResetOutlet("T4")
        AddOrder("T4", "940001", Today, "000941", "94001")
        AddOrder("T4", "940002", Today, "000941", "94002")
        Dim browser As Browser = Open("T4")

        ' An empty order number gives a warning and no rows.
        Assert.Empty(Search(browser, "0", ""))
        Assert.Equal({"Warning: Please Type Order Number"}, browser.Messages)
        Assert.Equal({"940002"}, Bills(Search(browser, "0", "94002")))
        ' This outlet has no parameter row, so the setting is not N and the Order# heading stays.
        Assert.Contains(">Order#<", browser.Page.Substring(browser.Page.IndexOf("id=""lblSearchType""")))
    End Sub

    <Fact>
    Public Sub SearchByBillDate_IncludesBothEndDays()
        ResetOutlet("T5")
        ' The query takes the from-day at midnight and the day after the to-day as an open end.
        ' From the 10th to the 12th covers the 10th at 00:00 up to, but not including, the 13th at
        ' 00:00, so the orders at 23:59 on the 9th and at midnight on the 13th fall out.
        AddOrder("T5", "950001", New Date(2026, 3, 9, 23, 59, 0), "000951", "95001")
        AddOrder("T5", "950002", New Date(2026, 3, 10, 0, 0, 0), "000951", "95002")
        AddOrder("T5", "950003", New Date(2026, 3, 12, 23, 59, 0), "000951", "95003")
        AddOrder("T5", "950004", New Date(2026, 3, 13, 0, 0, 0), "000951", "95004")
        Dim browser As Browser = Open("T5")

        Assert.Equal({"950002", "950003"}, Bills(Search(browser, "D", "", "10/03/2026", "12/03/2026")))
        ' With equal days, the range is that one day.
        Assert.Equal({"950002"}, Bills(Search(browser, "D", "", "10/03/2026", "10/03/2026")))
    End Sub

    <Fact>
    Public Sub Search_WarnsOfAnEmptyNumberOrABadDateRange()
        ResetOutlet("T6")
        Dim browser As Browser = Open("T6")
        ' Each case gives type, text, from-date, to-date and the one warning expected. A text of
        ' spaces counts as empty, 31 February is no date, a one-digit day fails dd/MM/yyyy, and a
        ' from-date after the to-date is refused.
        Dim cases = {({"B", "", "", ""}, "Warning: Please Type a Bill number"),
                     ({"P", " ", "", ""}, "Warning: Please Type a Patient Number"),
                     ({"D", "", "31/02/2026", "01/03/2026"}, "Warning: Invalid from date"),
                     ({"D", "", "01/03/2026", "1/3/2026"}, "Warning: Invalid to date"),
                     ({"D", "", "02/03/2026", "01/03/2026"}, "Warning: From date must be less than to date")}
        For Each item In cases
            Search(browser, item.Item1(0), item.Item1(1), item.Item1(2), item.Item1(3))
            Assert.Equal({item.Item2}, browser.Messages)
        Next
    End Sub

    <Fact>
    Public Sub SearchResults_MarkMandatoryFields_AndHideTheOrderColumnWhenTheParameterSaysN()
        ' N in the parameter row hides the Order# column for this outlet.
        ResetOutlet("T7", queryBackDays:=0, orderColumn:="N")
        AddOrder("T7", "970001", Today, "000971", "97001")
        ' The mandatory settings are shared by every outlet, so the Finally clears them before any
        ' other test runs.
        SetMandatory("SRC_ERRORTYPE", "SRC_REASON")
        Try
            Dim browser As Browser = Open("T7")
            Search(browser, "B", "970001")
            ' In these tests, the repeater's first result row is ctl01 and the second is ctl02.
            Assert.Matches("<select name=""rptCancel\$ctl01\$cmbErrType""[^>]*class=""Mandatory""", browser.Page)
            Assert.Matches("<input name=""rptCancel\$ctl01\$txtReason""[^>]*class=""Mandatory""", browser.Page)
            Assert.Contains("<option value=""TE1"">Wrong test</option>", browser.Page)
            ' The column is hidden in the browser by a script that the page carries.
            Assert.Contains("$('.OrdrActnce').css('display','none');", browser.Page)
        Finally
            SetMandatory()
        End Try
        ' With the settings cleared, a new search marks no field.
        Dim plain As Browser = Open("T7")
        Search(plain, "B", "970001")
        Assert.DoesNotContain("Mandatory", plain.Page)
    End Sub

    <Fact>
    Public Sub Save_CancelsTheTickedAcceptance_AndLogsIt()
        ResetOutlet("T8")
        AddOrder("T8", "980001", New Date(2026, 5, 6, 14, 30, 15), "000981", "98001")
        ' Only the second acceptance has a checked date and checker.
        AddOrder("T8", "980002", New Date(2026, 5, 6, 9, 0, 0), "000981", "98002", checkedDate:=New Date(2026, 5, 7, 8, 0, 0))
        Dim browser As Browser = Open("T8")
        Assert.Equal(2, Search(browser, "P", "981").Count)

        ' This ticks the first row, with a cancel type and a reason, and clicks btSave.
        browser.PostBack("btSave", Fields("rptCancel$ctl01$chkSelect", "on", "rptCancel$ctl01$cmbErrType", "TE1", "rptCancel$ctl01$txtReason", "Duplicate order"))
        Assert.Equal({"Info: Result Cancelled Successfully"}, browser.Messages)
        ' The rows shown after saving no longer hold the cancelled bill.
        Assert.Equal({"980002"}, Bills(browser.Rows))

        Dim log As DataRow = Query("SELECT * FROM RAD_SCAN_CANCEL WHERE BM_NO = '980001'").Rows.Cast(Of DataRow).Single
        ' The log takes the description of TE1, the hospital and user of the session, and the
        ' acceptance's values. The missing checker code comes back as empty text, while the
        ' unfilled checked date is saved as null by DateOrNull.
        Assert.Equal({"TE1", "Wrong test", "Duplicate order", "1", "1", "TXR", "X-Ray Chest", "000981", "ENT", "", "TH", "TUSER"},
                     {log("SRC_ERRORTYPE"), log("SRC_ERRORDESC"), log("SRC_REASON"), log("BMC_SLNO"), log("BMC_CNT"), log("PD_CODE"), log("PDC_DESC"), log("PT_NO"), log("SCAN_ENTUSCODE"), log("SCAN_CHECKUSCODE"), log("HO_CODE"), log("SRC_USCODE")})
        ' Times come through the page's hidden fields to the second.
        Assert.Equal(New Date(2026, 5, 6, 14, 30, 15), log("BMD_DATE"))
        Assert.Equal(New Date(2026, 1, 2, 15, 4, 5), log("SCAN_ENTDATE"))
        Assert.Equal(DBNull.Value, log("SCAN_CHECKEDDATE"))
        ' The acceptance itself is deleted in the same transaction as its log row.
        Assert.Empty(Query("SELECT * FROM RAD_SCAN WHERE BM_NO = '980001'").Rows)
    End Sub

    <Fact>
    Public Sub Save_RefusesWithoutATickOrAMandatoryField_AndRollsBackAFailedSave()
        ResetOutlet("T9")
        AddOrder("T9", "990001", Today, "000991", "99001")
        AddOrder("T9", "990002", Today, "000991", "99002")
        ' The log's size is counted first, so the end can show that a failed save adds nothing.
        Dim before As Integer = Query("SELECT * FROM RAD_SCAN_CANCEL").Rows.Count
        SetMandatory("SRC_ERRORTYPE", "SRC_REASON")
        Try
            Dim browser As Browser = Open("T9")
            Search(browser, "P", "991")
            ' Saving with no row ticked is refused.
            browser.PostBack("btSave", Fields())
            Assert.Equal({"Warning: Please Select a Result"}, browser.Messages)
            browser.PostBack("btSave", Fields("rptCancel$ctl01$chkSelect", "on", "rptCancel$ctl01$txtReason", "Wrong patient"))
            Assert.Equal({"Warning: Error Type Cannot be empty"}, browser.Messages)
            browser.PostBack("btSave", Fields("rptCancel$ctl01$chkSelect", "on", "rptCancel$ctl01$cmbErrType", "TE1", "rptCancel$ctl01$txtReason", ""))
            Assert.Equal({"Warning: Reason Cannot be empty"}, browser.Messages)

            ' The second reason is longer than the log keeps: the database refuses it, and the
            ' first row's cancellation is undone with it.
            browser.PostBack("btSave", Fields("rptCancel$ctl01$chkSelect", "on", "rptCancel$ctl01$cmbErrType", "TE1", "rptCancel$ctl01$txtReason", "Wrong patient",
                                              "rptCancel$ctl02$chkSelect", "on", "rptCancel$ctl02$cmbErrType", "TE1", "rptCancel$ctl02$txtReason", New String("x"c, 60)))
            Assert.Equal({"Error: Result Not Cancelled"}, browser.Messages)
        Finally
            SetMandatory()
        End Try
        ' Both the log count and the two acceptances are as they were before the failed save.
        Assert.Equal(before, Query("SELECT * FROM RAD_SCAN_CANCEL").Rows.Count)
        Assert.Equal(2, Query("SELECT * FROM RAD_SCAN WHERE BM_NO IN ('990001', '990002')").Rows.Count)
    End Sub
End Class
