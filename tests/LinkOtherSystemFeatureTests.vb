Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient
Imports Xunit

' Drives the site that "bash site.sh test" starts, over HTTP, and its database (as src/Web.config names it).
Public Class LinkOtherSystemFeatureTests
    ''' <summary>
    ''' The site and the MySQL database must already be running at these addresses before any test
    ''' runs.
    ''' </summary>
    Const Site As String = "http://127.0.0.1:8080/"
    Const Db As String = "Server=127.0.0.1;Port=3306;Database=backoffice;Uid=backoffice;Pwd=backoffice;SslMode=None"

    ''' <summary>
    ''' The cookie container keeps the session cookie, so the Session values set at sign-in go with
    ''' this client's later requests.
    ''' </summary>
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})

    ''' <summary>
    ''' xUnit creates a new instance for each test, so schema.sql runs again before every test and
    ''' restores the rows and tables that earlier tests deleted or dropped.
    ''' </summary>
    Public Sub New()
        Sql(IO.File.ReadAllText(IO.Path.Combine(AppContext.BaseDirectory, "../../../../schema.sql")))
    End Sub

    ''' <summary>
    ''' Runs one or more statements and returns the first column of the first row as text, or an
    ''' empty string when no row comes back.
    ''' </summary>
    Private Shared Function Sql(ByVal text As String) As String
        Using cnn As New MySqlConnection(Db)
            cnn.Open()
            Return If(New MySqlCommand(text, cnn).ExecuteScalar(), "").ToString()
        End Using
    End Function

    ''' <summary>
    ''' HttpClient follows the sign-in's redirect, so the result is the feature page's HTML.
    ''' </summary>
    Private Function SignIn(ByVal staffID As Integer) As String
        Return client.GetStringAsync(Site & "SignIn.aspx?StaffID=" & staffID).Result
    End Function

    ' Posts the page back through its Update button, with its hidden fields and the chosen radios.
    Private Function Submit(ByVal page As String, ParamArray choices() As String) As String
        Dim fields As New List(Of KeyValuePair(Of String, String))
        ' Hidden fields such as view state are scraped with a regex that expects the attributes in
        ' the order name, id, value.
        For Each m As Match In Regex.Matches(page, "<input type=""hidden"" name=""([^""]*)"" id=""[^""]*"" value=""([^""]*)""")
            fields.Add(New KeyValuePair(Of String, String)(m.Groups(1).Value, WebUtility.HtmlDecode(m.Groups(2).Value)))
        Next
        For Each choice In choices
            ' Each choice reads "group=radioId" and is split at its first equals sign into the
            ' radio group's name and the chosen radio's id.
            fields.Add(New KeyValuePair(Of String, String)(choice.Substring(0, choice.IndexOf("=")), choice.Substring(choice.IndexOf("=") + 1)))
        Next
        ' Posting the button's name and value makes the postback count as a click on Update.
        fields.Add(New KeyValuePair(Of String, String)("cmdSubmit", "Update"))
        Return client.PostAsync(Site & "LinkOtherSystemFeature.aspx", New FormUrlEncodedContent(fields)).Result.Content.ReadAsStringAsync().Result
    End Function

    Private Shared Function Checked(ByVal page As String, ByVal id As String) As Boolean
        ' True when "checked" appears after that id and before the tag's closing bracket.
        Return Regex.IsMatch(page, "id=""" & id & """[^>]*checked")
    End Function

    Private Shared Function Stored() As String
        ' Gives both tables' flags as one string, such as "0,1,1/0,0,1,1": LinkToOtherSystem by
        ' SystemTypeID, then OtherSystemFeature by FeatureID.
        Return Sql("SELECT CONCAT((SELECT GROUP_CONCAT(IsAvailable ORDER BY SystemTypeID) FROM LinkToOtherSystem), '/', " &
                   "(SELECT GROUP_CONCAT(IsOn ORDER BY FeatureID) FROM OtherSystemFeature))")
    End Function

    <Fact>
    Public Sub AccessIsDeniedUnlessSignedInAsStaff1()
        ' Both an anonymous request and a sign-in as staff 2 must be refused.
        For Each page In {client.GetStringAsync(Site & "LinkOtherSystemFeature.aspx").Result, SignIn(2)}
            Assert.Contains("Access Denied", page)
            Assert.DoesNotContain("showContent", page)
        Next
    End Sub

    <Fact>
    Public Sub ViewShowsEachLinkedSystemWithItsState()
        ' BuzzeBee is made available and iNetLoga's row is removed, so its table row must not be
        ' rendered.
        Sql("UPDATE LinkToOtherSystem SET IsAvailable = 1 WHERE SystemTypeID = 1; DELETE FROM LinkToOtherSystem WHERE SystemTypeID = 3")
        Dim page = SignIn(1)
        Assert.Contains("Link To Other System Feature", page)
        Assert.Contains("ValueDesign (Cash Card)", page)
        Assert.True(Checked(page, "optBuzzeBeeYes") And Not Checked(page, "optBuzzeBeeNo"))
        Assert.True(Checked(page, "optValueDesignNo") And Not Checked(page, "optValueDesignYes"))
        Assert.DoesNotContain("triNetLoga", page)
        ' Once the table is dropped, the next load must fail and show the database error naming it
        ' in dvErrorMsg.
        Sql("DROP TABLE LinkToOtherSystem")
        Assert.Matches("<div id=""dvErrorMsg"">[^<]*LinkToOtherSystem", client.GetStringAsync(Site & "LinkOtherSystemFeature.aspx").Result)
    End Sub

    <Fact>
    Public Sub UpdateStoresTheChoicesAndShowsThem()
        Sql("UPDATE LinkToOtherSystem SET IsAvailable = 1 WHERE SystemTypeID = 1; UPDATE OtherSystemFeature SET IsOn = 1 WHERE SystemTypeID = 1")
        Dim page = Submit(SignIn(1), "BuzzeBee=optBuzzeBeeNo", "ValueDesign=optValueDesignYes", "iNetLoga=optiNetLogaYes")
        Assert.Equal("0,1,1/0,0,1,1", Stored())
        Assert.Contains("Updated ", page)
        Assert.True(Checked(page, "optBuzzeBeeNo") And Checked(page, "optValueDesignYes") And Checked(page, "optiNetLogaYes"))
    End Sub

    <Fact>
    Public Sub EmptyLinkTableShowsNoSystemAndNoUpdate()
        Sql("DELETE FROM LinkToOtherSystem")
        Dim page = SignIn(1)
        Assert.Contains("Link To Other System Feature", page)
        For Each id In {"trBuzzeBee", "trValueDesign", "triNetLoga", "cmdSubmit"}
            Assert.DoesNotContain(id, page)
        Next
    End Sub

    <Fact>
    Public Sub UpdateThatTheDatabaseRefusesShowsTheError()
        Dim page = SignIn(1)
        ' The table is dropped only after the page has loaded, so the failure comes from the
        ' postback's update.
        Sql("DROP TABLE OtherSystemFeature")
        page = Submit(page, "BuzzeBee=optBuzzeBeeYes", "ValueDesign=optValueDesignNo", "iNetLoga=optiNetLogaNo")
        Assert.Matches("<div id=""dvErrorMsg"">[^<]*OtherSystemFeature", page)
        Assert.DoesNotContain("Updated ", page)
    End Sub
End Class
