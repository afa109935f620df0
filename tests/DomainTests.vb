Imports System.Data
Imports System.Globalization
Imports Cylaza.Mediware.CAS.Domain
Imports Xunit

' SearchChartIssue with the criteria that the page's SearchAdvance builds, on rows of hospital TST.
Public Class DomainTests

    ''' <summary>
    ''' The date is read once for the type, so the inserted rows and the expected values always
    ''' agree.
    ''' </summary>
    Private Shared ReadOnly Today As Date = Date.Today

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from the same rows. Patient
    ''' 0000980002 gets a null SA_CODE (Nothing becomes DBNull in Execute) and a name padded with
    ''' spaces. The TS2 issue must never appear, because Search always limits to TST.
    ''' </summary>
    Public Sub New()
        Db.Reset("00009800")
        Db.AddPatient("0000980001", "T1", "Alpha Domaintest")
        Db.AddPatient("0000980002", Nothing, " O'Brien Domaintest ")
        Db.AddIssue("TST", "0000980001", Today, "First")
        Db.AddIssue("TST", "0000980002", Today.AddDays(-2), "Second")
        Db.AddIssue("TS2", "0000980001", Today, "Other hospital")
    End Sub

    Private Shared Function Search(ByVal criteria As String) As DataTable
        Return New MRDChartIssueBLL().SearchChartIssue(" RECORDREQUISITION.RRC_MHCODE ='TST'" & criteria)
    End Function

    ''' <summary>
    ''' The expected text is the RRC_DESC values in row order. "Second,First" holds because Second
    ''' is two days older. The third case trims and upper-cases " O'Brien Domaintest " to "O'BRIEN
    ''' DOMAINTEST", where the quote is doubled inside the SQL literal. No rows join to "".
    ''' </summary>
    <Theory>
    <InlineData("", "Second,First")>
    <InlineData(" and RECORDREQUISITION.pt_no like '%980001%'", "First")>
    <InlineData(" and  upper(trim(PATIENT.PTC_PTNAME)) like '%O''BRIEN DOMAIN%'", "Second")>
    <InlineData(" and RECORDREQUISITION.pt_no like '%nobody%'", "")>
    Public Sub SearchChartIssue_KeepsTheRowsThatMatch(ByVal criteria As String, ByVal descriptions As String)
        Dim found = Search(criteria).Rows.Cast(Of DataRow).Select(Function(r) r("RRC_DESC").ToString())
        Assert.Equal(descriptions, String.Join(",", found))
    End Sub

    <Fact>
    Public Sub SearchChartIssue_MatchesTheDateAsDayMonthYearText()
        Dim day = Today.AddDays(-2).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        ' Single() fails unless exactly one row matches. SAC_ALIAS is DBNull because this patient
        ' has no SA_CODE and the salutation join is a left join.
        Dim row = Search(" and to_char(RECORDREQUISITION.rrd_date,'dd/mm/yyyy') ='" & day & "'").Rows.Cast(Of DataRow).Single()
        Assert.Equal("Second", row("RRC_DESC"))
        Assert.Equal(day, row("RRD_DATES"))
        Assert.Equal(DBNull.Value, row("SAC_ALIAS"))
    End Sub

    <Fact>
    Public Sub SearchChartIssue_GivesThePatientsTitleAndTheColumnsThePageBinds()
        Dim row = Search(" and RECORDREQUISITION.pt_no like '%980001%'").Rows(0)
        Assert.Equal("Mr.", row("SAC_ALIAS"))
        Assert.Equal("Alpha Domaintest", row("PTC_PTNAME"))
        Assert.Equal("0000980001", row("PT_NO"))
        ' AddIssue sets no RR_SLNO, so a non-null Integer here means the database fills it in.
        Assert.Equal(Today, row("RRD_DATE"))
        Assert.IsType(Of Integer)(row("RR_SLNO"))
    End Sub

    <Fact>
    Public Sub PatientNumberConvert_GivesLeadingZerosUpToTenCharacters()
        Dim patients As New PatientBLL
        Assert.Equal("0000000123", patients.PatientNumberConvert("123"))
        ' PadLeft leaves a ten-character number unchanged.
        Assert.Equal("1234567890", patients.PatientNumberConvert("1234567890"))
    End Sub

End Class
