' Builds the full server control tree for a radiology page that searches records and lists them in
' a repeater, one table row per record. Each row has an error-type select, a reason box and a
' checkbox, and a Save button sits below the list. FrameworkInitialize drives the work: it points
' the page at its shared string resource and then calls __BuildControlTree. That method nests the
' head, the form, a ScriptManager and an UpdatePanel, whose content holds the search controls and
' the repeater templates. Row values appear only when the repeater is data bound, which fires one
' DataBinding handler per bound control; each handler reads named columns from the row's data
' item. Shared fields cache the string resource and file dependencies once for all instances.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    ''' <summary>
    ''' Page type served for ~/Radiology/CancelOrderAcceptance.aspx. It inherits
    ''' Radiology_CancelOrderAcceptance, which declares the fields assigned below (scripmanager1,
    ''' hidSearchType, cmbSearchType, rptCancel, btSave and others). IRequiresSessionState gives
    ''' each request read-write session access.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class radiology_cancelorderacceptance_aspx
        Inherits Global.Radiology_CancelOrderAcceptance
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' __initialized, __stringResource and __fileDependencies are Shared. The first instance
        ''' constructed fills them, and every later request for this page reuses them.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the block of static markup text that CreateResourceBasedLiteralControl slices by
        ''' offset and length. It is typed Object and is only handed back to framework calls, never
        ''' read directly here.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wraps the two file paths listed in the constructor so the framework can associate this
        ''' page type with its markup and code files.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' Set on every instance, not only the first. The relative Hrefs in the head resolve
            ' from the Radiology folder: a page under /Radiology/ turns ../Img/favicon.ico into
            ' /Img/favicon.ico.
            Me.AppRelativeVirtualPath = "~/Radiology/CancelOrderAcceptance.aspx"
            ' Only the first instance reads the resource and builds the dependency list. Later
            ' instances skip this block and rely on the values already stored in the shared
            ' fields.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' Dim dependencies(1) declares a two-element array, indices 0 and 1: one slot for
                ' the markup path and one for its code file.
                Dim dependencies(1) As String
                dependencies(0) = "~/Radiology/CancelOrderAcceptance.aspx"
                dependencies(1) = "~/Radiology/CancelOrderAcceptance.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' The flag is set only after both shared values are assigned, so the block is
                ' skipped only once both fields hold data.
                __initialized = True
            End If
            ' Sits outside the first-instance block, so every constructed page sets its own script
            ' timeout. ScriptTimeout is measured in seconds.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off automatic wiring of methods such as Page_Load by name. Any
        ''' page event handlers must therefore be attached explicitly, for example with Handles
        ''' clauses in the base class.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Creates an empty HtmlTitle so the head has a server-side title element. Page.Title needs
        ''' that element to exist before it can set the browser title.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim title As HtmlTitle
            title = New HtmlTitle()
            Return title
        End Function

        ''' <summary>
        ''' Favicon link. HtmlLink has an Href property but no Rel property, so rel is written as a
        ''' raw attribute through IAttributeAccessor.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As HtmlLink
            link = New HtmlLink()
            CType(link, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            link.Href = "../Img/favicon.ico"
            Return link
        End Function

        ''' <summary>
        ''' First of four stylesheet links. Each sets Href and then writes rel, and in three cases
        ''' type, as raw attributes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As HtmlLink
            link = New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As HtmlLink
            link = New HtmlLink()
            link.Href = "../CSS/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As HtmlLink
            link = New HtmlLink()
            link.Href = "../css/NSStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As HtmlLink
            link = New HtmlLink()
            ' The jQuery UI theme link carries rel but no type attribute, unlike the three
            ' stylesheet links before it.
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        ''' <summary>
        ''' Builds the head: the title first, then the icon link and four stylesheet links, then one
        ''' resource literal covering characters 0 to 5822 of the shared string (offset 0, length
        ''' 5823).
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim head As HtmlHead
            ' The string passed to HtmlHead is the tag name it renders.
            head = New HtmlHead("head")
            Dim title As HtmlTitle = Me.__BuildControl__control3()
            Dim iconLink, styleLink, recordLink, nsLink, jqueryLink As HtmlLink
            Dim parser As IParserAccessor = CType(head, IParserAccessor)
            parser.AddParsedSubObject(title)
            iconLink = Me.__BuildControl__control4()
            parser.AddParsedSubObject(iconLink)
            ' Stylesheets go into the head in this order. A later sheet overrides an earlier one
            ' on rules of equal specificity, so reordering them can change how the page looks.
            styleLink = Me.__BuildControl__control5()
            parser.AddParsedSubObject(styleLink)
            recordLink = Me.__BuildControl__control6()
            parser.AddParsedSubObject(recordLink)
            nsLink = Me.__BuildControl__control7()
            parser.AddParsedSubObject(nsLink)
            jqueryLink = Me.__BuildControl__control8()
            parser.AddParsedSubObject(jqueryLink)
            ' Must stay last in the head. Its slice ends at 5823, exactly where the header
            ' template's slice begins, so the resource offsets throughout the page form one
            ' contiguous run.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 5823, True))
            Return head
        End Function

        ''' <summary>
        ''' The ScriptManager is stored in scripmanager1 and then given its ID. It has to appear in
        ''' the form ahead of the UpdatePanel, because an UpdatePanel requires a ScriptManager on
        ''' the page.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlscripmanager1() As ScriptManager
            Dim manager As ScriptManager
            manager = New ScriptManager()
            Me.scripmanager1 = manager
            manager.ID = "scripmanager1"
            Return manager
        End Function

        ''' <summary>
        ''' The hidden field's initial value "B" equals the value of the first search option, Bill#.
        ''' A form posted before the user changes anything therefore still carries a search type
        ''' that matches the default selection.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidSearchType() As HtmlInputHidden
            Dim hidden As HtmlInputHidden
            hidden = New HtmlInputHidden()
            Me.hidSearchType = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidSearchType"
            hidden.Value = "B"
            Return hidden
        End Function

        ''' <summary>
        ''' Option values are single characters: B for Bill#, P for Patient#, 0 for Order# and D for
        ''' Bill Date. Code that reads cmbSearchType or hidSearchType must compare against these
        ''' exact strings, including the digit zero for orders.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As ListItem
            Dim item As ListItem
            item = New ListItem()
            item.Value = "B"
            item.Text = "Bill#"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As ListItem
            Dim item As ListItem
            item = New ListItem()
            item.Value = "P"
            item.Text = "Patient#"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As ListItem
            Dim item As ListItem
            item = New ListItem()
            item.Value = "0"
            item.Text = "Order#"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As ListItem
            Dim item As ListItem
            item = New ListItem()
            item.Value = "D"
            item.Text = "Bill Date"
            Return item
        End Function

        ''' <summary>
        ''' Options are added in the order Bill#, Patient#, Order#, Bill Date. With no item marked
        ''' selected, the browser shows Bill# first, which matches the hidden default "B".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbSearchType() As HtmlSelect
            Dim selectControl As HtmlSelect
            selectControl = New HtmlSelect()
            Me.cmbSearchType = selectControl
            selectControl.TemplateControl = Me
            selectControl.ID = "cmbSearchType"
            Dim billItem As ListItem = Me.__BuildControl__control10()
            Dim patientItem, orderItem, dateItem As ListItem
            Dim parser As IParserAccessor = CType(selectControl, IParserAccessor)
            parser.AddParsedSubObject(billItem)
            patientItem = Me.__BuildControl__control11()
            parser.AddParsedSubObject(patientItem)
            orderItem = Me.__BuildControl__control12()
            parser.AddParsedSubObject(orderItem)
            dateItem = Me.__BuildControl__control13()
            parser.AddParsedSubObject(dateItem)
            Return selectControl
        End Function

        ''' <summary>
        ''' The label's only content is a whitespace literal, so any text it shows has to be set
        ''' from code. The margin leaves a small gap after the select.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblSearchType() As HtmlGenericControl
            Dim label As HtmlGenericControl
            label = New HtmlGenericControl("label")
            Me.lblSearchType = label
            label.TemplateControl = Me
            label.ID = "lblSearchType"
            CType(label, IAttributeAccessor).SetAttribute("style", "margin-left: 5px;")
            Dim parser As IParserAccessor = CType(label, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return label
        End Function

        ''' <summary>
        ''' The search box keeps the class number_only and renders autofocus as an empty attribute,
        ''' so the browser focuses it when the page loads.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtSearchType() As HtmlInputText
            Dim textBox As HtmlInputText
            textBox = New HtmlInputText()
            Me.txtSearchType = textBox
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            textBox.ID = "txtSearchType"
            CType(textBox, IAttributeAccessor).SetAttribute("class", "number_only")
            CType(textBox, IAttributeAccessor).SetAttribute("style", "margin-left: 5px;")
            CType(textBox, IAttributeAccessor).SetAttribute("autofocus", "")
            ' MaxLength 6 stops the browser after six characters, so a bill, patient or order
            ' number longer than six characters cannot be typed here.
            textBox.MaxLength = 6
            Return textBox
        End Function

        ''' <summary>
        ''' Unlike most controls in this page, the From and To date boxes get no TemplateControl
        ''' assignment. Their placeholder shows dd/MM/yyyy, the same pattern the row date cell uses.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtFromDate() As HtmlInputText
            Dim textBox As HtmlInputText
            textBox = New HtmlInputText()
            Me.txtFromDate = textBox
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            textBox.ID = "txtFromDate"
            CType(textBox, IAttributeAccessor).SetAttribute("placeholder", "dd/MM/yyyy")
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 75px;")
            Return textBox
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtToDate() As HtmlInputText
            Dim textBox As HtmlInputText
            textBox = New HtmlInputText()
            Me.txtToDate = textBox
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            textBox.ID = "txtToDate"
            CType(textBox, IAttributeAccessor).SetAttribute("placeholder", "dd/MM/yyyy")
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 75px;")
            Return textBox
        End Function

        ''' <summary>
        ''' The date-range container starts hidden through display: none in its inline style, so the
        ''' From and To boxes stay invisible until that style is changed. The style string keeps a
        ''' line break from the markup; CSS treats it as whitespace.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivDate() As HtmlGenericControl
            Dim div As HtmlGenericControl
            div = New HtmlGenericControl("div")
            Me.divDate = div
            div.TemplateControl = Me
            CType(div, IAttributeAccessor).SetAttribute("style", "float: right; position: relative; width: auto; text-align: left; margin-right: 10px;" & vbCrLf & "                            display: none;margin-left: 10px;")
            div.ID = "divDate"
            Dim fromDate, toDate As HtmlInputText
            Dim parser As IParserAccessor = CType(div, IParserAccessor)
            ' Plain literals supply the "From Date" and "To Date" captions between the two text
            ' boxes, so the captions carry no server-side state.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            From Date" & vbCrLf & "                            "))
            fromDate = Me.__BuildControltxtFromDate()
            parser.AddParsedSubObject(fromDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            To Date" & vbCrLf & "                            "))
            toDate = Me.__BuildControltxtToDate()
            parser.AddParsedSubObject(toDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return div
        End Function

        ''' <summary>
        ''' A type=button input does not submit the form on its own. accesskey r gives the Alt+R
        ''' shortcut shown in its caption.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnrefresh() As HtmlInputButton
            Dim button As HtmlInputButton
            button = New HtmlInputButton()
            Me.btnrefresh = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnrefresh"
            button.Value = "Search [Alt+R]"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(button, IAttributeAccessor).SetAttribute("style", "padding: 5px;height: 30px; width: 100px;")
            CType(button, IAttributeAccessor).SetAttribute("accesskey", "r")
            Return button
        End Function

        ''' <summary>
        ''' Header template content is one resource literal at offset 5823 with length 1901. It ends
        ''' at 7724 (5823 + 1901), where the UpdatePanel content's first slice begins.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5823, 1901, True))
        End Sub

        ''' <summary>
        ''' Two static strings surround one data-bound slot. Static 0 opens the row and its first
        ''' cell, the bound slot holds the row number, and static 1 is the indentation before the
        ''' hidden inputs.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As DataBoundLiteralControl
            Dim literal As DataBoundLiteralControl
            literal = New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                            <tr bgcolor=""#f4f4f4"">" & vbCrLf & "                                <td>" & vbCrLf & "                                    ")
            literal.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control16
            Return literal
        End Function

        ''' <summary>
        ''' Runs once per repeater item when the repeater is data bound; BindingContainer is that
        ''' RepeaterItem. ItemIndex is zero-based, so item 0 shows 1 and item 9 shows 10.
        ''' </summary>
        Public Sub __DataBind__control16(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Every row's hidden inputs share the same server IDs. Each RepeaterItem is a naming
        ''' container, so rendered client IDs differ per row, and server code locates a row's
        ''' controls with FindControl on that item. None of the row controls is stored in a page
        ''' field, because each row has its own instance.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlInputHidden
            Dim hidden As HtmlInputHidden
            hidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidScanNo"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control17
            Return hidden
        End Function

        ''' <summary>
        ''' Copies the item's SCAN_NO column into the hidden value. DataItem is indexed by column
        ''' name through late binding, so a renamed or missing column only shows up when the row is
        ''' bound.
        ''' </summary>
        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("SCAN_NO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlInputHidden
            Dim hidden As HtmlInputHidden
            hidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidBmcSlno"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control18
            Return hidden
        End Function

        ''' <summary>
        ''' Same pattern for BMC_SLNO. Convert.ToString turns a DBNull into an empty string, so a
        ''' null column yields an empty hidden value rather than an error.
        ''' </summary>
        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("BMC_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlInputHidden
            Dim hidden As HtmlInputHidden
            hidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidBmcCnt"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control19
            Return hidden
        End Function

        ''' <summary>
        ''' Binds BMC_CNT in the same way; the value posts back as text and must be parsed again by
        ''' any code that needs a number.
        ''' </summary>
        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("BMC_CNT"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlInputHidden
            Dim hidden As HtmlInputHidden
            hidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidBmNo"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control20
            Return hidden
        End Function

        ''' <summary>
        ''' BM_NO is bound twice per row: here into a hidden input that posts back, and as visible
        ''' text in slot 1 of the details literal.
        ''' </summary>
        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("BM_NO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlInputHidden
            Dim hidden As HtmlInputHidden
            hidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidBmdDate"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control21
            Return hidden
        End Function

        ''' <summary>
        ''' BMD_DATE goes straight to CDate with no DBNull check, so every bound row needs a date in
        ''' that column. The pattern requested, dd/MM/yyyy hh:mm:ss tt, is a 12-hour clock with an
        ''' AM/PM designator, so 14:05:09 is written as 02:05:09 PM.
        ''' </summary>
        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(New GenFunction().GetDateString(CDate(container.DataItem("BMD_DATE")), "dd/MM/yyyy hh:mm:ss tt"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlInputHidden
            Dim hidden As HtmlInputHidden
            hidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidPdCode"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control22
            Return hidden
        End Function

        ''' <summary>
        ''' Binds PD_CODE, which appears nowhere in the visible cells and reaches the server only
        ''' through this hidden input.
        ''' </summary>
        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("PD_CODE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As HtmlInputHidden
            Dim hidden As HtmlInputHidden
            hidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidEntDate"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control23
            Return hidden
        End Function

        ''' <summary>
        ''' SCAN_ENTDATE may be DBNull. The If operator tests for that first and yields an empty
        ''' string. Because If short-circuits, CDate and GetDateString run only for a real value.
        ''' </summary>
        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(If(IsDBNull(container.DataItem("SCAN_ENTDATE")), "", New GenFunction().GetDateString(CDate(container.DataItem("SCAN_ENTDATE")), "dd/MM/yyyy hh:mm:ss tt")), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlInputHidden
            Dim hidden As HtmlInputHidden
            hidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidEntUsCode"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control24
            Return hidden
        End Function

        ''' <summary>
        ''' Binds SCAN_ENTUSCODE; a DBNull becomes an empty string through Convert.ToString.
        ''' </summary>
        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("SCAN_ENTUSCODE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlInputHidden
            Dim hidden As HtmlInputHidden
            hidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidVerifyDate"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control25
            Return hidden
        End Function

        ''' <summary>
        ''' Same null handling as the entry date, applied to SCAN_CHECKEDDATE. An unverified row
        ''' therefore posts an empty verify date instead of failing the bind.
        ''' </summary>
        Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(If(IsDBNull(container.DataItem("SCAN_CHECKEDDATE")), "", New GenFunction().GetDateString(CDate(container.DataItem("SCAN_CHECKEDDATE")), "dd/MM/yyyy hh:mm:ss tt")), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As HtmlInputHidden
            Dim hidden As HtmlInputHidden
            hidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidVerifyUsCode"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control26
            Return hidden
        End Function

        ''' <summary>
        ''' Binds SCAN_CHECKUSCODE as text; like the other code fields, a null value posts as an
        ''' empty string.
        ''' </summary>
        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("SCAN_CHECKUSCODE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As HtmlInputHidden
            Dim hidden As HtmlInputHidden
            hidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidPtno"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control27
            Return hidden
        End Function

        ''' <summary>
        ''' PT_NO is also shown in slot 3 of the details literal. Only this hidden copy posts back,
        ''' because literal text is not a form field.
        ''' </summary>
        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("PT_NO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As HtmlInputHidden
            Dim hidden As HtmlInputHidden
            hidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidTestName"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control28
            Return hidden
        End Function

        ''' <summary>
        ''' PDC_DESC is copied into the hidden value and also shown in slot 5, so the test name is
        ''' visible and also sent with the form.
        ''' </summary>
        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("PDC_DESC"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Seven static strings interleave with six bound slots in the order static 0, bound 0,
        ''' static 1, and so on up to bound 5, static 6. Each static string closes one cell and
        ''' opens the next, and static 6 opens the 12%-wide cell that the error-type select fills.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As DataBoundLiteralControl
            Dim literal As DataBoundLiteralControl
            literal = New DataBoundLiteralControl(7, 6)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""OrdrActnce"">" & vbCrLf & "                                    ")
            literal.SetStaticString(1, vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    ")
            literal.SetStaticString(2, vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    ")
            literal.SetStaticString(3, vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    ")
            literal.SetStaticString(4, vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    ")
            literal.SetStaticString(5, vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    ")
            literal.SetStaticString(6, vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 12%;"">" & vbCrLf & "                                    ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control29
            Return literal
        End Function

        ''' <summary>
        ''' Fills the six slots in order: order number in the OrdrActnce cell, bill number, bill
        ''' date, patient number, patient name and test description.
        ''' </summary>
        Public Sub __DataBind__control29(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(container.DataItem("SRC_RADORDERNO"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, System.Convert.ToString(container.DataItem("BM_NO"), System.Globalization.CultureInfo.CurrentCulture))
            ' Slot 2 reuses BMD_DATE with the date-only pattern dd/MM/yyyy, while the hidden
            ' bill-date field keeps the time as well. Both need a non-null value.
            target.SetDataBoundString(2, System.Convert.ToString(New GenFunction().GetDateString(CDate(container.DataItem("BMD_DATE")), "dd/MM/yyyy"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, System.Convert.ToString(container.DataItem("PT_NO"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(4, System.Convert.ToString(container.DataItem("PTC_PTNAME"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(5, System.Convert.ToString(container.DataItem("PDC_DESC"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' The error-type select is built with no options. Whatever list it shows has to be added
        ''' to each row's instance after the item is created, found through that row's RepeaterItem.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As HtmlSelect
            Dim selectControl As HtmlSelect
            selectControl = New HtmlSelect()
            selectControl.TemplateControl = Me
            selectControl.ID = "cmbErrType"
            CType(selectControl, IAttributeAccessor).SetAttribute("style", "width: 95%; border: none;")
            Return selectControl
        End Function

        ''' <summary>
        ''' MaxLength 50 limits the typed reason to fifty characters in the browser. The width and
        ''' borderless style make it fill its 12%-wide cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As HtmlInputText
            Dim textBox As HtmlInputText
            textBox = New HtmlInputText()
            textBox.TemplateControl = Me
            CType(textBox, IAttributeAccessor).SetAttribute("type", "text")
            textBox.ID = "txtReason"
            textBox.MaxLength = 50
            CType(textBox, IAttributeAccessor).SetAttribute("style", "width: 95%;" & vbCrLf & "                                        border: none;")
            Return textBox
        End Function

        ''' <summary>
        ''' Per-row selection box. HtmlInputCheckBox reads its Checked state from the posted form,
        ''' which is how server code can tell which rows were ticked.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As HtmlInputCheckBox
            Dim checkBox As HtmlInputCheckBox
            checkBox = New HtmlInputCheckBox()
            checkBox.TemplateControl = Me
            CType(checkBox, IAttributeAccessor).SetAttribute("type", "checkbox")
            checkBox.ID = "chkSelect"
            Return checkBox
        End Function

        ''' <summary>
        ''' Builds one table row per data item in a fixed order: the row-number literal, twelve
        ''' hidden inputs separated by whitespace literals, the details literal with six cells, then
        ''' the error select, reason box and checkbox cells, and finally the closing tr.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As Control)
            Dim rowNumber As DataBoundLiteralControl = Me.__BuildControl__control16()
            Dim verifyDate, verifyUsCode, patientNo, testName As HtmlInputHidden
            Dim details As DataBoundLiteralControl
            Dim errType As HtmlSelect
            Dim reason As HtmlInputText
            Dim selectBox As HtmlInputCheckBox
            Dim scanNo, bmcSlno, bmcCount, bmNo, bmdDate, pdCode, entDate, entUsCode As HtmlInputHidden
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The row-number literal goes first because its static text opens the tr and the first
            ' td, and that cell then holds all twelve hidden inputs.
            parser.AddParsedSubObject(rowNumber)
            scanNo = Me.__BuildControl__control17()
            parser.AddParsedSubObject(scanNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            bmcSlno = Me.__BuildControl__control18()
            parser.AddParsedSubObject(bmcSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            bmcCount = Me.__BuildControl__control19()
            parser.AddParsedSubObject(bmcCount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            bmNo = Me.__BuildControl__control20()
            parser.AddParsedSubObject(bmNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            bmdDate = Me.__BuildControl__control21()
            parser.AddParsedSubObject(bmdDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            pdCode = Me.__BuildControl__control22()
            parser.AddParsedSubObject(pdCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            entDate = Me.__BuildControl__control23()
            parser.AddParsedSubObject(entDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            entUsCode = Me.__BuildControl__control24()
            parser.AddParsedSubObject(entUsCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            verifyDate = Me.__BuildControl__control25()
            parser.AddParsedSubObject(verifyDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            verifyUsCode = Me.__BuildControl__control26()
            parser.AddParsedSubObject(verifyUsCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            patientNo = Me.__BuildControl__control27()
            parser.AddParsedSubObject(patientNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            testName = Me.__BuildControl__control28()
            parser.AddParsedSubObject(testName)
            ' No whitespace literal comes between the last hidden input and the details literal,
            ' because that literal's static 0 starts by closing the first cell.
            details = Me.__BuildControl__control29()
            parser.AddParsedSubObject(details)
            errType = Me.__BuildControl__control30()
            parser.AddParsedSubObject(errType)
            ' These literals close one cell and open the next around the select, text box and
            ' checkbox. Moving any of these controls means moving the literals around it too, or
            ' the row's td structure breaks.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 12%;"">" & vbCrLf & "                                    "))
            reason = Me.__BuildControl__control31()
            parser.AddParsedSubObject(reason)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td align=""center"">" & vbCrLf & "                                    "))
            selectBox = Me.__BuildControl__control32()
            parser.AddParsedSubObject(selectBox)
            ' Closes the last cell and the row, leaving the indentation that the next item's
            ' opening tr follows.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        "))
        End Sub

        ''' <summary>
        ''' The footer closes the table with &lt;/table&gt;. No item template opens a table, so the
        ''' opening tag has to come from the header's resource text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control33(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </table>" & vbCrLf & "                        "))
        End Sub

        ''' <summary>
        ''' Header, item and footer templates are wrapped in CompiledTemplateBuilder, so their build
        ''' methods run each time the repeater instantiates a template, once per data item for the
        ''' item template. The repeater renders nothing until it is data bound or rebuilt from view
        ''' state.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptCancel() As Repeater
            Dim repeaterControl As Repeater
            repeaterControl = New Repeater()
            Me.rptCancel = repeaterControl
            repeaterControl.TemplateControl = Me
            repeaterControl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control14))
            repeaterControl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control15))
            repeaterControl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control33))
            repeaterControl.ID = "rptCancel"
            Return repeaterControl
        End Function

        ''' <summary>
        ''' Save is also a type=button input, so it does not submit the form by itself. accesskey s
        ''' gives the Alt+S shortcut in its caption.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As HtmlInputButton
            Dim button As HtmlInputButton
            button = New HtmlInputButton()
            Me.btSave = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btSave"
            button.Value = "Save [Alt+S]"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(button, IAttributeAccessor).SetAttribute("style", "padding: 5px;" & vbCrLf & "                        height: 30px; width: 100px;")
            CType(button, IAttributeAccessor).SetAttribute("accesskey", "s")
            Return button
        End Function

        ''' <summary>
        ''' Content of the UpdatePanel. Its resource slices continue the shared string right after
        ''' the header's slice: 5823 + 1901 = 7724, and 7724 + 603 = 8327, after which 317 more
        ''' characters follow. The slices are interleaved with the search controls, date div,
        ''' refresh button, the repeater inside divDetails and the fixed bottom toolbar.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            Dim searchTypeHidden As HtmlInputHidden
            Dim searchTypeSelect As HtmlSelect
            Dim searchTypeLabel As HtmlGenericControl
            Dim searchTypeText As HtmlInputText
            Dim dateDiv As HtmlGenericControl
            Dim refreshButton As HtmlInputButton
            Dim cancelRepeater As Repeater
            Dim saveButton As HtmlInputButton
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7724, 603, True))
            ' The hidden search type comes before the select, between two resource slices, so any
            ' markup in those slices that wraps it stays in order only if the offsets are kept.
            searchTypeHidden = Me.__BuildControlhidSearchType()
            parser.AddParsedSubObject(searchTypeHidden)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8327, 317, True))
            searchTypeSelect = Me.__BuildControlcmbSearchType()
            parser.AddParsedSubObject(searchTypeSelect)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            searchTypeLabel = Me.__BuildControllblSearchType()
            parser.AddParsedSubObject(searchTypeLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            searchTypeText = Me.__BuildControltxtSearchType()
            parser.AddParsedSubObject(searchTypeText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            dateDiv = Me.__BuildControldivDate()
            parser.AddParsedSubObject(dateDiv)
            ' Closes the search area's div and opens a separate left-floated div that holds only
            ' the refresh button.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div style=""float: left; position: relative;margin-left:10px;"">" & vbCrLf & "                        "))
            refreshButton = Me.__BuildControlbtnrefresh()
            parser.AddParsedSubObject(refreshButton)
            ' divDetails is 76% of the viewport height with overflow auto, so long result lists
            ' scroll inside it while the toolbar stays fixed at the bottom.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div id=""divDetails"" class=""LGBorder"" style=""width: 100%; color: Black; height: 76vh;" & vbCrLf & "                    margin-top: 1px; overflow: auto;"">" & vbCrLf & "                    "))
            cancelRepeater = Me.__BuildControlrptCancel()
            parser.AddParsedSubObject(cancelRepeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <div style=""position: fixed; bottom: 0px; width: 100%; padding: 10px; box-sizing: border-box;" & vbCrLf & "                    text-align: right;"" class=""ToolDiv"">" & vbCrLf & "                    "))
            saveButton = Me.__BuildControlbtSave()
            parser.AddParsedSubObject(saveButton)
            ' CloseButton is plain HTML in a literal, not a server control. It has no field on the
            ' page and no server-side events.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <input name=""CloseButton"" type=""button"" class=""NewButton"" id=""CloseButton"" value=""Close [Alt+O]""" & vbCrLf & "                        style=""padding: 5px; height: 30px; width: 100px;"" accesskey=""o"" />" & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' The search controls, the repeater and the Save button all live in this panel's
        ''' ContentTemplate. A partial postback that updates the panel therefore re-renders the
        ''' whole list area together. The panel is stored in UpdParameter.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdParameter() As UpdatePanel
            Dim panel As UpdatePanel
            panel = New UpdatePanel()
            Me.UpdParameter = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control9))
            panel.ID = "UpdParameter"
            Return panel
        End Function

        ''' <summary>
        ''' The form holds, in order, whitespace, the ScriptManager, the opening of SummaryDiv, the
        ''' UpdatePanel and the closing div. The ScriptManager must stay ahead of the panel.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As HtmlForm
            form = New HtmlForm()
            Me.form1 = form
            form.ID = "form1"
            Dim manager As ScriptManager
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = CType(form, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            manager = Me.__BuildControlscripmanager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""SummaryDiv"" style=""margin-top: 38px; width: 100%;padding: 1px;box-sizing:border-box;"">" & vbCrLf & "        "))
            panel = Me.__BuildControlUpdParameter()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
            Return form
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As radiology_cancelorderacceptance_aspx)
            ' InitializeCulture runs before any control is created, so the request culture is
            ' already set when the tree is built and when the bind handlers later format values
            ' with CurrentCulture.
            Me.InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The doctype and the opening html tag are a plain literal ahead of the head control.
            ' Everything the page renders before the head comes from here.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = Me.__BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = Me.__BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' Order matters here. SetStringResourcePointer must run before __BuildControlTree, because
        ''' every CreateResourceBasedLiteralControl call reads from that pointer. File dependencies
        ''' are registered after the tree exists. ValidateInput turns on request validation, so form
        ''' and query values are checked when they are first read.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The second argument 0 is the starting offset. The slices requested later (0, 5823,
            ' 7724, 8327) are measured from that base.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns a fixed integer that the page framework uses to identify this page type, for
        ''' example when checking view state. The value is returned as-is and is not computed from
        ''' the page.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 812771359
        End Function

        ''' <summary>
        ''' Only passes the request to the base Page handling, which runs the whole life cycle:
        ''' FrameworkInitialize, the events, data binding and rendering.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
