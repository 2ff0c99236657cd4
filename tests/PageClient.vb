Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>
''' A browser stand-in for the tests: opens the served page, keeps its form's fields and posts
''' them back with an event target, as the page's postbacks do. PAGE_URL names the served site
''' (test.sh serves it at http://127.0.0.1:8090).
''' </summary>
Public Class PageClient

    Public Shared ReadOnly Site As String = If(Environment.GetEnvironmentVariable("PAGE_URL"), "http://127.0.0.1:8090")
    Public Shared ReadOnly DatabaseFile As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../src/App_Data/casualty.db"))

    Private ReadOnly http As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
    Private url As String
    Public Page As String
    Public Fields As New Dictionary(Of String, String)

    ''' <summary>Starts every test on a fresh copy of the seeded database: the site makes it again when it is missing.</summary>
    Public Shared Sub ResetDatabase()
        File.Delete(DatabaseFile)
    End Sub

    Public Sub New(Optional ByVal query As String = "")
        url = Site & "/Casualty/CANewRegistration.aspx" & query
        Load(http.GetAsync(url).Result)
    End Sub

    Private Sub Load(ByVal response As HttpResponseMessage)
        Page = response.Content.ReadAsStringAsync().Result
        If Not response.IsSuccessStatusCode Then Throw New Exception(CInt(response.StatusCode) & ": " & Page)
        Fields.Clear()
        For Each input As Match In Regex.Matches(Page, "<input\b[^>]*>")
            Dim name As String = Attribute(input.Value, "name"), type As String = If(Attribute(input.Value, "type"), "text")
            If name Is Nothing OrElse {"submit", "image", "button"}.Contains(type) Then Continue For
            If {"checkbox", "radio"}.Contains(type) AndAlso Not input.Value.Contains("checked") Then Continue For
            Fields(name) = If(Attribute(input.Value, "value"), If(type = "checkbox", "on", ""))
        Next
        For Each selectTag As Match In Regex.Matches(Page, "<select\b[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim options = Regex.Matches(selectTag.Groups(1).Value, "<option\b[^>]*>").Cast(Of Match).ToList
            Dim chosen = If(options.FirstOrDefault(Function(o) o.Value.Contains("selected")), options.FirstOrDefault)
            If chosen IsNot Nothing Then Fields(Attribute(selectTag.Value, "name")) = Attribute(chosen.Value, "value")
        Next
    End Sub

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        Dim found As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""")
        Return If(found.Success, WebUtility.HtmlDecode(found.Groups(1).Value), Nothing)
    End Function

    ''' <summary>Posts the form back, as __doPostBack(target) or a button named in extra does.</summary>
    Public Sub Post(ByVal target As String, Optional ByVal extra As Dictionary(Of String, String) = Nothing)
        Dim values As New Dictionary(Of String, String)(Fields)
        values("__EVENTTARGET") = target
        values("__EVENTARGUMENT") = ""
        If extra IsNot Nothing Then
            For Each pair In extra
                values(pair.Key) = pair.Value
            Next
        End If
        Load(http.PostAsync(url, New FormUrlEncodedContent(values)).Result)
    End Sub

    ''' <summary>The name of the last field whose name ends in $id: the repeater's footer for footer fields.</summary>
    Public Function Foot(ByVal id As String) As String
        Return Fields.Keys.Last(Function(k) k.EndsWith("$" & id))
    End Function

    ''' <summary>The values of a doctor-line field, line by line.</summary>
    Public Function Lines(ByVal id As String) As List(Of String)
        Return Fields.Where(Function(f) f.Key.EndsWith("$" & id)).Select(Function(f) f.Value).ToList
    End Function

    ''' <summary>Clicks an image button (imgAdd, ImageButton4, ImageButton1 or imgDelete) of the given repeater item, the footer by default.</summary>
    Public Sub ClickImage(ByVal id As String, Optional ByVal item As Integer = -1)
        Dim names = Regex.Matches(Page, "name=""([^""]*\$" & id & ")""").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToList
        Dim name As String = If(item < 0, names.Last, names(item))
        Post("", New Dictionary(Of String, String) From {{name & ".x", "1"}, {name & ".y", "1"}})
    End Sub

    ''' <summary>What the page's script picking a doctor in the footer does.</summary>
    Public Sub PickDoctor(ByVal name As String, ByVal code As String)
        Post("btDoctor", New Dictionary(Of String, String) From {{Foot("txtDoctor"), name}, {Foot("hidFootDoCode"), code}, {"hfDoCode", code}, {"hfDocDate", Fields("txtRegDate")}})
    End Sub

    ''' <summary>What the page's script picking a session does; btSession's script then clicks imgAdd.</summary>
    Public Sub PickSession(ByVal code As String)
        Post("btSession", New Dictionary(Of String, String) From {{Foot("txtSession"), code}, {Foot("hidFootSession"), code}, {"hfSessionCode", code}, {"hfDoCode", Fields(Foot("hidFootDoCode"))}})
        If Page.Contains("_imgAdd').click();") Then ClickImage("imgAdd")
    End Sub

    Public Sub AddLine(ByVal doctor As String, ByVal code As String, ByVal session As String)
        PickDoctor(doctor, code)
        PickSession(session)
    End Sub

    Public Sub FillPatient(ByVal firstName As String, Optional ByVal mobile As String = "9000000001", Optional ByVal payment As String = "O")
        Fields("txtFirstName") = firstName
        Fields("txtDOB") = "01/02/1990"
        Fields("txtMobile") = mobile
        Fields("txtAdd1") = firstName & " HOUSE"
        Fields("cmbPaymentType") = payment
    End Sub

    Public Sub Save()
        Post("", New Dictionary(Of String, String) From {{"btnRegistration", "Save[Alt+S]"}})
    End Sub

    Public ReadOnly Property TotalPayable As String
        Get
            Return Regex.Match(Page, "id=""lblTotPayable""[^>]*>\s*([^<\s]*)").Groups(1).Value
        End Get
    End Property

    ''' <summary>
    ''' Runs SQL (values as @p0, @p1, ...) on the site's database, which a first request makes,
    ''' and gives the first column of every row.
    ''' </summary>
    Public Shared Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As List(Of String)
        Dim result As New List(Of String)
        If Not File.Exists(DatabaseFile) Then Dim opened As New PageClient()
        Using connection As New SqliteConnection("Data Source=" & DatabaseFile & ";Version=3;"), command As New SqliteCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            connection.Open()
            Using reader = command.ExecuteReader()
                While reader.Read()
                    result.Add(Convert.ToString(reader(0)))
                End While
            End Using
        End Using
        Return result
    End Function

End Class
