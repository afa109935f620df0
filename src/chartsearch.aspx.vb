Imports System.Data
Imports System.Data.OleDb
Imports System.Web.UI
Imports System.Web.UI.WebControls


Public Class OP_Chartsearch : Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Put user code to initialize the page here
        Dim fn As New GenFunction
        ' On first load only, the date box defaults to today so the initial search lists today's
        ' records; on postbacks the user's entries stay in place.
        If IsPostBack = False Then
            txtdate.Value = fn.GetDateString(Date.Now, "dd/MM/yyyy")
            SearchAdvance()
        End If

    End Sub

    ''' <summary>
    ''' Clears the filters and binds an empty table with these seven columns, which empties the grid
    ''' without running a search.
    ''' </summary>
    Protected Sub btnClear_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.ServerClick
        Dim fn As New GenFunction
        txtPatientID.Value = ""
        txtdate.Value = fn.GetDateString(Date.Now, "dd/MM/yyyy")
        txtPatientName.Value = ""
        Dim dt As New System.Data.DataTable

        dt.Columns.Add("PT_NO")
        dt.Columns.Add("PTC_PTNAME")
        dt.Columns.Add("SAC_ALIAS")
        dt.Columns.Add("RRC_DESC")
        dt.Columns.Add("RRD_DATES")
        dt.Columns.Add("RRD_DATE")
        dt.Columns.Add("RR_SLNO")
        grdPatients.DataSource = dt
        grdPatients.DataBind()

        ' The client `dateload()` call is registered again here, as `SearchAdvance` also does
        ' after every search.
        RunScript("dateload();")
    End Sub

    Private Sub RunScript(ByVal Script As String)

        ' The key joins a timestamp with a `Rnd` value so that registrations made in the same
        ' second get different keys, since `ScriptManager` emits only the first block for a
        ' repeated key.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") & CStr(Rnd(1500)), Script, True)

    End Sub
    Protected Sub btnPatientSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPatientSearch.Click
        SearchAdvance()

    End Sub
    ''' <summary>
    ''' Builds a criteria string that always starts with the `HoCode` session value (empty when
    ''' absent) and adds one `and` clause per non-empty filter, e.g. name "ab" adds
    ''' `upper(trim(PATIENT.PTC_PTNAME)) like '%AB%'`.
    ''' </summary>
    Private Sub SearchAdvance()
        Dim objMRDchrtIssue As New Cylaza.Mediware.CAS.Domain.MRDChartIssueBLL
        Dim criteria As String
        Dim dt As DataTable
        Dim objpatientbll As New Cylaza.Mediware.CAS.Domain.PatientBLL
        criteria = " RECORDREQUISITION.RRC_MHCODE ='" & IIf(Session.Item("HoCode") <> Nothing, Session.Item("HoCode"), "") & "'"

        ' A `Pt_No` request value overrides the typed ID and locks the box, so the search stays on
        ' that patient.
        If Request("Pt_No") <> "" Then
            txtPatientID.Value = Request("Pt_No")
            txtPatientID.Disabled = True
        Else
            txtPatientID.Disabled = False
        End If

        If txtPatientID.Value.Trim <> "" Then

            Dim ptNo As String
            ' The converted number is written back to the box, and its quotes are doubled so it
            ' stays inside the SQL literal.
            ptNo = objpatientbll.PatientNumberConvert(txtPatientID.Value.Trim)
            txtPatientID.Value = ptNo 'PatientNumberConvert With Leading Zeros
            criteria = criteria & " and RECORDREQUISITION.pt_no like '%" + ptNo.Replace("'", "''") + "%'"
        End If
        If txtPatientName.Value.Trim <> "" Then
            criteria = criteria & " and  upper(trim(PATIENT.PTC_PTNAME)) like '%" & txtPatientName.Value.ToUpper.Replace("'", "''") & "%'"
        End If

        If txtdate.Value <> "" Then
            ' The date is compared as `dd/mm/yyyy` text, so it matches only when `txtdate` holds
            ' exactly that layout.
            criteria = criteria & " and to_char(RECORDREQUISITION.rrd_date,'dd/mm/yyyy') ='" & txtdate.Value.Replace("'", "''") & "'"
        End If

        dt = objMRDchrtIssue.SearchChartIssue(criteria)
        ' Both branches bind the result, so an empty result also clears old rows; only the empty
        ' case adds the warning.
        If dt.Rows.Count > 0 Then
            grdPatients.DataSource = dt
            grdPatients.DataBind()
        Else
            grdPatients.DataSource = dt
            grdPatients.DataBind()
            RunScript("ShowError('Warning','No chart issue found');")
        End If
        RunScript("dateload();")
    End Sub

    Protected Sub grdPatients_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grdPatients.PageIndexChanging
        ' `PageIndex` is set before the search reruns with the current filters, so the rebind
        ' shows the requested page.
        grdPatients.PageIndex = e.NewPageIndex
        SearchAdvance()

    End Sub

    Protected Sub grdPatients_RowDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewRowEventArgs) Handles grdPatients.RowDataBound
        If e.Row.RowType = DataControlRowType.Header Then
            ' The header text of the second grid column depends on the `Callfrom` request value.
            If Request("Callfrom") = "NSChartReq" Then
                grdPatients.Columns(1).HeaderText = "Requested Date"
            Else
                grdPatients.Columns(1).HeaderText = "Issued Date"
            End If
        End If

    End Sub
End Class
