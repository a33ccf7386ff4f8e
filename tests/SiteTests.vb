''' <summary>
''' Integration tests that request pages from a site running locally on port 8080 through one shared
''' client, require status 200, and check the returned HTML text for expected and forbidden content.
''' </summary>
Public Class SiteTests
    Private Shared ReadOnly Site As New HttpClient With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}

    Private Shared Function Fetch(ByVal path As String) As String
        Dim response = Site.GetAsync(path).Result
        ' Any status other than 200 fails the test before the body is read.
        Assert.Equal(200, CInt(response.StatusCode))
        Return response.Content.ReadAsStringAsync().Result
    End Function

    <Fact>
    Public Sub VoterListShowsTheCandidatesNameAndVotes()
        Dim page = Fetch("voter_list.aspx?c_id=1")
        Assert.Contains("Votes for Ann Lee", page)
        Assert.Contains("Voter One", page)
        Assert.Contains("Voter Two", page)
        Assert.DoesNotContain("Voter Three", page)
    End Sub

    <Fact>
    Public Sub VoterListWithoutANumericCandidateShowsNoVotes()
        For Each path In {"voter_list.aspx", "voter_list.aspx?c_id=x"}
            ' No "<td>" means no vote rows were rendered, whether c_id is missing or not a number.
            Assert.DoesNotContain("<td>", Fetch(path))
        Next
    End Sub

    <Fact>
    Public Sub PageClassDataCallsReachTheDatabase()
        Assert.Equal("2,0,Lou,2", Fetch("db_calls.aspx").Trim())
    End Sub
End Class
