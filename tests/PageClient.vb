Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Npgsql
Imports Xunit

''' <summary>
''' The browser's side of the patient message page over HTTP: signs in through the stand-in, opens the
''' page and sends the postbacks that its buttons send, with the form's fields as the page rendered them.
''' </summary>
Public Class PageClient
    Public Const Site As String = "http://127.0.0.1:8080"
    Public Const PagePath As String = "/OP/PatientMessage.aspx"
    Private ReadOnly client As HttpClient
    Public Property Html As String

    Public Sub New(Optional ByVal signIn As Boolean = True)
        client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False})
        If signIn Then
            Send(HttpMethod.Post, "/Login.ashx", New Dictionary(Of String, String) From {{"UserCode", "T1"}, {"HoCode", "H1"}})
        End If
    End Sub

    Public Function Send(ByVal method As HttpMethod, ByVal path As String, Optional ByVal form As Dictionary(Of String, String) = Nothing) As HttpResponseMessage
        Dim request As New HttpRequestMessage(method, Site & path)
        If form IsNot Nothing Then request.Content = New FormUrlEncodedContent(form)
        Dim response As HttpResponseMessage = client.SendAsync(request).Result
        Html = response.Content.ReadAsStringAsync().Result
        Return response
    End Function

    Public Function Open() As HttpResponseMessage
        Return Send(HttpMethod.Get, PagePath)
    End Function

    ''' <summary>Posts the form back as the named hidden button does, with the given fields changed.</summary>
    Public Sub PostBack(ByVal target As String, ParamArray ByVal changes() As String)
        Dim form As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input [^>]*>")
            Dim name As String = Attribute(input.Value, "name")
            If name IsNot Nothing AndAlso Attribute(input.Value, "disabled") Is Nothing AndAlso Attribute(input.Value, "type") <> "button" Then
                form(name) = If(Attribute(input.Value, "value"), "")
            End If
        Next
        form("txtMessage") = Field("txtMessage")
        form("drpBlockActive") = Field("drpBlockActive")
        form("__EVENTTARGET") = target
        For i As Integer = 0 To changes.Length - 1 Step 2
            form(changes(i)) = changes(i + 1)
        Next
        Assert.Equal(HttpStatusCode.OK, Send(HttpMethod.Post, PagePath, form).StatusCode)
    End Sub

    ''' <summary>What the page shows in a control: an input's value, a div's or textarea's text, the chosen list value.</summary>
    Public Function Field(ByVal id As String) As String
        Dim m As Match = Regex.Match(Html, "<(\w+) [^>]*id=""" & id & """[^>]*>")
        Select Case m.Groups(1).Value
            Case "input"
                Return WebUtility.HtmlDecode(If(Attribute(m.Value, "value"), ""))
            Case "select"
                Return Regex.Match(Html.Substring(m.Index), "<option selected=""selected"" value=""(\w*)""").Groups(1).Value
            Case Else
                Return WebUtility.HtmlDecode(Regex.Match(Html.Substring(m.Index + m.Length), "^[^<]*").Value).Trim()
        End Select
    End Function

    Public Function IsDisabled(ByVal id As String) As Boolean
        Return Attribute(Regex.Match(Html, "<input [^>]*id=""" & id & """[^>]*>").Value, "disabled") IsNot Nothing
    End Function

    ''' <summary>The ShowError calls that the response has the browser run.</summary>
    Public Function Messages() As String
        Return String.Join(" ", Regex.Matches(Html, "ShowError\('(\w+)','([^']*)'\)").Cast(Of Match)().Select(Function(m) m.Groups(1).Value & ": " & m.Groups(2).Value))
    End Function

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        Dim m As Match = Regex.Match(tag, " " & name & "=""([^""]*)""")
        Return If(m.Success, m.Groups(1).Value, Nothing)
    End Function
End Class

''' <summary>The test database, as the README's start command makes it.</summary>
Public Module Db
    Public Const ConnectionString As String = "Host=127.0.0.1;Database=patientmessage;Username=patientmessage;Password=patientmessage"

    Public Function Query(ByVal sql As String, ParamArray ByVal values() As Object) As Object
        Using connection As New NpgsqlConnection(ConnectionString), command As New NpgsqlCommand(sql, connection)
            connection.Open()
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("p" & i, values(i))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>A patient with the given number and merge flag, and no message.</summary>
    Public Sub AddPatient(ByVal ptNo As String, Optional ByVal merged As String = "N")
        Query("DELETE FROM patient_message WHERE pt_no = @p0", ptNo)
        Query("INSERT INTO patient VALUES (@p0, @p1, 'Female', '9876543210', '12 Hill Road', @p2) " &
              "ON CONFLICT (pt_no) DO UPDATE SET ptc_ptname = EXCLUDED.ptc_ptname, ptc_ptmerge = EXCLUDED.ptc_ptmerge", ptNo, "Patient " & ptNo, merged)
    End Sub

    Public Function StoredMessage(ByVal ptNo As String) As Object
        Return Query("SELECT ptc_desc || '|' || ptc_stop || '|' || mh_code || '|' || uscode || '|' || bld_date FROM patient_message WHERE pt_no = @p0", ptNo)
    End Function
End Module
