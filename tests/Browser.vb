Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Web

''' <summary>
''' Talks to the site started by start.sh as a browser does: one session cookie, and postbacks that
''' send the form's fields as the last page holds them, with the changes that a user makes.
''' </summary>
Public Class Browser
    Public Const Site As String = "http://127.0.0.1:8080"
    Public Const Screen As String = "/Radiology/CancelOrderAcceptance.aspx"

    ''' <summary>
    ''' One cookie container serves every request of this instance, so the session cookie set at
    ''' sign-in goes with each later request; a new Browser starts with no session.
    ''' </summary>
    Private ReadOnly _cookies As New CookieContainer
    ''' <summary>
    ''' Page holds the body of the last response; PostBack reads the form's fields from it, and
    ''' Messages and Rows read its text.
    ''' </summary>
    Public Property Page As String
    ''' <summary>
    ''' Address is where the last request ended, which lets a test see whether the screen sent it to
    ''' the sign-in page.
    ''' </summary>
    Public Property Address As Uri

    Public Function [Get](ByVal path As String) As String
        Return Send(path, Nothing)
    End Function

    Public Sub SignIn(ByVal hoCode As String, ByVal outletCode As String)
        ' The response follows the sign-in handler's redirect, so Page then holds the screen the
        ' user was sent to.
        Send("/Login.aspx", New Dictionary(Of String, String) From {{"UserCode", "TUSER"}, {"HoCode", hoCode}, {"OutletCode", outletCode}})
    End Sub

    ''' <summary>
    ''' Posts the form back to the screen, as a click on the button named by target.
    ''' </summary>
    Public Function PostBack(ByVal target As String, ByVal changes As Dictionary(Of String, String)) As String
        Dim fields As New Dictionary(Of String, String)
        ' Inputs other than buttons and checkboxes are sent with their value, or empty text when
        ' they have none; a checkbox goes into the post only when a change names it.
        For Each input As Match In Regex.Matches(Page, "<input ([^>]*)>")
            Dim attributes As Dictionary(Of String, String) = ReadAttributes(input.Groups(1).Value)
            If attributes.ContainsKey("name") AndAlso attributes("type") <> "button" AndAlso attributes("type") <> "checkbox" Then
                fields(attributes("name")) = If(attributes.ContainsKey("value"), attributes("value"), "")
            End If
        Next
        ' A select list sends the option marked selected, or its first option when none is; the
        ' lazy match keeps each list to its own closing tag.
        For Each selectList As Match In Regex.Matches(Page, "<select name=""([^""]+)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim options As MatchCollection = Regex.Matches(selectList.Groups(2).Value, "<option([^>]*)>")
            Dim chosen As Match = options.Cast(Of Match).FirstOrDefault(Function(o) o.Groups(1).Value.Contains("selected"))
            fields(selectList.Groups(1).Value) = ReadAttributes(If(chosen, options(0)).Groups(1).Value)("value")
        Next
        ' __EVENTTARGET names the control whose postback event ASP.NET raises, here the button
        ' being clicked.
        fields("__EVENTTARGET") = target
        ' Changes are applied last, so they override the values read from the page and can add
        ' fields the page does not hold.
        For Each change As KeyValuePair(Of String, String) In changes
            fields(change.Key) = change.Value
        Next
        Return Send(Screen, fields)
    End Function

    ''' <summary>The messages that the page shows through ShowError.</summary>
    Public Function Messages() As String()
        ' Each ShowError call in the page gives "type: text"; for example,
        ' ShowError('Warning','Please Type Order Number') becomes "Warning: Please Type Order
        ' Number".
        Return Regex.Matches(Page, "ShowError\('(\w+)','([^']*)'\)").Cast(Of Match).Select(Function(m) m.Groups(1).Value & ": " & m.Groups(2).Value).ToArray
    End Function

    ''' <summary>The result rows: the text of each cell.</summary>
    Public Function Rows() As List(Of String())
        ' Result rows are found by their background colour; tags inside a cell are stripped and
        ' the text trimmed, so a cell holding only an input reads as empty.
        Return Regex.Matches(Page, "<tr bgcolor=""#f4f4f4"">(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match).Select(
            Function(row) Regex.Matches(row.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match).Select(
                Function(cell) Regex.Replace(cell.Groups(1).Value, "<[^>]*>", "").Trim).ToArray).ToList
    End Function

    Private Shared Function ReadAttributes(ByVal text As String) As Dictionary(Of String, String)
        ' Only double-quoted attributes are read, and entities are decoded, so &amp; comes back as
        ' &.
        Return Regex.Matches(text, "([\w-]+)=""([^""]*)""").Cast(Of Match).ToDictionary(Function(m) m.Groups(1).Value, Function(m) HttpUtility.HtmlDecode(m.Groups(2).Value))
    End Function

    Private Function Send(ByVal path As String, ByVal form As Dictionary(Of String, String)) As String
        Dim request As HttpWebRequest = CType(WebRequest.Create(Site & path), HttpWebRequest)
        request.CookieContainer = _cookies
        ' With a form, the request is a POST with URL-encoded fields; without one it is a GET.
        If form IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Using writer As New StreamWriter(request.GetRequestStream())
                writer.Write(String.Join("&", form.Select(Function(f) HttpUtility.UrlEncode(f.Key) & "=" & HttpUtility.UrlEncode(f.Value))))
            End Using
        End If
        Using response As WebResponse = request.GetResponse(), reader As New StreamReader(response.GetResponseStream())
            Address = response.ResponseUri
            Page = reader.ReadToEnd()
        End Using
        Return Page
    End Function
End Class
