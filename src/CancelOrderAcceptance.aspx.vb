Imports System.IO
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core
Imports System.Web.UI
Imports System.Web.UI.WebControls

''' <summary>
''' Lists radiology orders that match a bill, patient, order or date search in the rptCancel
''' repeater, and cancels the acceptance of the rows the user ticks. The search runs in
''' btnrefresh_ServerClick. rptCancel_ItemDataBound fills each row's error-type list and marks its
''' mandatory inputs. SaveCancelResult sends the ticked rows and, on success, runs the search again
''' so the list shows the change.
''' </summary>
Public Class Radiology_CancelOrderAcceptance
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shared helper that the handlers use for session checks, date formatting and parsing, client
    ''' script registration and log writing.
    ''' </summary>
    Private _genFun As New GenFunction
    ''' <summary>
    ''' On first load the date range comes from the radiology parameters: the from-date is today
    ''' minus QueryBackDays, so 7 back days gives a range from seven days ago to today, both as
    ''' dd/MM/yyyy. The mandatory-field settings are read once here into ViewState, and later
    ''' postbacks read them from there.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _genFun.CheckSession()
        If Not IsPostBack Then
            Dim _radBLL As New RadiologyBLL
            Dim _rPDTO As RadiologyParameterDTO
            _rPDTO = _radBLL.GetRadiologyParaMeterSettings(Session("HoCode"), Session("OutletCode"))
            txtFromDate.Value = _genFun.GetDateString(DateTime.Now.AddDays(-_rPDTO.QueryBackDays), "dd/MM/yyyy")
            txtToDate.Value = _genFun.GetDateString(DateTime.Now, "dd/MM/yyyy")
            LoadMandatoryFields()
        Else
            ' On postbacks the date picker scripts are registered again so the pickers are set up
            ' on the re-rendered page.
            _genFun.RunScript(Page, "FromDatePicker();ToDatePicker();")
        End If
    End Sub

    ''' <summary>
    ''' hidSearchType picks the mode. Each branch sets the visible inputs, the combo and the label
    ''' so the page matches the mode after postback, then checks its input and exits with a warning
    ''' when it is missing or bad. Only mode "D" parses the dates; in the other modes both DateTime
    ''' variables keep their default value when they are passed to the query.
    ''' </summary>
    Protected Sub btnrefresh_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnrefresh.ServerClick
        Dim _FromDateFormatted As DateTime
        Dim _ToDateFormatted As DateTime
        Dim _dt As DataTable
        Dim _rPDTO As RadiologyParameterDTO

        Select Case hidSearchType.Value
            Case "B"
                divDate.Style.Add("display", "none")
                txtSearchType.Style.Remove("display")

                cmbSearchType.Value = "B"
                lblSearchType.InnerText = "Bill#"
                ' The untrimmed value is padded with zeros on the left to six characters, so "123"
                ' becomes "000123"; values of six or more characters stay as they are.
                If txtSearchType.Value.Trim.Length > 0 Then
                    txtSearchType.Value = txtSearchType.Value.PadLeft(6, "0"c)
                Else
                    _genFun.RunScript(Me.Page, "ShowError('Warning','Please Type a Bill number')")
                    txtSearchType.Focus()
                    Exit Sub
                End If

            Case "P"
                divDate.Style.Add("display", "none")
                txtSearchType.Style.Remove("display")

                cmbSearchType.Value = "P"
                lblSearchType.InnerText = "Patient#"
                If txtSearchType.Value.Trim.Length > 0 Then
                    Dim patBLL As New PatientBLL
                    ' The trimmed patient number is normalised by PatientBLL.PatientNumberConvert
                    ' before the search, and the field shows the converted value.
                    txtSearchType.Value = patBLL.PatientNumberConvert(txtSearchType.Value.Trim)
                Else
                    _genFun.RunScript(Me.Page, "ShowError('Warning','Please Type a Patient Number')")
                    txtSearchType.Focus()
                    Exit Sub
                End If

            ' Mode "0" takes the order number as typed and only checks that it is not blank.
            Case "0"
                divDate.Style.Add("display", "none")
                txtSearchType.Style.Remove("display")

                cmbSearchType.Value = "0"
                lblSearchType.InnerText = "Order#"
                If txtSearchType.Value.Trim.Length = 0 Then
                    _genFun.RunScript(Me.Page, "ShowError('Warning','Please Type Order Number')")
                    txtSearchType.Focus()
                    Exit Sub
                End If

            Case "D"
                divDate.Style.Remove("display")
                txtSearchType.Style.Add("display", "none")

                cmbSearchType.Value = "D"
                lblSearchType.InnerText = "Bill Date"
                ' Clearing the text means a date search passes an empty search value to the query.
                txtSearchType.Value = ""
                If Not _genFun.ConvertToDate(Trim(txtFromDate.Value), _FromDateFormatted, "dd/MM/yyyy") Then
                    ' These date warnings go through this page's own RunScript, not
                    ' _genFun.RunScript.
                    RunScript("ShowError('Warning','Invalid from date');")
                    txtFromDate.Focus()
                    Exit Sub
                End If
                If Not _genFun.ConvertToDate(Trim(txtToDate.Value), _ToDateFormatted, "dd/MM/yyyy") Then
                    RunScript("ShowError('Warning','Invalid to date');")
                    txtToDate.Focus()
                    Exit Sub
                End If
                ' DateDiff counts whole days from the from-date to the to-date, so a from-date one
                ' day after the to-date gives -1 and is rejected, while equal dates give 0 and are
                ' allowed.
                If DateDiff(DateInterval.Day, _FromDateFormatted, _ToDateFormatted) < 0 Then
                    RunScript("ShowError('Warning','From date must be less than to date');")
                    txtFromDate.Focus()
                    Exit Sub
                End If
        End Select
        ' The query gets the session hospital, outlet and user codes, the search value, the mode,
        ' the date range and "OrderCancel". If it returns Nothing, the repeater keeps its earlier
        ' binding.
        _dt = New RadiologyBLL().GetDataForResultCancellation(Session("HoCode"), Session("OutletCode"), Session("UserCode"), txtSearchType.Value, hidSearchType.Value, _FromDateFormatted, _ToDateFormatted, "OrderCancel")
        If Not IsNothing(_dt) Then
            rptCancel.DataSource = _dt
            rptCancel.DataBind()

            ' The parameters are fetched again; when orderAcceptenceRequResultEntry is "N", a
            ' script hides the elements with class OrdrActnce after the bind.
            _rPDTO = New RadiologyBLL().GetRadiologyParaMeterSettings(Session("HoCode"), Session("OutletCode"))
            If _rPDTO.orderAcceptenceRequResultEntry = "N" Then
                _genFun.RunScript(Me, "$('.OrdrActnce').css('display','none');", True)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs for every repeater item, header and footer included, and GetErrorTypes is called on
    ''' each event before the item type is checked. For data rows, cmbErrType is filled from RS_CODE
    ''' and RSC_DESC, and an empty entry is inserted at index 0 so no error type is chosen by
    ''' default.
    ''' </summary>
    Protected Sub rptCancel_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles rptCancel.ItemDataBound
        Dim _radBLL As New RadiologyBLL
        Dim dt As DataTable
        dt = _radBLL.GetErrorTypes
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            Dim cmbNature As HtmlControls.HtmlSelect
            cmbNature = CType(e.Item.FindControl("cmbErrType"), System.Web.UI.HtmlControls.HtmlSelect)
            If Not IsNothing(dt) Then
                cmbNature.DataSource = dt
                cmbNature.DataTextField = "RSC_DESC"
                cmbNature.DataValueField = "RS_CODE"
                cmbNature.DataBind()
                cmbNature.Items.Insert(0, New ListItem("", ""))
            End If
            ' When ViewState holds mandatory-field rows, the rows for screen 'Result Cancellation'
            ' decide whether the error type and the reason inputs get class "Mandatory".
            If Not IsNothing(ViewState("Madatory")) Then
                Dim _mdTbl As DataTable = DirectCast(ViewState("Madatory"), DataTable)
                If _mdTbl.Select("[MDC_SCREEN]='Result Cancellation' AND [MDC_FIELD]='SRC_ERRORTYPE'").Count > 0 Then
                    DirectCast(e.Item.FindControl("cmbErrType"), HtmlControls.HtmlSelect).Attributes.Add("class", "Mandatory")
                End If
                If _mdTbl.Select("[MDC_SCREEN]='Result Cancellation' AND [MDC_FIELD]='SRC_REASON'").Count > 0 Then
                    DirectCast(e.Item.FindControl("txtReason"), HtmlControls.HtmlInputText).Attributes.Add("class", "Mandatory")
                End If
            Else
                DirectCast(e.Item.FindControl("txtReason"), HtmlControls.HtmlInputText).Attributes.Remove("Mandatory")
                DirectCast(e.Item.FindControl("cmbErrType"), HtmlControls.HtmlSelect).Attributes.Remove("Mandatory")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The save button hands all the work to SaveCancelResult.
    ''' </summary>
    Protected Sub btSave_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSave.ServerClick
        SaveCancelResult()
    End Sub

#Region "Supporting funtions"
    '# Save Result
    Private Sub SaveCancelResult()
        ' ValidatePage first makes sure at least one row is ticked. Rows are collected in order,
        ' and a mandatory check that fails on any ticked row exits before the save call, so rows
        ' already collected are not sent either.
        Try
            If ValidatePage() Then
                Dim _radDto As RadiologyResultCancelDTO
                Dim _radList As New List(Of RadiologyResultCancelDTO)
                Dim response As Object
                Dim chkSelect As HtmlControls.HtmlInputCheckBox
                Dim strModuleName As String
                ' The module name is the page file name from the request path, so
                ' "/Radiology/CancelOrderAcceptance.aspx" gives "CancelOrderAcceptance.aspx".
                strModuleName = IO.Path.GetFileName(Request.Path)

                Dim _mdTbl As DataTable = DirectCast(ViewState("Madatory"), DataTable)

                For index As Integer = 0 To rptCancel.Items.Count - 1
                    chkSelect = CType(rptCancel.Items(index).FindControl("chkSelect"), System.Web.UI.HtmlControls.HtmlInputCheckBox)

                    If chkSelect.Checked = True Then

                        If Not IsNothing(_mdTbl) Then
                            If _mdTbl.Select("[MDC_SCREEN]='Result Cancellation' AND [MDC_FIELD]='SRC_ERRORTYPE'").Count > 0 Then
                                If CType(rptCancel.Items(index).FindControl("cmbErrType"), HtmlControls.HtmlSelect).Value.Trim.Length <= 0 Then
                                    _genFun.RunScript(Me.Page, "ShowError('Warning','Error Type Cannot be empty')")
                                    CType(rptCancel.Items(index).FindControl("cmbErrType"), HtmlControls.HtmlSelect).Focus()
                                    Exit Sub
                                End If
                            End If
                            If _mdTbl.Select("[MDC_SCREEN]='Result Cancellation' AND [MDC_FIELD]='SRC_REASON'").Count > 0 Then
                                If CType(rptCancel.Items(index).FindControl("txtReason"), HtmlControls.HtmlInputText).Value.Trim.Length <= 0 Then
                                    _genFun.RunScript(Me.Page, "ShowError('Warning','Reason Cannot be empty')")
                                    CType(rptCancel.Items(index).FindControl("txtReason"), HtmlControls.HtmlInputText).Focus()
                                    Exit Sub
                                End If
                            End If
                        End If

                        _radDto = New RadiologyResultCancelDTO

                        _radDto.BmcSlno = CType(rptCancel.Items(index).FindControl("hidBmcSlno"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                        ' Val reads the leading numeric part of the text, so "12" gives 12 and a
                        ' blank gives 0, which CInt then turns into an Integer.
                        _radDto.ScanNo = CInt(Val(CType(rptCancel.Items(index).FindControl("hidScanNo"), System.Web.UI.HtmlControls.HtmlInputHidden).Value.Trim))
                        _radDto.BmcCnt = CType(rptCancel.Items(index).FindControl("hidBmcCnt"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                        _radDto.PdCode = CType(rptCancel.Items(index).FindControl("hidPdCode"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                        _radDto.EntUsCode = CType(rptCancel.Items(index).FindControl("hidEntUsCode"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                        _radDto.ChkUsCode = CType(rptCancel.Items(index).FindControl("hidVerifyUsCode"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                        _radDto.Bmno = CType(rptCancel.Items(index).FindControl("hidBmNo"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                        _radDto.ErrCode = CType(rptCancel.Items(index).FindControl("cmbErrType"), System.Web.UI.HtmlControls.HtmlSelect).Value
                        ' ErrRemarks is the text of the selected option; with the empty option at
                        ' index 0 this is an empty string when no type is chosen.
                        _radDto.ErrRemarks = CType(rptCancel.Items(index).FindControl("cmbErrType"), System.Web.UI.HtmlControls.HtmlSelect).Items(CType(rptCancel.Items(index).FindControl("cmbErrType"), System.Web.UI.HtmlControls.HtmlSelect).SelectedIndex).Text
                        _radDto.ErrReason = CType(rptCancel.Items(index).FindControl("txtReason"), System.Web.UI.HtmlControls.HtmlInputText).Value
                        _radDto.TestName = CType(rptCancel.Items(index).FindControl("hidTestName"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                        _radDto.PatNo = CType(rptCancel.Items(index).FindControl("hidPtno"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                        _radDto.ModuleName = strModuleName
                        ' Environment.UserName and MachineName describe the process and machine
                        ' running the web server, not the browser user.
                        _radDto.OsUser = Environment.UserName
                        _radDto.MachineName = Environment.MachineName
                        ' The three hidden date fields are parsed with the format "dd/MM/yyyy
                        ' hh:mm:ss tt" straight into the DTO's date properties.
                        _genFun.ConvertToDate(CType(rptCancel.Items(index).FindControl("hidEntDate"), System.Web.UI.HtmlControls.HtmlInputHidden).Value, _radDto.EntDate, "dd/MM/yyyy hh:mm:ss tt")
                        _genFun.ConvertToDate(CType(rptCancel.Items(index).FindControl("hidVerifyDate"), System.Web.UI.HtmlControls.HtmlInputHidden).Value, _radDto.ChkDate, "dd/MM/yyyy hh:mm:ss tt")
                        _genFun.ConvertToDate(CType(rptCancel.Items(index).FindControl("hidBmdDate"), System.Web.UI.HtmlControls.HtmlInputHidden).Value, _radDto.BmDDate, "dd/MM/yyyy hh:mm:ss tt")
                        _radDto.MultiHospitalCode = Session("HoCode")
                        _radDto.UserCode = Session("UserCode")
                        _radList.Add(_radDto)
                    End If

                Next index
                ' All collected rows go in one call, and only a Boolean response produces a
                ' message. On True, btnrefresh_ServerClick is called with Nothing arguments; it
                ' uses the current hidSearchType and inputs to reload the list.
                response = New RadiologyBLL().SaveCancelOrderAcceptance(_radList)

                If TypeOf response Is Boolean Then
                    If CBool(response) Then
                        _genFun.RunScript(Me.Page, "ShowError('Info','Result Cancelled Successfully')")
                        btnrefresh_ServerClick(Nothing, Nothing)
                    Else
                        _genFun.RunScript(Me.Page, "ShowError('Error','Result Not Cancelled')")
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception shows the same failure message as a False response and logs the method
            ' name, message, raw URL and source.
            _genFun.RunScript(Me.Page, "ShowError('Error','Result Not Cancelled')")
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception Name: " & ex.Message & " Exception Path : " & Request.RawUrl & " Exception Source : " & ex.Source)
        End Try
    End Sub

    ''' <summary>
    ''' Counts the unticked rows; when that count equals the row count, nothing is selected. With no
    ''' rows both counts are 0, so an empty repeater also returns False and shows the warning.
    ''' </summary>
    Private Function ValidatePage() As Boolean
        Dim resultCounter As ArrayList
        resultCounter = New ArrayList
        For index As Integer = 0 To rptCancel.Items.Count - 1
            If CType(rptCancel.Items(index).FindControl("chkSelect"), System.Web.UI.HtmlControls.HtmlInputCheckBox).Checked = False Then
                resultCounter.Add(1)
            End If
        Next

        If resultCounter.Count = rptCancel.Items.Count Then
            _genFun.RunScript(Me.Page, "ShowError('Warning','Please Select a Result')")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Loads the mandatory-field settings for module "RD". An empty table is stored as Nothing, so
    ''' the later checks treat it as having no mandatory fields. On an exception the error is shown
    ''' and logged, and ViewState is left unchanged.
    ''' </summary>
    Private Sub LoadMandatoryFields()
        Dim _stgBLL As SettingsBLL
        Try
            _stgBLL = New SettingsBLL
            Dim dt As DataTable = _stgBLL.GetMandatoryFieldsForModule("RD")

            If dt.Rows.Count > 0 Then
                ViewState("Madatory") = dt
            Else
                ViewState("Madatory") = Nothing
            End If

        Catch ex As Exception
            _genFun.RunScript(Me, "ShowError('Error','Failed to load mandatory fields !')", True)
            _genFun.AddToLogFile("Method Name : " & System.Reflection.MethodBase.GetCurrentMethod().Name & ", Exception Name: " & ex.Message & " Exception Source : " & ex.Source)
        End Try
    End Sub

    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        ' With addScriptTag, the script is wrapped in a jQuery document-ready handler.
        If addScriptTag Then Script = "$(document).ready(function() {   " & Script & "});"
        ' The key joins the current time to the second with the next Rnd value. Two blocks
        ' registered in the same second therefore get different keys, and ScriptManager does not
        ' drop the second one as a duplicate of the same type and key.
        ScriptManager.RegisterClientScriptBlock(Page, Me.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
#End Region

End Class
