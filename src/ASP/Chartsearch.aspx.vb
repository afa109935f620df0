' Builds the controls and output for a patient chart search page: a form holding a script manager,
' a progress display and a conditionally refreshed update panel, which wraps the search inputs and
' a paged results grid. FrameworkInitialize drives the build by setting the shared string resource
' pointer, assembling the tree through the nested build methods and turning on request validation.
' The first constructor fills the shared fields once, and later instances reuse them. At render
' time, resource-based markup is interleaved with JavaScript-encoded request values, and then the
' form is rendered and the document is closed. Grid cells get their text from data-binding
' handlers that read the current row through Eval.
Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    ''' <summary>
    ''' Page class that inherits its control fields and any event handlers from OP_Chartsearch; the
    ''' fields it assigns (txtdate, grdPatients, UpdatePanel1 and so on) are declared there.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class mrd_chartsearch_aspx
        Inherits Global.OP_Chartsearch
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Set by the first constructor so that the resource read and dependency wrapping run once
        ''' per application domain rather than once per request.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's static markup; FrameworkInitialize points the page at it before any
        ''' CreateResourceBasedLiteralControl or WriteUTF8ResourceString call reads offsets from it.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped file list that ties this page type to its markup and code-behind files,
        ''' registered with each instance in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' Assigned before the shared setup because ReadStringResource and
            ' GetWrappedFileDependencies resolve relative to the page's virtual path.
            Me.AppRelativeVirtualPath = "~/MRD/Chartsearch.aspx"
            ' Only the first instance pays for reading the resource; every later instance skips
            ' this block and uses the cached shared values.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                Dim dependencies(1) As String
                dependencies(0) = "~/MRD/Chartsearch.aspx"
                dependencies(1) = "~/MRD/Chartsearch.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' Set on every instance, outside the one-time block, so each request gets the long
            ' script timeout (measured in seconds).
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False means handlers such as Page_Load are not bound by name, so any page
        ''' event handling must be attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManger1() As ScriptManager
            ' Added to the form ahead of the update panel and progress control, because those
            ' controls look up the page's ScriptManager and require it to appear before them.
            Dim ctrl As ScriptManager = New ScriptManager()
            Me.ScriptManger1 = ctrl
            ctrl.ID = "ScriptManger1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' Static markup shown by the progress control while an async postback is running.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""divLoadStatus"">" & vbCrLf & "                        Processing.. Please Wait..." & vbCrLf & "                    </div>" & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdateProgess1() As UpdateProgress
            Dim ctrl As UpdateProgress = New UpdateProgress()
            Me.UpdateProgess1 = ctrl
            ' No associated panel is set, so this progress template appears for any async postback
            ' on the page.
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
            ctrl.ID = "UpdateProgess1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtdate() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtdate = ctrl
            ' The type attribute is set explicitly so the rendered input stays a plain text box.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.Name = "txtdate"
            ctrl.ID = "txtdate"
            ctrl.Value = ""
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", " Date")
            ' Browsers stop typing at 6 characters, but the server still receives whatever is
            ' posted.
            ctrl.MaxLength = 6
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "color:black!important;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientID() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtPatientID = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.Name = "txtPatientID"
            ctrl.ID = "txtPatientID"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Patient ID")
            ' Patient ID input, limited on the client to 10 characters.
            ctrl.MaxLength = 10
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientName() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtPatientName = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.Name = "txtPatientName"
            ctrl.ID = "txtPatientName"
            ctrl.Value = ""
            ' The placeholder hints that the name search expects at least three characters;
            ' nothing on this control checks it.
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "3 characters")
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnPatientSearch() As Button
            Dim ctrl As Button = New Button()
            Me.btnPatientSearch = ctrl
            ' The stylesheet skin is applied before the explicit properties below, so those
            ' assignments win over skin values.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "btnPatientSearch"
            ctrl.CssClass = "NewButton"
            ' The access key "r" matches the "[Alt+R]" shown in the button text.
            ctrl.AccessKey = "r"
            ctrl.Text = "Search[Alt+R]"
            ' Renders as a real submit input, so pressing Enter in the search fields can submit
            ' through this button.
            ctrl.UseSubmitBehavior = True
            ctrl.ToolTip = "Search "
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnClear() As HtmlButton
            Dim ctrl As HtmlButton = New HtmlButton()
            Me.btnClear = ctrl
            ctrl.ID = "btnClear"
            ' Declared as type "button" so the browser never treats it as a form submit; any
            ' postback must come from script.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("tooltip", "Clear")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    Clear[Alt+C]"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnpage() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnpage = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnpage"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPatientSearch() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.PatientSearch = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "PatientSearch"
            Dim parser As IParserAccessor = ctrl
            ' Static segments are read from the shared resource as consecutive ranges: 0+469=469,
            ' 469+278=747, 747+318=1065, 1065+556=1621, 1621+298=1919. The controls are
            ' interleaved at those boundaries, so changing one length shifts every later offset.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 469, True))
            parser.AddParsedSubObject(__BuildControltxtdate())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(469, 278, True))
            parser.AddParsedSubObject(__BuildControltxtPatientID())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(747, 318, True))
            parser.AddParsedSubObject(__BuildControltxtPatientName())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width:12%;"">" & vbCrLf & "                                  "))
            parser.AddParsedSubObject(__BuildControlbtnPatientSearch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                <td style=""width:12%;"">" & vbCrLf & "                                  " & vbCrLf & "                                      "))
            parser.AddParsedSubObject(__BuildControlbtnClear())
            ' Continues the sequence at 1065, the end of the 747+318 range, and ends at 1621,
            ' where the next segment starts.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1065, 556, True))
            parser.AddParsedSubObject(__BuildControlhdnpage())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1621, 298, True))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As TableItemStyle)
            ' Alternating rows get a fixed 30 pixel height.
            __ctrl.Height = New Unit(30.0, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As PagerSettings)
            ' Numeric page links plus First/Last links; the Next/Prev texts are stored, but this
            ' mode only renders First and Last text links.
            __ctrl.Mode = PagerButtons.NumericFirstLast
            __ctrl.FirstPageText = "First"
            __ctrl.NextPageText = "Next"
            __ctrl.PreviousPageText = "Prev."
            __ctrl.LastPageText = "Last"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "pgr"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As DataBoundLiteralControl
            ' Two static strings around one data-bound slot, rendered as static 0, bound value,
            ' static 1.
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            ' The bound slot stays empty until the row's DataBinding event fires this handler.
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control10
            Return ctrl
        End Function

        ''' <summary>
        ''' Produces the running serial number for the "Sl#" column. For example, on the third page
        ''' (PageIndex 2) the fourth row (DisplayIndex 3) shows 2*15+3+1 = 34.
        ''' </summary>
        Public Sub __DataBind__control10(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' Inside a GridView item template, the binding container is the row, which supplies
            ' DisplayIndex.
            container = CType(target.BindingContainer, IDataItemContainer)
            ' The number runs on across pages: with PageSize 15, the first row of the second page
            ' shows 16. Mono's DataItemIndex counts within the page, as DisplayIndex does.
            target.SetDataBoundString(0, Convert.ToString(Me.grdPatients.PageIndex * Me.grdPatients.PageSize + container.DisplayIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As Control)
            ' Runs once per row when the template is instantiated, so each row gets its own
            ' literal and its own binding handler.
            Dim indexLiteral As DataBoundLiteralControl = __BuildControl__control10()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(indexLiteral)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As TemplateField
            Dim field As TemplateField = New TemplateField()
            ' Bindable template builder with no extract method, so this column only displays data
            ' and returns nothing on two-way binding.
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9), Nothing)
            field.HeaderText = "Sl#"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As BoundField
            Dim field As BoundField = New BoundField()
            ' No header text is set, so this date column renders an empty header cell.
            field.DataField = "RRD_DATES"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As BoundField
            Dim field As BoundField = New BoundField()
            ' Column values come straight from the data source's PT_NO field, with default
            ' formatting.
            field.DataField = "PT_NO"
            field.HeaderText = "Patient ID"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' Static markup opens a hidden input whose data-rrslno attribute is completed by the
            ' bound RR_SLNO value and closed by static string 1.
            ctrl.SetStaticString(0, vbCrLf & "                                        <input id=""rrslno"" type=""hidden"" data-rrslno='")
            ctrl.SetStaticString(1, "' class=""noclass"" />" & vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf __DataBind__control15
            Return ctrl
        End Function

        Public Sub __DataBind__control15(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' Eval resolves RR_SLNO against the current row's data item, so this must run during
            ' row data binding.
            target.SetDataBoundString(0, Convert.ToString(Me.Eval("RR_SLNO"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As Label
            Dim ctrl As Label = New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PTC_PTNAME"
            AddHandler ctrl.DataBinding, AddressOf __DataBinding__control16
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the displayed name as the alias with every dot removed, followed by ". " and the
        ''' name. For example, an alias "Mr." becomes "Mr", so the label shows "Mr. " plus the name;
        ''' an empty alias yields text that begins with ". ".
        ''' </summary>
        Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            ' ToString is called on the alias value directly, while the name is concatenated as an
            ' object; a missing alias field makes Eval throw before any text is set.
            target.Text = Convert.ToString((Me.Eval("SAC_ALIAS").ToString().Replace(".", "") & ". ") & Me.Eval("PTC_PTNAME"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As Control)
            ' The hidden serial input is added before the label, so each name cell carries the
            ' row's RR_SLNO next to the visible name.
            Dim slnoLiteral As DataBoundLiteralControl = __BuildControl__control15()
            Dim nameLabel As Label
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(slnoLiteral)
            nameLabel = __BuildControl__control16()
            parser.AddParsedSubObject(nameLabel)
            ' Trailing whitespace literal that closes the template's markup.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = "PInfoTd"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As TemplateField
            Dim field As TemplateField = New TemplateField()
            ' Uses the same row-level template pattern as the serial column; control14 fills each
            ' name cell.
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control14), Nothing)
            field.HeaderText = "Patient Name"
            ' Header and item styles are configured through helper methods that receive the
            ' field's style objects in place.
            __BuildControl__control17(field.HeaderStyle)
            __BuildControl__control18(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "RRC_DESC"
            field.HeaderText = "Description"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As DataControlFieldCollection)
            ' Column order in the grid follows the Add order: serial, date, patient ID, patient
            ' name, description.
            Dim serialField As TemplateField = __BuildControl__control8()
            __ctrl.Add(serialField)
            Dim dateField As BoundField = __BuildControl__control11()
            __ctrl.Add(dateField)
            Dim patientIdField As BoundField = __BuildControl__control12()
            __ctrl.Add(patientIdField)
            Dim patientNameField As TemplateField = __BuildControl__control13()
            __ctrl.Add(patientNameField)
            Dim descriptionField As BoundField = __BuildControl__control19()
            __ctrl.Add(descriptionField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlgrdPatients() As GridView
            Dim ctrl As GridView = New GridView()
            Me.grdPatients = ctrl
            ' The skin is applied first, so the explicit grid settings below override any skin
            ' values.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "grdPatients"
            ctrl.CssClass = "CommonTable dataTable grdPatient"
            ctrl.BorderStyle = BorderStyle.None
            ctrl.CellPadding = 4
            ctrl.AllowPaging = True
            ' Paging with 15 rows per page; PageSize also feeds the serial number calculation in
            ' __DataBind__control10.
            ctrl.PageSize = 15
            ' Only the five columns added in __BuildControl__control7 appear; data source fields
            ' are not turned into columns automatically.
            ctrl.AutoGenerateColumns = False
            ctrl.GridLines = GridLines.None
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top:0px;")
            ctrl.Width = New Unit(100.0, UnitType.Percentage)
            ' Headers still render when the bound data has no rows, so an empty search shows the
            ' column titles.
            ctrl.ShowHeaderWhenEmpty = True
            __BuildControl__control4(ctrl.AlternatingRowStyle)
            __BuildControl__control5(ctrl.PagerSettings)
            __BuildControl__control6(ctrl.PagerStyle)
            __BuildControl__control7(ctrl.Columns)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlSearchListDiv() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.SearchListDiv = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "SearchListDiv"
            ' The results container grows with its content and scrolls when it overflows.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: auto; margin-top:5px;  overflow: auto;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            parser.AddParsedSubObject(__BuildControlgrdPatients())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            ' The search inputs come before the results list inside the update panel's template,
            ' so both are re-rendered together on a partial refresh.
            parser.AddParsedSubObject(__BuildControlPatientSearch())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <!--End of Search Div-->" & vbCrLf & "                    "))
            parser.AddParsedSubObject(__BuildControlSearchListDiv())
            ' Static markup that closes the elements opened around the search and results
            ' sections.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                " & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As AsyncPostBackTrigger
            Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            ' The trigger refers to the search button by ID within the same naming scope, so
            ' renaming btnPatientSearch requires changing this string too.
            trigger.ControlID = "btnPatientSearch"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As AsyncPostBackTrigger
            Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            trigger.ControlID = "btnClear"
            ' HtmlButton raises ServerClick rather than Click, so the trigger listens for that
            ' event name.
            trigger.EventName = "ServerClick"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim searchTrigger As AsyncPostBackTrigger = __BuildControl__control21()
            __ctrl.Add(searchTrigger)
            Dim clearTrigger As AsyncPostBackTrigger = __BuildControl__control22()
            __ctrl.Add(clearTrigger)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As UpdatePanel = New UpdatePanel()
            Me.UpdatePanel1 = ctrl
            ' The content template is built by __BuildControl__control3 when the panel creates its
            ' contents, not at this point.
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control3))
            ctrl.ID = "UpdatePanel1"
            ' In Conditional mode the panel re-renders only for its triggers, postbacks from its
            ' own child controls, or an explicit Update call, instead of on every async postback.
            ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
            ' Registers the search and clear buttons as async postback triggers for this panel.
            __BuildControl__control20(ctrl.Triggers)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlfrmPatientSearch() As HtmlForm
            Dim ctrl As HtmlForm = New HtmlForm()
            Me.frmPatientSearch = ctrl
            ctrl.ID = "frmPatientSearch"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            ' The script manager is the first control in the form, ahead of the progress control
            ' and panel that depend on it.
            parser.AddParsedSubObject(__BuildControlScriptManger1())
            ' Continues the resource ranges at 1919 with a 593-character segment, ending at 2512,
            ' where rendering in __Render__control1 resumes.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1919, 593, True))
            parser.AddParsedSubObject(__BuildControlUpdateProgess1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         " & vbCrLf & "            "))
            parser.AddParsedSubObject(__BuildControlUpdatePanel1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                  </div>" & vbCrLf & "    " & vbCrLf & vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As mrd_chartsearch_aspx)
            ' Culture is initialized before any control is built, so culture-sensitive conversions
            ' during the build and binding use the request's culture.
            Me.InitializeCulture()
            Dim parser As IParserAccessor = __ctrl
            ' The form is the only child added to the page, which is why the render method can
            ' take it as Controls(0).
            parser.AddParsedSubObject(__BuildControlfrmPatientSearch())
            ' Rendering is replaced by __Render__control1, which writes the page markup around the
            ' form instead of the default child rendering.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control1))
        End Sub

        ''' <summary>
        ''' Writes the document in a fixed order: resource markup from offset 2512 through 13302 in
        ''' consecutive ranges, request values placed inside script string literals, then the form,
        ''' then the closing tags.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 2512, 2063, True)
            ' Request looks the key up across query string, form, cookies and server variables;
            ' JavaScriptStringEncode escapes quotes and control characters so the value stays
            ' inside its single-quoted literal, and a missing key gives an empty string.
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("Popup")))
            Me.WriteUTF8ResourceString(__w, 4575, 2250, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("Callfrom")))
            ' The written text closes the preceding literal and compares it with "NSChartReq" in
            ' the emitted script.
            __w.Write("' == ""NSChartReq"") {" & vbCrLf & "                    if ('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("PageFrom")))
            Me.WriteUTF8ResourceString(__w, 6825, 430, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("Pt_No")))
            __w.Write("' + ""&CallFrom="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("PageFrom")))
            ' Resource segment 7255+1691 ends at 8946, where the next resource write begins.
            Me.WriteUTF8ResourceString(__w, 7255, 1691, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("Callfrom")))
            __w.Write("' == ""NSChartReq"") {" & vbCrLf & vbCrLf & "                    if ('")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("PageFrom")))
            ' Emitted script that tears down the parent window's search dialog when PageFrom is
            ' "PAM"; the line after it in the output is a script comment that still receives the
            ' encoded values.
            __w.Write("' == ""PAM"") {" & vbCrLf & "                        window.parent.$('#ifrmSearch').dialog('destroy');" & vbCrLf & "                        // window.parent.parent.frames.$('#CallingPageDiv').attr('src', ""../NS/NSChartRequistion.aspx?from=ChartSearch"" + ""&Pt_No="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("Pt_No")))
            __w.Write("' + ""&CallFrom="" + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("PageFrom")))
            __w.Write("' + '&Module=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("Module")))
            ' 8946+289 ends at 9235, and the final segment of 4067 characters runs to 13302.
            Me.WriteUTF8ResourceString(__w, 8946, 289, True)
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("PageFrom")))
            __w.Write("' + '&Module=' + '")
            __w.Write(HttpUtility.JavaScriptStringEncode(Me.Request("Module")))
            Me.WriteUTF8ResourceString(__w, 9235, 4067, True)
            ' Renders the form at this point in the output, so every control built in the tree
            ' appears between the resource markup and the closing tags.
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Must precede the tree build, because the build reads resource offsets through this
            ' pointer.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Links this instance to the page's source files so that changes to them invalidate
            ' the cached page.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so later reads of form, query string or cookie values
            ' (including those in the render method) throw if they contain markup-like input.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a fixed value, so every instance of this page type reports the same hash.
            Return 2035482401
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' Delegates directly to the base page's request pipeline, which runs
            ' FrameworkInitialize and the page lifecycle.
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
