' Builds the server control tree for a page that lists recalled kits: a head with stylesheets and
' stored markup, then a form holding a ScriptManager, a progress banner, an outer UpdatePanel with
' From and To inputs and a Search button, and an inner UpdatePanel that wraps a paged GridView of
' recall rows. FrameworkInitialize drives the build: it points the page at the shared string
' resource, then __BuildControlTree calls the builder functions top-down. Each builder creates one
' control, stores it in the matching page field and adds it to its parent in document order. The
' shared fields are filled once by the first constructor and reused by later instances, while
' template builders for the banner, panels and serial-number column run only when those controls
' instantiate their templates.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' Page class that adds the control-building layer on top of CSSD_RecalledKitsfromCSSD; fields
    ''' such as grdResults, txtFrom and form1 are assigned here but are not declared in this class,
    ''' so they come from that base class and are what its code works with.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class cssd_recalledkitsfromcssd_aspx
        Inherits Global.CSSD_RecalledKitsfromCSSD
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared by every instance, so the resource read and dependency list happen once per
        ''' application domain rather than once per request; it is set only after both other shared
        ''' fields are filled.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's stored markup; each CreateResourceBasedLiteralControl call below reads
        ''' a slice of it by offset and length, so FrameworkInitialize must register it before the
        ''' tree is built.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the two page files from the constructor, attached to each instance in
        ''' FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/CSSD/RecalledKitsfromCSSD.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' A VB array declared with upper bound 1 has two elements, indexes 0 and 1, one
                ' for each file path below.
                Dim dependencies(1) As String
                dependencies(0) = "~/CSSD/RecalledKitsfromCSSD.aspx"
                dependencies(1) = "~/CSSD/RecalledKitsfromCSSD.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' Runs for every instance, unlike the one-time block above; ScriptTimeout is measured
            ' in seconds.
            Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False means handlers such as Page_Load are not hooked up by name, so page
        ''' events run only if they are attached explicitly with Handles or AddHandler.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlMeta
            Dim meta As New HtmlMeta()
            ' HtmlMeta has no charset property, so the attribute is written directly and rendered
            ' as given.
            DirectCast(meta, IAttributeAccessor).SetAttribute("charset", "utf-8")
            Return meta
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlTitle
            Dim title As New HtmlTitle()
            Dim parser As IParserAccessor = title
            parser.AddParsedSubObject(New LiteralControl("Marked Recll Kits"))
            Return title
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            ' The relative href climbs out of the page's CSSD folder, so it resolves to the CSS
            ' folder at the application root.
            link.Href = "../CSS/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/EMRPatientRecord.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/jquery-DT-pagination.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            ' Children are added in exact render order, with stored markup slices placed between
            ' the links. The slices are contiguous: 0 plus 349 ends at 349, 349 plus 352 ends at
            ' 701, and 701 plus 2384 ends at 3085, where the form's first slice begins. Reordering
            ' calls would break that sequence.
            Dim head As New HtmlHead("head")
            Dim meta As HtmlMeta = __BuildControl__control3()
            Dim title As HtmlTitle
            Dim styleLink As HtmlLink, recordLink As HtmlLink, jqueryUiLink As HtmlLink, paginationLink As HtmlLink
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(meta)
            title = __BuildControl__control4()
            parser.AddParsedSubObject(title)
            styleLink = __BuildControl__control5()
            parser.AddParsedSubObject(styleLink)
            recordLink = __BuildControl__control6()
            parser.AddParsedSubObject(recordLink)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 349, True))
            jqueryUiLink = __BuildControl__control7()
            parser.AddParsedSubObject(jqueryUiLink)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(349, 352, True))
            paginationLink = __BuildControl__control8()
            parser.AddParsedSubObject(paginationLink)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(701, 2384, True))
            Return head
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ' Storing the control in the page field before returning lets page code reach it as
            ' ScriptManager1; every builder below follows the same pattern.
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            ' Markup shown by the UpdateProgress while an asynchronous postback is pending.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress1() As UpdateProgress
            Dim progress As New UpdateProgress()
            updateProgress1 = progress
            ' The template is only a delegate here; __BuildControl__control9 runs when the
            ' UpdateProgress instantiates its template, not while the tree is built.
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
            progress.ID = "updateProgress1"
            Return progress
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtFrom() As HtmlInputText
            Dim input As New HtmlInputText()
            txtFrom = input
            input.TemplateControl = Me
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "input_type_tble7")
            input.Name = "txtFrom"
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "From")
            ' An empty readonly attribute still renders as readonly, so the browser blocks typing
            ' in the box.
            DirectCast(input, IAttributeAccessor).SetAttribute("readonly", "")
            ' Ten characters is exactly the length of a value in the dd/MM/yyyy form used by the
            ' grid's date column.
            input.MaxLength = 10
            input.ID = "txtFrom"
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "font-size: 12px; text-align: left; width: 50%; color: black;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtTo() As HtmlInputText
            Dim input As New HtmlInputText()
            txtTo = input
            input.TemplateControl = Me
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "input_type_tble7")
            input.Name = "txtTo"
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "To")
            DirectCast(input, IAttributeAccessor).SetAttribute("readonly", "")
            input.MaxLength = 10
            input.ID = "txtTo"
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "font-size: 12px; text-align: left; width: 50%; color: black;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearch() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btnSearch = button
            button.TemplateControl = Me
            ' Rendered as a plain button, so clicking it does not submit the form by itself.
            DirectCast(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnSearch"
            ' The access key R matches the Alt+R hint in the button's caption.
            DirectCast(button, IAttributeAccessor).SetAttribute("accesskey", "R")
            DirectCast(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            button.Value = "Search[Alt+R]"
            DirectCast(button, IAttributeAccessor).SetAttribute("style", "height:30px;width:100px; float: right;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal ctrl As TableItemStyle)
            ctrl.CssClass = "even"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal ctrl As TableItemStyle)
            ctrl.CssClass = "odd"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal ctrl As TableItemStyle)
            ctrl.CssClass = "Header"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal ctrl As PagerSettings)
            ' NumericFirstLast shows numbered page links plus First and Last, so the Next and Prev
            ' texts set below are not shown in this mode.
            ctrl.Mode = PagerButtons.NumericFirstLast
            ctrl.FirstPageText = "First"
            ctrl.NextPageText = "Next"
            ctrl.PreviousPageText = "Prev."
            ctrl.LastPageText = "Last"
            ctrl.Position = PagerPosition.Bottom
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal ctrl As TableItemStyle)
            ctrl.CssClass = "pgr"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As Label
            Dim lbl As New Label()
            lbl.TemplateControl = Me
            ' Applies any matching skin from the page's StyleSheetTheme before the ID and other
            ' properties are set.
            lbl.ApplyStyleSheetSkin(Me)
            lbl.ID = "lblSlno"
            ' The handler runs once for each row's label when grdResults binds its data, which is
            ' after the row has been added to the grid.
            AddHandler lbl.DataBinding, AddressOf __DataBinding__control21
            Return lbl
        End Function

        ''' <summary>
        ''' Fills the Sl# cell with a running number across pages rather than a per-page count.
        ''' </summary>
        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim lbl As Label = DirectCast(sender, Label)
            ' The label sits directly inside the item template, so its binding container is the
            ' GridViewRow; any other container would make DirectCast throw InvalidCastException.
            container = DirectCast(lbl.BindingContainer, IDataItemContainer)
            ' The row's place on its page, after the rows of the pages before it (Mono's GridView
            ' counts DataItemIndex from each page's start). With a PageSize of 10, the first row
            ' of page 2 shows 11.
            lbl.Text = Convert.ToString(grdResults.PageIndex * grdResults.PageSize + container.DisplayIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal ctrl As Control)
            Dim lbl As Label
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            lbl = __BuildControl__control21()
            parser.AddParsedSubObject(lbl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As TemplateField
            Dim field As New TemplateField()
            ' The second argument is Nothing, so this template has no two-way binding and gives
            ' back no values when rows are updated.
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control20), Nothing)
            field.HeaderText = "Sl#"
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As BoundField
            Dim field As New BoundField()
            ' Each DataField must name a column of the bound data; a missing column makes the
            ' BoundField throw while the row binds.
            field.DataField = "ITC_DESC"
            field.HeaderText = "Item Name"
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As BoundField
            Dim field As New BoundField()
            field.DataField = "ITC_BATCHNO"
            field.HeaderText = "Batch Number"
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As BoundField
            Dim field As New BoundField()
            field.DataField = "OUC_DESC"
            field.HeaderText = "Outlet"
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As BoundField
            Dim field As New BoundField()
            field.DataField = "RKC_RECALLREASON"
            field.HeaderText = "Recalled Reason"
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As BoundField
            Dim field As New BoundField()
            field.DataField = "RKD_RECALLDATE"
            field.HeaderText = "Recalled Date"
            ' The format applies only when the value is a date type; with a DateTime it renders as
            ' day, month and four-digit year separated by slashes, while a string value passes
            ' through unchanged.
            field.DataFormatString = "{0:dd/MM/yyyy}"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            Return field
        End Function

        ''' <summary>
        ''' Columns appear in the order they are added: Sl#, Item Name, Batch Number, Outlet,
        ''' Recalled Reason, Recalled Date.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal ctrl As DataControlFieldCollection)
            Dim slNoField As TemplateField = __BuildControl__control19()
            ctrl.Add(slNoField)
            Dim itemField As BoundField = __BuildControl__control22()
            ctrl.Add(itemField)
            Dim batchField As BoundField = __BuildControl__control23()
            ctrl.Add(batchField)
            Dim outletField As BoundField = __BuildControl__control24()
            ctrl.Add(outletField)
            Dim reasonField As BoundField = __BuildControl__control25()
            ctrl.Add(reasonField)
            Dim dateField As BoundField = __BuildControl__control26()
            ctrl.Add(dateField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlgrdResults() As GridView
            Dim grid As New GridView()
            grdResults = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdResults"
            grid.CssClass = "CommonTable"
            grid.AutoGenerateColumns = False
            grid.BorderStyle = BorderStyle.None
            grid.CellSpacing = 2
            grid.CellPadding = 0
            ' When the grid is bound through DataSource rather than a data source control, paging
            ' raises PageIndexChanging, which must be handled or the grid throws when a page link
            ' is clicked.
            grid.AllowPaging = True
            grid.GridLines = GridLines.None
            grid.Width = New Unit(100.0R, UnitType.Percentage)
            grid.PageSize = 10
            ' Rows count from index 0, so the first row (index 0) takes RowStyle "odd" and the
            ' second takes AlternatingRowStyle "even", matching displayed serial numbers 1 and 2.
            __BuildControl__control13(grid.AlternatingRowStyle)
            __BuildControl__control14(grid.RowStyle)
            __BuildControl__control15(grid.HeaderStyle)
            __BuildControl__control16(grid.PagerSettings)
            __BuildControl__control17(grid.PagerStyle)
            __BuildControl__control18(grid.Columns)
            Return grid
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivItemSelection() As HtmlGenericControl
            Dim div As New HtmlGenericControl("div")
            divItemSelection = div
            div.TemplateControl = Me
            div.ID = "divItemSelection"
            DirectCast(div, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
            ' The negative top margin pulls the grid container up by 40 pixels over the content
            ' above it.
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "margin-top: -40px; overflow: auto; padding-top: 10px;")
            Dim grid As GridView
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            grid = __BuildControlgrdResults()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal ctrl As Control)
            Dim div As HtmlGenericControl
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            div = __BuildControldivItemSelection()
            parser.AddParsedSubObject(div)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdPanel1() As UpdatePanel
            ' Inner panel kept in updPanel1; a partial postback that refreshes it re-renders only
            ' the grid container, leaving the date inputs and button outside it untouched.
            Dim panel As New UpdatePanel()
            updPanel1 = panel
            panel.TemplateControl = Me
            ' The grid and its container are created only when this panel instantiates its content
            ' template, which happens while the outer panel's template builds.
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control12))
            panel.ID = "updPanel1"
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal ctrl As Control)
            Dim fromInput As HtmlInputText, toInput As HtmlInputText
            Dim searchButton As HtmlInputButton
            Dim panel As UpdatePanel
            Dim parser As IParserAccessor = ctrl
            ' Stored markup slice from offset 3085, length 561, which opens the search row before
            ' the From input.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3085, 561, True))
            fromInput = __BuildControltxtFrom()
            parser.AddParsedSubObject(fromInput)
            ' Closes the From cell, adds the "To" caption cell and opens the cell for the second
            ' input.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </td>" & vbCrLf & "                    <td style="" "">To" & vbCrLf & "                    </td>" & vbCrLf & "                    <td>" & vbCrLf & "                        "))
            toInput = __BuildControltxtTo()
            parser.AddParsedSubObject(toInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </td>" & vbCrLf & "                    <td>" & vbCrLf & "                        "))
            searchButton = __BuildControlbtnSearch()
            parser.AddParsedSubObject(searchButton)
            ' Slice 3646 plus 438 ends at 4084, exactly where the form's first slice begins, so
            ' the resource is consumed in document order.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3646, 438, True))
            panel = __BuildControlupdPanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & vbCrLf & vbCrLf & "                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As UpdatePanel
            ' The outer panel is given no ID and is not stored in a field, so page code can reach
            ' it only by walking the control tree.
            Dim panel As New UpdatePanel()
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11))
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCallingPageDiv() As HtmlGenericControl
            ' An iframe built as a generic control and hidden with display none; nothing here sets
            ' its source.
            Dim frame As New HtmlGenericControl("iframe")
            CallingPageDiv = frame
            frame.ID = "CallingPageDiv"
            DirectCast(frame, IAttributeAccessor).SetAttribute("style", "max-width: 100%; display: none;")
            Return frame
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim panel As UpdatePanel
            Dim frame As HtmlGenericControl
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            manager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            ' Stored markup slice from 4084, length 529, placed between the ScriptManager and the
            ' progress banner; the ScriptManager must come first because UpdatePanel and
            ' UpdateProgress require one on the page.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4084, 529, True))
            progress = __BuildControlupdateProgress1()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "           <div id=""SummaryDiv"" style=""height: auto;width:auto; padding:3px;margin-top: 37px;box-sizing:border-box;"" >" & vbCrLf & "                   "))
            panel = __BuildControl__control10()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "               </div>" & vbCrLf & "              "))
            frame = __BuildControlCallingPageDiv()
            parser.AddParsedSubObject(frame)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal ctrl As cssd_recalledkitsfromcssd_aspx)
            ' Runs before any control is created, so culture settings are in place before later
            ' data binding formats values such as the serial number with CurrentCulture.
            InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = ctrl
            ' Literal text before the head, including the doctype, emitted as the page's first
            ' child.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html>" & vbCrLf))
            head = __BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body style=""overflow: hidden;"">" & vbCrLf & "    "))
            form = __BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base setup runs first; the string resource and the tree are added on top of it.
            MyBase.FrameworkInitialize()
            ' Must precede __BuildControlTree, because every CreateResourceBasedLiteralControl
            ' call reads its slice from this resource.
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            ' Ties this instance to the two files listed in the constructor.
            AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so reading form, query string or cookie values that
            ' look like markup raises HttpRequestValidationException.
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' A fixed value returned for every instance of this page type, so view state written
            ' by one request is accepted by the next.
            Return -696250410
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' Handing the request to the base class runs the normal page life cycle, including
            ' FrameworkInitialize above.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
