Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Xunit

' The page's jobs over HTTP against the site as started, on rows of the session's hospital
' (web.config's HoCode) for patients 00009900xx.
Public Class PageTests

    Private Shared ReadOnly Today As Date = Date.Today
    ''' <summary>
    ''' This is the same appSettings key that Session_Start copies into the session, so these rows
    ''' belong to the hospital the page filters on.
    ''' </summary>
    Private Shared ReadOnly Hospital As String = System.Configuration.ConfigurationManager.AppSettings("HoCode")
    Private ReadOnly page As New PageClient

    ''' <summary>
    ''' Patient 1 gets 16 issues today to fill more than one grid page. Patient 4 has no issue at
    ''' all. Patient 3's only issue is under another hospital.
    ''' </summary>
    Public Sub New()
        Db.Reset("00009900")
        Db.AddPatient("0000990001", "T1", "Alpha Pagetest")
        Db.AddPatient("0000990002", "T2", "O'Hara Pagetest")
        Db.AddPatient("0000990003", "T1", "Other Pagetest")
        Db.AddPatient("0000990004", "T1", "Nochart Pagetest")
        For i As Integer = 1 To 16
            Db.AddIssue(Hospital, "0000990001", Today, "Alpha chart " & i)
        Next
        Db.AddIssue(Hospital, "0000990002", Today, "Hara today")
        Db.AddIssue(Hospital, "0000990002", Today.AddDays(-3), "Hara earlier")
        Db.AddIssue("OTHER", "0000990003", Today, "Other hospital")
    End Sub

    ''' <summary>
    ''' This matches the dd/mm/yyyy text of txtdate and of the query's to_char. Here MM is the month
    ''' in .NET.
    ''' </summary>
    Private Shared Function Day(ByVal value As Date) As String
        Return value.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub Open_ListsTodaysChartIssuesOfTheSessionsHospital()
        page.Open()
        Assert.Equal(Day(Today), PageClient.Attr(page.Input("txtdate"), "value"))
        Assert.Contains("Mr. Alpha Pagetest", page.Html)
        Assert.Matches("data-rrslno='\d+'", page.Html)
        Assert.DoesNotContain("Hara earlier", page.Html)
        Assert.DoesNotContain("Other hospital", page.Html)
        Assert.Contains("dateload();", page.Html)
        Assert.DoesNotContain("No chart issue found", page.Html)
    End Sub

    <Fact>
    Public Sub Open_WithNoChartIssue_WarnsInAScriptThatRuns()
        ' The warning has to be followed by dateload() in the same script.
        page.Open("?Pt_No=990004")
        Assert.Contains("ShowError('Warning','No chart issue found');dateload();", page.Html)
    End Sub

    <Fact>
    Public Sub Search_ByPatientNumberNameAndDate_AsFullAndAsPartialPostback()
        page.Open()
        ' The same search is posted first as a full postback and then as a partial one. The second
        ' post reads its fields from the first response.
        For Each async As Boolean In {False, True}
            ' The lower-case name "o'hara page" must still find "O'Hara Pagetest". The date three
            ' days back selects "Hara earlier" and leaves out "Hara today".
            page.Post(async, "txtPatientID", "990002", "txtPatientName", "o'hara page", "txtdate", Day(Today.AddDays(-3)), "btnPatientSearch", "Search[Alt+R]")
            Assert.Contains("Mrs. O'Hara Pagetest", page.Html)
            Assert.Contains("Hara earlier", page.Html)
            Assert.DoesNotContain("Hara today", page.Html)
            Assert.Contains("value=""0000990002""", page.Html)
        Next
        ' Only the last, partial response is checked for the UpdatePanel delta format.
        Assert.Contains("|updatePanel|UpdatePanel1|", page.Html)
    End Sub

    <Fact>
    Public Sub OpenForOnePatient_FillsAndLocksThePatientIdAndListsHisIssues()
        page.Open("?Pt_No=990002")
        Dim box = page.Input("txtPatientID")
        Assert.Equal("0000990002", PageClient.Attr(box, "value"))
        Assert.Contains("disabled=""disabled""", box)
        Assert.Contains("Hara today", page.Html)
        Assert.DoesNotContain("Alpha Pagetest", page.Html)
    End Sub

    <Fact>
    Public Sub Clear_EmptiesTheBoxesAndTheGridButKeepsItsHeader()
        page.Open()
        ' Post drops submit inputs, so only __EVENTTARGET marks this as a Clear. The date must go
        ' back to today even though another day was sent.
        page.Post(False, "txtPatientName", "alpha", "txtdate", Day(Today.AddDays(-3)), "__EVENTTARGET", "btnClear")
        Assert.Equal("", PageClient.Attr(page.Input("txtPatientName"), "value"))
        Assert.Equal(Day(Today), PageClient.Attr(page.Input("txtdate"), "value"))
        Assert.Contains(">Patient ID</th>", page.Html)
        Assert.DoesNotContain("data-rrslno='", page.Html)
    End Sub

    <Fact>
    Public Sub Paging_SecondPageNumbersOnFromSixteen()
        page.Open()
        ' Page$2 is the grid's paging argument. With 17 issues today, the first bare number cell
        ' on page two must read 16, so the numbering carries on from page one.
        page.Post(False, "__EVENTTARGET", "grdPatients", "__EVENTARGUMENT", "Page$2")
        Assert.Equal("16", Regex.Match(page.Html, "<td>\s*(\d+)\s*</td>").Groups(1).Value)
    End Sub

    <Fact>
    Public Sub DateHeader_FollowsCallfrom()
        ' Each Open is a fresh GET in the same session. With Callfrom=NSChartReq the header reads
        ' Requested Date, and without it the header reads Issued Date.
        page.Open("?Callfrom=NSChartReq")
        page.Post(False, "btnPatientSearch", "Search[Alt+R]")
        Assert.Contains(">Requested Date</th>", page.Html)
        page.Open()
        page.Post(False, "btnPatientSearch", "Search[Alt+R]")
        Assert.Contains(">Issued Date</th>", page.Html)
    End Sub

    <Fact>
    Public Sub Script_TakesTheQueryValuesInsideItsLiterals()
        page.Open("?Popup=Y&Callfrom=NSChartReq&PageFrom=PAM&Module=MR&Pt_No=99'1")
        Assert.Contains("var Popup = 'Y';", page.Html)
        Assert.Contains("""&Pt_No="" + '99\u00271' + ""&CallFrom="" + 'PAM');", page.Html)
        Assert.Contains("""&CallFrom="" + 'PAM' + '&Module=' + 'MR');", page.Html)
    End Sub

End Class
