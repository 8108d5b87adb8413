Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' Purchase order list page for one pharmacy store. It builds the page's controls in code: date
    ''' and item filters, a repeater with one row per order, the summary counters per status, and a
    ''' hidden mail panel. The item-template bindings below decide per row which marks and action
    ''' buttons appear.
    ''' </summary>
    Public Class pharmacystore_purchaseorderlist_aspx
        Inherits Global.PharmacyStore_Default
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared across every instance of the page type, so it is set by the first instance built
        ''' in the application domain and stays True afterwards. Because it is assigned only after
        ''' both shared fields below are filled, an exception from ReadStringResource or
        ''' GetWrappedFileDependencies leaves it False, and the next constructor call simply tries
        ''' the whole setup again.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the object returned by ReadStringResource. FrameworkInitialize hands it to
        ''' SetStringResourcePointer on every request, and every WriteUTF8ResourceString and
        ''' CreateResourceBasedLiteralControl call in this class reads its offset and length from
        ''' that same resource.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped form of the eight dependency paths built in the constructor. It is registered
        ''' again on each request by AddWrappedFileDependencies at the end of FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' The constructor sets the per-instance virtual path on every call, while the shared
        ''' resource and dependency list are filled only when __initialized is still False.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            ' An instance property, so unlike the shared fields it is assigned for every request.
            ' It names the same file as dependencies(0), and both must change together if the page
            ' moves.
            Me.AppRelativeVirtualPath = "~/PharmacyStore/PurchaseOrderList.aspx"
            ' The resource and the dependency list are loaded once and shared by every instance of
            ' the page. The dependency list covers the master, both user controls and the
            ' code-behind, so a change to any of them invalidates this page.
            If Not __initialized Then
                ' Read once and kept in the shared field. All the resource offsets used later in
                ' rendering and in the template builders count from the start of this one
                ' resource.
                __stringResource = Me.ReadStringResource()
                ' Index bound 7 means eight entries (0 to 7). Adding a dependency needs a larger
                ' bound.
                Dim dependencies(7) As String
                ' Entry 0 is the page markup itself. Entries 1 to 6 cover the master page and the
                ' two user controls, each with its code file, and entry 7 is the code-behind.
                dependencies(0) = "~/PharmacyStore/PurchaseOrderList.aspx"
                dependencies(1) = "~/PharmacyStore/PharmacyStore.master"
                dependencies(2) = "~/PharmacyStore/PharmacyStore.master.vb"
                dependencies(3) = "~/UIComponents/Alerts.ascx"
                dependencies(4) = "~/UIComponents/Alerts.ascx.vb"
                dependencies(5) = "~/UIComponents/ToolBar.ascx"
                dependencies(6) = "~/UIComponents/ToolBar.ascx.vb"
                dependencies(7) = "~/PharmacyStore/PurchaseOrderList.aspx.vb"
                ' The local array is only input here. After this call only the wrapped result is
                ' kept, so changing the array later would have no effect.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' Setting the flag last is what makes a failed setup retry rather than leave the
                ' shared fields half filled for every later instance.
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' Returning False means Page_Load and similar methods are not wired up by name. Handlers
        ''' must be attached explicitly in the code-behind or they never run.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' This builder adds no child controls to the Masterhead placeholder. It installs a render
        ''' delegate, so that placeholder's whole output is written by __RenderContent1 each time
        ''' the page renders, and the dates and store counter are worked out afresh on every
        ''' request, including partial postbacks that render the head.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal ctrl As Control)
            ' The delegate is called with the writer at render time. No server controls exist in
            ' this placeholder, so nothing in it takes part in view state or postback data.
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderContent1))
        End Sub

        ''' <summary>
        ''' Writes the head content: resource markup with today's dates and the store counter
        ''' spliced into the script.
        ''' </summary>
        Private Sub __RenderContent1(ByVal writer As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Static markup is read from the string resource in consecutive chunks, and each chunk
            ' starts where the previous one ended: 0+4761=4761, 4761+15533=20294,
            ' 20294+25851=46145, which is where the header template chunk begins. Every later
            ' offset continues the same chain (…, 54300+5144=59444, 59444+1061=60505), so changing
            ' one chunk's length means shifting every offset after it.
            Me.WriteUTF8ResourceString(writer, 0, 4761, True)
            ' The dates come from the server clock, not the client's. "MMM" gives the current
            ' culture's month abbreviation. The "/" in "dd/MM/yyyy" is a custom-format separator
            ' that .NET replaces with the culture's date separator, so the value written into
            ' #txtSelectedDate follows the thread culture.
            writer.Write(DateTime.Today.ToString("dd MMM yyyy"))
            ' The first resource chunk ends inside an open script string. The long date written
            ' above completes that string, this literal closes it and opens the argument of the
            ' .val call, and the short date written next fills it. The next resource chunk must
            ' therefore start by closing that quote.
            writer.Write("');" & vbCrLf & vbCrLf & "            $('#txtSelectedDate').val('")
            writer.Write(DateTime.Today.ToString("dd/MM/yyyy"))
            ' Resumes exactly where the first chunk stopped. This chunk ends at the point in the
            ' script where the session value is inserted, so the counter lands between this chunk
            ' and the one that follows.
            Me.WriteUTF8ResourceString(writer, 4761, 15533, True)
            ' The session value is written as-is into the surrounding script. If the
            ' "StoreCounter" key is missing, Write(Nothing) writes no characters there.
            writer.Write(Session("StoreCounter"))
            Me.WriteUTF8ResourceString(writer, 20294, 25851, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtCancelReason() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ' Each page-level builder creates its control, stores it in the page field of the same
            ' name, and then configures it. This is how the code-behind reaches the control
            ' through the field once the tree is built. The field holds the instance created for
            ' the current request.
            txtCancelReason = ctrl
            ' TemplateControl ties the control to this page. Relative paths and template lookups
            ' made by the control are then resolved against this page.
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtCancelReason"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 63%;")
            ' The cancel reason is limited to 50 characters in the browser.
            ctrl.MaxLength = 50
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlddlCancelreason() As DropDownList
            Dim ctrl As New DropDownList()
            ddlCancelreason = ctrl
            ctrl.TemplateControl = Me
            ' Only the WebControls in this class, the drop-down and the seven radio buttons,
            ' receive ApplyStyleSheetSkin. The Html controls are not skinnable and get no such
            ' call.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ddlCancelreason"
            ' Controls with Visible False are not rendered at all, so the list is unreachable from
            ' script until the server makes it visible.
            ctrl.Visible = False
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 70%; float: left; padding: 1px;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            ' This is the body of UpdateProgress1's ProgressTemplate. It is only a static literal,
            ' so the message cannot be changed per request without changing the literal itself.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div style=""top: 30px;"" class=""divNormalMessage"">" & vbCrLf & "                Processing.. Please Wait..." & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdateProgress1() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            UpdateProgress1 = ctrl
            ctrl.TemplateControl = Me
            ' The template is a delegate. The message controls are created when UpdateProgress1
            ' instantiates its template, not while this builder runs.
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ctrl.ID = "UpdateProgress1"
            ' The progress message is tied to UpdatePanel2 postbacks by ID, so renaming that panel
            ' silences it.
            ctrl.AssociatedUpdatePanelID = "UpdatePanel2"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnCounterChange() As HtmlInputText
            ' Despite its name, this is a text input. Hiding it with CSS does not stop the browser
            ' from submitting its value with the form, so script can pass a value to the server
            ' through it.
            Dim ctrl As New HtmlInputText()
            btnCounterChange = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnCounterChange"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidPoSlno() As HtmlInputHidden
            ' The hidden fields built from here down to hidMailid only carry values between script
            ' and server. Whatever script writes into one of them is what the server sees as its
            ' Value on the next postback. These fields are not reset on postback, because the
            ' posted value replaces the value set here.
            Dim ctrl As New HtmlInputHidden()
            hidPoSlno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidPoSlno"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidpono() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidpono = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidpono"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidname() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidname = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidname"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidtype() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidtype = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidtype"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidamount() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidamount = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidamount"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidexpdate() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidexpdate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidexpdate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidpodate() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidpodate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidpodate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidCancelParam() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidCancelParam = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidCancelParam"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidcancelreason() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidcancelreason = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidcancelreason"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidApprrequired() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ' The print and e-mail bindings compare this value with "N" and "Y". Until it is set
            ' it is empty, which matches neither. In that state a row needs a stored approver for
            ' the first clause of those tests, and the print-after-approval clause stays off.
            hidApprrequired = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidApprrequired"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnPrintAfterApproval() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnPrintAfterApproval = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnPrintAfterApproval"
            ' Starts as "N". Only "Y" together with hidApprrequired "Y" lets print and e-mail show
            ' on orders without a final approval.
            ctrl.Value = "N"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidMailBody() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidMailBody = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidMailBody"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidMailid() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hidMailid = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidMailid"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpan1() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("span")
            Span1 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Span1"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "UserName")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px; padding-right: 25px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("From"))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtFrmDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtFrmDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' The script targets the client ID "DoctorContentPlaceHolder_txtFrmDate", which is the
            ' content placeholder ID plus "_" plus the control ID. UpdatePanel is not a naming
            ' container, so it adds nothing to the ID. Renaming the placeholder or the input
            ' breaks the calendar.
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('DoctorContentPlaceHolder_txtFrmDate', 'ddmmyyyy')")
            ' Readonly keeps typing out while still posting the value back, so the date can only
            ' come from the calendar.
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px;")
            ctrl.ID = "txtFrmDate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpan2() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("span")
            Span2 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "Span2"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "UserName")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px; padding-right: 25px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("To"))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtToDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtToDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' Same client-ID dependency as the From date.
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('DoctorContentPlaceHolder_txtToDate', 'ddmmyyyy')")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px;")
            ctrl.ID = "txtToDate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnShow() As HtmlInputButton
            ' Type "button" means the browser does not submit the form on a click by itself. A
            ' click only reaches the server if script or a bound handler raises the postback.
            Dim ctrl As New HtmlInputButton()
            btnShow = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnShow"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            ' The access key R matches the "[Alt+R]" shown on the button.
            CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "R")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "3")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px; height: 26px; margin-left: 6px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Click to view the list")
            ' This button has an accesskey, and its label advertises it, so keyboard users can
            ' press the listed shortcut to run the search.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.Value = "Search [Alt+R]"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtItemSearch() As HtmlInputText
            ' A plain text input. Its posted value reaches the server on each postback together
            ' with hdnItemcode, which is built a little further down in the same panel.
            Dim ctrl As New HtmlInputText()
            txtItemSearch = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtItemSearch"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Search Item")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnItemcode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnItemcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnItemcode"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlTableCell
            ' Passing "th" to the constructor makes the cell render as a header cell. Without the
            ' argument an HtmlTableCell renders as td.
            Dim ctrl As New HtmlTableCell("th")
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center;")
            ' This header cell has an ID but no page field, so it can only be reached through the
            ' header item.
            ctrl.ID = "thPrint"
            Dim parser As IParserAccessor = ctrl
            ' The non-breaking space gives the header cell content, so it does not render as an
            ' empty tag.
            parser.AddParsedSubObject(New LiteralControl("&nbsp;"))
            Return ctrl
        End Function

        ''' <summary>
        ''' This is the header template. It places two resource chunks around the print header cell.
        ''' 46145+2142=48287 is where the second chunk starts, and 48287+293=48580 is where the item
        ''' template's resource chunk begins. Changing either length shifts the item chunk and every
        ''' offset after it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(46145, 2142, True))
            parser.AddParsedSubObject(Me.__BuildControl__control5())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(48287, 293, True))
        End Sub

        ''' <summary>
        ''' Like every builder called from the item template, this runs once for each repeater item.
        ''' Each row therefore gets its own control and its own DataBinding handler.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As DataBoundLiteralControl
            ' The control holds two static strings around one bound value, the row number.
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' Every row opens its tr in this literal. The last static string of
            ' __BuildControl__control16 closes it, so the controls added between those two points
            ' by __BuildControl__control6 must keep the cell markup balanced.
            ctrl.SetStaticString(0, vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td class=""ViewPO"" '>" & vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                            ")
            ' DataBinding is raised for this row's instance when the repeater binds that item. The
            ' handler then reads that item's index, not a shared counter.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control7
            Return ctrl
        End Function

        Public Sub __DataBind__control7(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' In an item template, the BindingContainer is the RepeaterItem that holds the row.
            ' The cast would fail if these controls were placed under some other container.
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' ItemIndex is zero-based, so the first row is numbered 1.
            target.SetDataBoundString(0, System.Convert.ToString(Container.ItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlInputHidden
            ' Row controls are not stored in page fields, because there is one instance per item.
            ' Code reaches them through each RepeaterItem's controls instead.
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' This reuses the page-level ID "hidPoSlno". Each RepeaterItem is its own naming
            ' container, so the rendered IDs stay unique per row and do not collide with the page
            ' field.
            ctrl.ID = "hidPoSlno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control8
            Return ctrl
        End Function

        Public Sub __DataBinding__control8(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' DataItem is an Object, so ("poc_slno") is a late-bound default-property lookup. A
            ' misspelled or missing column fails only when the row binds. Convert.ToString turns
            ' DBNull into an empty string, so a null poc_slno leaves the hidden value empty rather
            ' than failing.
            target.Value = System.Convert.ToString(Container.DataItem("poc_slno"), CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As DataBoundLiteralControl
            ' The control holds 31 static strings and 30 bound values. Static string i is written
            ' before bound value i, and static string 30 closes the fragment, so adding a bound
            ' value means adding a static string too.
            Dim ctrl As New DataBoundLiteralControl(31, 30)
            ctrl.TemplateControl = Me
            ' Static strings 0 and 1 wrap bound value 0 inside the single-quoted data-pono
            ' attribute. Static strings 1 and 2 then wrap bound value 1 as the visible cell text.
            ctrl.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"" id=""tdPono""  data-pono='")
            ctrl.SetStaticString(1, "'>" & vbCrLf & "                                            ")
            ctrl.SetStaticString(2, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"">" & vbCrLf & "                                            ")
            ' The supplier cell takes three bound values. Value 3 fills the title attribute opened
            ' at the end of this string, value 4 fills data-supplierEmail, and value 5, after
            ' static string 5, is the visible text.
            ctrl.SetStaticString(3, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"" id=""tdSupplier""  title='")
            ctrl.SetStaticString(4, "' data-supplierEmail='")
            ctrl.SetStaticString(5, "' >" & vbCrLf & "                                            ")
            ctrl.SetStaticString(6, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"" title='")
            ctrl.SetStaticString(7, "'>" & vbCrLf & "                                            ")
            ctrl.SetStaticString(8, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"" >" & vbCrLf & "                                            ")
            ctrl.SetStaticString(9, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO""  title='")
            ctrl.SetStaticString(10, "'>" & vbCrLf & "                                            ")
            ctrl.SetStaticString(11, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"" style="" text-align: right;padding-right:1%;"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(12, vbCrLf & "                                        </td>" & vbCrLf & "                                      " & vbCrLf & "                                        <td class=""ViewPO""  >" & vbCrLf & "                                            ")
            ctrl.SetStaticString(13, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"">" & vbCrLf & "                                            ")
            ctrl.SetStaticString(14, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"" >" & vbCrLf & "                                            ")
            ' This string ends with "<div " and no closing bracket. Bound value 15, either an
            ' inline style or an empty string, is written inside that tag, and static string 16
            ' supplies the class and the ">" that finish it.
            ctrl.SetStaticString(15, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""ViewPO"" >" & vbCrLf & vbCrLf & "                                         <table cellpadding=""0"" cellspacing=""0"" style=""text-align:center;"">" & vbCrLf & "                                            <tr>" & vbCrLf & "                                            <td>" & vbCrLf & vbCrLf & vbCrLf & "                                            <div ")
            ctrl.SetStaticString(16, vbCrLf & "                                                class=""LGShadow Cancel Legend btnCancel"">" & vbCrLf & "                                                CN" & vbCrLf & "                                            </div>" & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & vbCrLf & "                                            <div ")
            ' The class attribute is left open, so bound value 17 adds exactly one class name to
            ' this list. Static string 18 closes the quote and the tag, and bound value 18 then
            ' becomes the div's text.
            ctrl.SetStaticString(17, vbCrLf & "                                                class=""LGShadow Legend btnClose ")
            ctrl.SetStaticString(18, """>" & vbCrLf & "                                                ")
            ' The span tag is left open for bound value 19, its style, and static string 20 closes
            ' it. Bound value 20, the approval count, is then written as the span's text.
            ctrl.SetStaticString(19, vbCrLf & vbCrLf & "                                            </div>" & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                            " & vbCrLf & "                                            <div>" & vbCrLf & "                                            <span  title=""Approval Level"" class=""clsApprLevel"" ")
            ctrl.SetStaticString(20, " >")
            ' Each of the approve and reject images is left open twice. Once for the CheckRight
            ' output, which adds attributes, and once inside data-pocslno, which carries the row's
            ' poc_slno so script can tell which order an icon belongs to.
            ctrl.SetStaticString(21, "</span>" & vbCrLf & "                                            <img class=""ApprovedView"" src=""../Img/ConfirmGreen.png"" ")
            ctrl.SetStaticString(22, vbCrLf & "                                                title=""Approved"" data-pocslno='")
            ctrl.SetStaticString(23, "' />" & vbCrLf & "                                           </div>" & vbCrLf & "                                           </td>" & vbCrLf & "                                           <td>" & vbCrLf & "                                           <div>" & vbCrLf & "                                            <img class=""ApprovedView"" src=""../img/NotApproved.png"" ")
            ctrl.SetStaticString(24, vbCrLf & "                                                title=""Rejected""  data-pocslno='")
            ' Static strings 25 to 29 are only whitespace between the five priority slots, so the
            ' badges sit next to each other in the same cell.
            ctrl.SetStaticString(25, "' />" & vbCrLf & "                                      </div>" & vbCrLf & "                                      </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                            </table>" & vbCrLf & "                                      " & vbCrLf & "                                        </td>" & vbCrLf & vbCrLf & "                                        <td class=""ViewPO"" style=""text-align:center;width:3%;"">" & vbCrLf & "                                        " & vbCrLf & "                                        " & vbCrLf & "                                            ")
            ctrl.SetStaticString(26, vbCrLf & "                                         " & vbCrLf & "                                            ")
            ctrl.SetStaticString(27, vbCrLf & "                                           " & vbCrLf & "                                            ")
            ctrl.SetStaticString(28, vbCrLf & "                                          " & vbCrLf & "                                            ")
            ctrl.SetStaticString(29, vbCrLf & "                                        " & vbCrLf & "                                            ")
            ' Static string 30 closes the priority cell and opens a table in the action cell. The
            ' edit div, the amend span and the print cell that follow in __BuildControl__control6
            ' render inside that open markup.
            ctrl.SetStaticString(30, vbCrLf & "                                   " & vbCrLf & "                                        </td>" & vbCrLf & vbCrLf & "                                        <td style="" text-align: center;width:1%;"">" & vbCrLf & "                                        <table cellpadding=""0"" cellspacing=""0"" style=""text-align:center;"">" & vbCrLf & "                                            <tr>" & vbCrLf & "                                            <td>" & vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control9
            Return ctrl
        End Function

        ''' <summary>
        ''' Fills one order row. Slots line up with the static strings above, in this order: PO
        ''' number (twice), date, supplier, delivery, type, representative, amount, validity,
        ''' expiry, user, status marks, approval icons, priority badges.
        ''' </summary>
        Public Sub __DataBind__control9(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Every slot below reads the same DataItem for this row. If one column lookup throws,
            ' none of the later slots are filled and the row's bind fails.
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' PO_NO is bound twice: once into the data-pono attribute and once as the cell text.
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("PO_NO"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(1, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("PO_NO"), CultureInfo.CurrentCulture)))
            ' CDate fails when POD_DATE is DBNull. The date and amount slots are not HTML-encoded,
            ' unlike the text columns.
            target.SetDataBoundString(2, System.Convert.ToString((New GenFunction()).GetDateString(CDate(Container.DataItem("POD_DATE")), "dd/MM/yyyy"), CultureInfo.CurrentCulture))
            ' The title attribute gets the full, encoded supplier name. Slot 5 below gets the
            ' TrimString form, so a long name shows shortened in the cell and in full on hover.
            target.SetDataBoundString(3, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("SUC_NAME"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(4, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("SUC_EMAIL"), CultureInfo.CurrentCulture)))
            ' The title attribute carries the full supplier name, and the cell shows the
            ' TrimString form of it. Delivery and representative follow the same pattern.
            target.SetDataBoundString(5, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(TrimString(Container.DataItem("SUC_NAME")), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(6, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("POC_DELIVERY"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(7, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(TrimString(Container.DataItem("POC_DELIVERY")), CultureInfo.CurrentCulture)))
            ' TypeDesc has no title or trimmed form, so its full encoded text is shown directly.
            target.SetDataBoundString(8, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("TypeDesc"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(9, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("POC_REPNAME"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(10, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(TrimString(Container.DataItem("POC_REPNAME")), CultureInfo.CurrentCulture)))
            ' Convert.ToString with CurrentCulture means that a numeric result from RoundAmount is
            ' printed with the culture's decimal separator, so 1234.5 shows as 1234,5 under a
            ' culture that uses a comma. A string result passes through unchanged.
            target.SetDataBoundString(11, System.Convert.ToString(RoundAmount(Container.DataItem("PON_AMOUNT")), CultureInfo.CurrentCulture))
            target.SetDataBoundString(12, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("POD_VALIDUPTO"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(13, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("Expiry"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(14, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Container.DataItem("usc_name"), CultureInfo.CurrentCulture)))
            ' Plain And and Or are not short-circuit, so every column in these tests is always
            ' read. A DBNull in POC_CANCEL, POC_REJECTED or POC_CLOSE makes the late-bound "="
            ' comparison with a string throw, and the row's bind fails. The CN mark shows only for
            ' cancelled orders that were not rejected.
            target.SetDataBoundString(15, System.Convert.ToString(IIf(Container.DataItem("POC_CANCEL") = "Y" And Container.DataItem("POC_REJECTED") = "N", "", "style='display:none;'"), CultureInfo.CurrentCulture))
            ' A row with POC_CLOSE "Y" shows the close mark, and slots 17 and 18 decide how it
            ' looks. For example, POC_CLOSE "Y" with POC_CLOSTYPE "A" renders a visible div with
            ' class Expired and the text E. Any value other than "Y" hides the div but still emits
            ' its class and text.
            target.SetDataBoundString(16, System.Convert.ToString(IIf(Container.DataItem("POC_CLOSE") = "Y", "", "style='display:none;'"), CultureInfo.CurrentCulture))
            ' POC_CLOSTYPE "M" gives class ClosedManually and "A" gives Expired. Any other value,
            ' including DBNull (whose ToString is empty), gives Close. Slot 18 must stay in step:
            ' "A" prints E, everything else prints CL.
            target.SetDataBoundString(17, System.Convert.ToString(If(Container.DataItem("POC_CLOSTYPE").ToString() = "M", "ClosedManually", If(Container.DataItem("POC_CLOSTYPE").ToString() = "A", "Expired", "Close")), CultureInfo.CurrentCulture))
            ' DBNull is an object and not Nothing, so the IsNot Nothing check only screens a true
            ' Nothing. For DBNull, ToString gives an empty string, which is not "A", so the result
            ' is CL. For example, POC_CLOSTYPE "M" gives class ClosedManually with text CL, while
            ' "A" gives Expired with text E.
            target.SetDataBoundString(18, System.Convert.ToString(If(Container.DataItem("POC_CLOSTYPE") IsNot Nothing AndAlso Container.DataItem("POC_CLOSTYPE").ToString() = "A", "E", "CL"), CultureInfo.CurrentCulture))
            ' The approval-level badge appears only while at least one approval is counted but no
            ' final approver is stored (PO_APPR_USR is DBNull), for example TotalPOApproved "2"
            ' with no approver. Val turns an empty or non-numeric start into 0, which hides the
            ' badge.
            target.SetDataBoundString(19, System.Convert.ToString(IIf(Val(Container.DataItem("TotalPOApproved").ToString()) > 0 And IsDBNull(Container.DataItem("PO_APPR_USR")), "style='Display: inline-block; padding: 1px;background-color: #b39b9b;border-radius: 5px;width:10px;'", "style='display:none;'"), CultureInfo.CurrentCulture))
            ' The raw approval count becomes the badge text. A DBNull count prints nothing, and
            ' slot 19 hides the badge in that case anyway, because Val of an empty string is 0.
            target.SetDataBoundString(20, System.Convert.ToString(Container.DataItem("TotalPOApproved"), CultureInfo.CurrentCulture))
            ' CheckRight's result is written inside the img tag after its other attributes, so
            ' whatever it returns lands as raw attribute text. CChar fails on a DBNull status
            ' column. The reject check on slot 23 passes 0 in place of the approval count.
            target.SetDataBoundString(21, System.Convert.ToString(CheckRight("AV", Container.DataItem("PO_APPR_USR"), CChar(Container.DataItem("POC_CANCEL")), CChar(Container.DataItem("POC_CLOSE")), "", CChar(Container.DataItem("POC_REJECTED")), CInt(Val(Container.DataItem("TotalPOApproved").ToString()))), CultureInfo.CurrentCulture))
            ' poc_slno is written again into the approve icon's data-pocslno. Slot 24 does the
            ' same for the reject icon, so script can map either icon back to the order without
            ' reading the hidden field.
            target.SetDataBoundString(22, System.Convert.ToString(Container.DataItem("poc_slno"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(23, System.Convert.ToString(CheckRight("RJ", Container.DataItem("PO_APPR_USR"), CChar(Container.DataItem("POC_CANCEL")), CChar(Container.DataItem("POC_CLOSE")), "", CChar(Container.DataItem("POC_REJECTED")), 0), CultureInfo.CurrentCulture))
            target.SetDataBoundString(24, System.Convert.ToString(Container.DataItem("poc_slno"), CultureInfo.CurrentCulture))
            ' The priority badges map MJ to red "1", SP to orange "2", SM to grey "3", HI to "4"
            ' and NL to "5". Each slot emits its badge only when the code matches, so a known code
            ' produces exactly one badge and an unknown non-null code produces none.
            target.SetDataBoundString(25, System.Convert.ToString(If(Not IsDBNull(Container.DataItem("POC_PRIORTYPE")), If(Container.DataItem("POC_PRIORTYPE") = "MJ", " <div   class='LEGNButton LEGNButtonRed' Style = 'padding: 0px; margin-top: 1px; margin-bottom: 1px; margin-right: 3px;  float: left; z-index: 150; margin-left: 1%;' >1</div>", ""), "<div   class='LEGNButton LEGNButtonGrey' Style = 'padding: 0px; margin-top: 1px; margin-bottom: 1px; margin-right: 3px;  float: left; z-index: 150; margin-left: 1%;' >3</div>"), CultureInfo.CurrentCulture))
            ' When POC_PRIORTYPE is DBNull, this slot and the other four all take their outer else
            ' branch. The row then gets five badges, all labelled 3: three with class
            ' LEGNButtonGrey, one with LEGNButtonHi and one with LEGNButtonLow.
            target.SetDataBoundString(26, System.Convert.ToString(If(Not IsDBNull(Container.DataItem("POC_PRIORTYPE")), If(Container.DataItem("POC_PRIORTYPE") = "SM", " <div   class='LEGNButton LEGNButtonGrey' Style = 'padding: 0px; margin-top: 1px; margin-bottom: 1px; margin-right: 3px;  float: left; z-index: 150; margin-left: 1%;' >3</div>", ""), "<div   class='LEGNButton LEGNButtonGrey' Style = 'padding: 0px; margin-top: 1px; margin-bottom: 1px; margin-right: 3px;  float: left; z-index: 150; margin-left: 1%;' >3</div>"), CultureInfo.CurrentCulture))
            ' Worked case: with POC_PRIORTYPE "SP", slots 25, 26, 28 and 29 each emit an empty
            ' string, and only this slot emits the orange badge labelled 2.
            target.SetDataBoundString(27, System.Convert.ToString(If(Not IsDBNull(Container.DataItem("POC_PRIORTYPE")), If(Container.DataItem("POC_PRIORTYPE") = "SP", " <div   class='LEGNButton LEGNButtonOrange' Style = 'padding: 0px; margin-top: 1px; margin-bottom: 1px; margin-right: 3px;  float: left; z-index: 150; margin-left: 1%;' >2</div>", ""), "<div   class='LEGNButton LEGNButtonGrey' Style = 'padding: 0px; margin-top: 1px; margin-bottom: 1px; margin-right: 3px;  float: left; z-index: 150; margin-left: 1%;' >3</div>"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(28, System.Convert.ToString(If(Not IsDBNull(Container.DataItem("POC_PRIORTYPE")), If(Container.DataItem("POC_PRIORTYPE") = "HI", " <div   class='LEGNButton LEGNButtonHi' Style = 'padding: 0px; margin-top: 1px; margin-bottom: 1px; margin-right: 3px;  float: left; z-index: 150; margin-left: 1%;' >4</div>", ""), "<div   class='LEGNButton LEGNButtonHi' Style = 'padding: 0px; margin-top: 1px; margin-bottom: 1px; margin-right: 3px;  float: left; z-index: 150; margin-left: 1%;' >3</div>"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(29, System.Convert.ToString(If(Not IsDBNull(Container.DataItem("POC_PRIORTYPE")), If(Container.DataItem("POC_PRIORTYPE") = "NL", " <div   class='LEGNButton LEGNButtonLow' Style = 'padding: 0px; margin-top: 1px; margin-bottom: 1px; margin-right: 3px;  float: left; z-index: 150; margin-left: 1%;' >5</div>", ""), "<div   class='LEGNButton LEGNButtonLow' Style = 'padding: 0px; margin-top: 1px; margin-bottom: 1px; margin-right: 3px;  float: left; z-index: 150; margin-left: 1%;' >3</div>"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As DataBoundLiteralControl
            ' This literal builds a single img tag. Its src, title, data-close and data-pocslno
            ' come from bound values 0 to 3, and bound value 4, the CheckRight output, is placed
            ' as raw attribute text just before the closing "/>".
            Dim ctrl As New DataBoundLiteralControl(6, 5)
            ctrl.SetStaticString(0, vbCrLf & "                                            <img src='")
            ctrl.SetStaticString(1, "'" & vbCrLf & "                                                alt=""""  title='")
            ctrl.SetStaticString(2, "' " & vbCrLf & "                                                data-close='")
            ctrl.SetStaticString(3, "'" & vbCrLf & "                                                data-pocslno='")
            ctrl.SetStaticString(4, "' id=""btnEdit"" class=""btnEdit NewButton rowbutton""   " & vbCrLf & "                                                ")
            ctrl.SetStaticString(5, " />" & vbCrLf & "                                                ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control11
            Return ctrl
        End Function

        ''' <summary>
        ''' This handler picks the edit or view icon per row. The icon and its tooltip use the same
        ''' condition, so they always agree.
        ''' </summary>
        Public Sub __DataBind__control11(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The view icon replaces the edit icon when the order is closed or cancelled, or when
            ' it comes from an indent (IN_NO not DBNull) and hdnRightsIndentPO is not "Y".
            ' hdnRightsIndentPO must be set before the repeater is data-bound.
            target.SetDataBoundString(0, System.Convert.ToString(IIf(Container.DataItem("POC_CLOSE") = "Y" Or Container.DataItem("POC_CANCEL") = "Y" Or (Not hdnRightsIndentPO.Value = "Y" And Not IsDBNull(Container.DataItem("IN_NO"))), "../img/view.png", "../img/Edit.png"), CultureInfo.CurrentCulture))
            ' Worked case: with POC_CLOSE "N", POC_CANCEL "N", a non-null IN_NO and an empty
            ' hdnRightsIndentPO, the indent clause is true, so the row shows view.png with the
            ' view tooltip. Setting hdnRightsIndentPO to "Y" before binding turns the same row
            ' into edit.png.
            target.SetDataBoundString(1, System.Convert.ToString(IIf(Container.DataItem("POC_CLOSE") = "Y" Or Container.DataItem("POC_CANCEL") = "Y" Or (Not hdnRightsIndentPO.Value = "Y" And Not IsDBNull(Container.DataItem("IN_NO"))), "Click here to view PO", "Click here to edit PO"), CultureInfo.CurrentCulture))
            ' data-close carries the raw POC_CLOSE value, so script can tell a closed row apart
            ' without re-reading the icon. A DBNull value writes an empty attribute.
            target.SetDataBoundString(2, System.Convert.ToString(Container.DataItem("POC_CLOSE"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, System.Convert.ToString(Container.DataItem("poc_slno"), CultureInfo.CurrentCulture))
            ' The status arguments are fixed to 'N' and ChrW(0) here, so only the approver and the
            ' approval count vary per row in this check.
            target.SetDataBoundString(4, System.Convert.ToString(CheckRight("AE", Container.DataItem("PO_APPR_USR"), "N"c, "N"c, "", ChrW(0), CInt(Val(Container.DataItem("TotalPOApproved").ToString()))), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As HtmlGenericControl
            ' The wrapper div is the unit whose visibility __DataBinding__control10 switches.
            ' Hiding it hides the edit icon inside it as a whole.
            Dim ctrl As New HtmlGenericControl("div")
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 0px; margin-top: 1px; margin-bottom: 1px;float:left; margin-right: 3px; z-index: 150;margin-left: 1%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control11())
            ' Control.DataBind raises the control's own DataBinding before binding its children,
            ' and it does not skip invisible children. So even when this div is hidden, the inner
            ' literal still binds and calls CheckRight for the row.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control10
            Return ctrl
        End Function

        Public Sub __DataBinding__control10(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlGenericControl = CType(sender, HtmlGenericControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The edit cell renders only when hdnPOEdit is "Y" at bind time. Its starting value is
            ' empty, so the edit buttons are absent unless the right is set before DataBind.
            target.Visible = (hdnPOEdit.Value = "Y")
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As DataBoundLiteralControl
            ' The amend image follows the same open-tag pattern as the edit image. The CheckRight
            ' output is again written as raw attributes just before "/>".
            Dim ctrl As New DataBoundLiteralControl(6, 5)
            ctrl.SetStaticString(0, vbCrLf & "                                            <img src='")
            ctrl.SetStaticString(1, "'" & vbCrLf & "                                                alt="""" data-close='")
            ctrl.SetStaticString(2, "' data-pocslno='")
            ctrl.SetStaticString(3, "'" & vbCrLf & "                                                title='")
            ctrl.SetStaticString(4, "' " & vbCrLf & "                                                id=""btnAmend"" class=""NewButton rowbutton""   " & vbCrLf & "                                                ")
            ctrl.SetStaticString(5, " /> ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control13
            Return ctrl
        End Function

        Public Sub __DataBind__control13(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' This test is the edit test without the indent clause. An order that comes from an
            ' indent but is neither closed nor cancelled still gets amendment.png here, while the
            ' edit slot may show view.png for the same row.
            target.SetDataBoundString(0, System.Convert.ToString(IIf(Container.DataItem("POC_CLOSE") = "Y" Or Container.DataItem("POC_CANCEL") = "Y", "../img/view.png", "../img/amendment.png"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, System.Convert.ToString(Container.DataItem("POC_CLOSE"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, System.Convert.ToString(Container.DataItem("poc_slno"), CultureInfo.CurrentCulture))
            ' The tooltip repeats the icon test exactly, so the view icon always carries the view
            ' text and the amendment icon the amendment text.
            target.SetDataBoundString(3, System.Convert.ToString(IIf(Container.DataItem("POC_CLOSE") = "Y" Or Container.DataItem("POC_CANCEL") = "Y", "Click here for purchase order view", "Click here for purchase order amendment"), CultureInfo.CurrentCulture))
            ' The amend check receives POC_CLOSE in the slot where the other checks pass the
            ' approver, together with fixed 'N' flags and a zero count.
            target.SetDataBoundString(4, System.Convert.ToString(CheckRight("AA", Container.DataItem("POC_CLOSE"), "N"c, "N"c, "", ChrW(0), 0), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("span")
            ctrl.TemplateControl = Me
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control13())
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control12
            Return ctrl
        End Function

        Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlGenericControl = CType(sender, HtmlGenericControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The amend span is controlled the same way by hdnPOAmmend, which also starts empty.
            target.Visible = (hdnPOAmmend.Value = "Y")
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(7, 6)
            ' The print image and the two e-mail images are all written inside this one literal.
            ' Each one takes a data-pocslno value and a style value from the bound slots, so
            ' whether an icon is visible is decided only through its style.
            ctrl.SetStaticString(0, vbCrLf & "                                            <img src=""../img/Tool-Print.png"" id=""btnPrint"" class=""btnPrint NewButton  rowbutton"" title=""Print""    data-pocslno='")
            ctrl.SetStaticString(1, "' " & vbCrLf & "                                                style='")
            ' The print image's style is closed here, and the envelope image opens. Both e-mail
            ' images share the class btnEmail, so script that binds to that class sees whichever
            ' of the two is visible.
            ctrl.SetStaticString(2, "'" & vbCrLf & "                                                  />" & vbCrLf & "                                             <img src=""../img/email-icon.png"" id=""btnEmail"" class=""btnEmail NewButton  rowbutton""" & vbCrLf & "                                                title=""Email"" data-pocslno='")
            ctrl.SetStaticString(3, "' style='")
            ctrl.SetStaticString(4, "' />" & vbCrLf & "                                                <img src=""../img/Email_Send.png"" id=""Img1"" class=""btnEmail NewButton  rowbutton""" & vbCrLf & "                                                title=""Email"" data-pocslno='")
            ctrl.SetStaticString(5, "' style='")
            ' The literal closes the print cell after twelve tabs of padding.
            ctrl.SetStaticString(6, "' />" & vbCrLf & StrDup(12, vbTab) & vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control15
            Return ctrl
        End Function

        Public Sub __DataBind__control15(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The same poc_slno fills slots 0, 2 and 4, so all three icons in a row point to the
            ' same order.
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("poc_slno"), CultureInfo.CurrentCulture))
            ' In VB, And binds tighter than Or. The print icon therefore shows when ((approved by
            ' a user, or approval not required) and not rejected and not cancelled), or when
            ' print-after-approval is "Y" and approval is required. Closed orders still get the
            ' print icon.
            target.SetDataBoundString(1, System.Convert.ToString(If((Not Container.DataItem("PO_APPR_USR").ToString() = "" Or hidApprrequired.Value = "N") And Container.DataItem("POC_REJECTED") = "N" And Container.DataItem("POC_CANCEL") = "N" Or (hdnPrintAfterApproval.Value = "Y" And hidApprrequired.Value = "Y"), "padding: 1px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;", "padding: 1px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;display:none"), CultureInfo.CurrentCulture))
            ' Worked case for the print slot above: hidApprrequired "Y", hdnPrintAfterApproval
            ' "Y", no approver and POC_REJECTED "Y". The first clause is false, but the Or clause
            ' is true, so the print icon still shows for that rejected row.
            target.SetDataBoundString(2, System.Convert.ToString(Container.DataItem("poc_slno"), CultureInfo.CurrentCulture))
            ' The e-mail icons use the same test as print, with "not closed" added, and the whole
            ' result is then ANDed with Poc_Sendmail. This slot shows the envelope only while
            ' Poc_Sendmail is "N". Slot 5 shows the sent icon only when it is "Y", so at most one
            ' of the two appears per row.
            target.SetDataBoundString(3, System.Convert.ToString(If(((Not Container.DataItem("PO_APPR_USR").ToString() = "" Or hidApprrequired.Value = "N") And Container.DataItem("POC_REJECTED") = "N" And Container.DataItem("POC_CLOSE") = "N" And Container.DataItem("POC_CANCEL") = "N" Or (hdnPrintAfterApproval.Value = "Y" And hidApprrequired.Value = "Y")) And Container.DataItem("Poc_Sendmail") = "N", "padding: 1px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;width: 18px;", "padding: 1px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;display:none"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(4, System.Convert.ToString(Container.DataItem("poc_slno"), CultureInfo.CurrentCulture))
            ' Worked case: when the visibility test passes and Poc_Sendmail is "Y", this slot
            ' shows the sent image and slot 3 hides the envelope. A value such as "X" matches
            ' neither "N" nor "Y", so both images stay hidden.
            target.SetDataBoundString(5, System.Convert.ToString(If(((Not Container.DataItem("PO_APPR_USR").ToString() = "" Or hidApprrequired.Value = "N") And Container.DataItem("POC_REJECTED") = "N" And Container.DataItem("POC_CLOSE") = "N" And Container.DataItem("POC_CANCEL") = "N" Or (hdnPrintAfterApproval.Value = "Y" And hidApprrequired.Value = "Y")) And Container.DataItem("Poc_Sendmail") = "Y", "padding: 1px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;width: 18px;", "padding: 1px;margin-top: 1px;margin-bottom: 1px; margin-right: 6px;display:none"), CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlTableCell
            ' The print cell is a server td with an ID. Inside the item template it is created
            ' fresh for each row by this builder.
            Dim ctrl As New HtmlTableCell("td")
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("style", " text-align: left;width:1%;")
            ' tdPrint is a server cell inside the item template, so each row gets its own instance
            ' under that RepeaterItem.
            ctrl.ID = "tdPrint"
            Dim parser As IParserAccessor = ctrl
            ' The print cell holds only the three-image literal. Its visibility is never switched
            ' as a whole; each image is shown or hidden through its own style slot.
            parser.AddParsedSubObject(Me.__BuildControl__control15())
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' The info image's style attribute is left open for the single bound value, which is
            ' either display:none or empty.
            ctrl.SetStaticString(0, vbCrLf & "                                        <td>" & vbCrLf & "                                             <img src=""../Img/info.png"" title=""Informed to Supplier""  style='")
            ' This string closes the info cell and the tr opened by __BuildControl__control7,
            ' ending the row. The trailing whitespace sits between rows.
            ctrl.SetStaticString(1, "'/>" & vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control16
            Return ctrl
        End Function

        Public Sub __DataBind__control16(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The info icon stays hidden only for POC_INFORMSUPPLIER "N". Any other value shows
            ' it.
            target.SetDataBoundString(0, System.Convert.ToString(IIf(Container.DataItem("POC_INFORMSUPPLIER") = "N", "display:none;", ""), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' This is the item template. Its order is fixed by the markup each piece leaves open: row
        ''' number, hidden poc_slno, the main cells, the edit div, a literal, the amend span, a
        ''' resource chunk, the print cell and the info cell. Moving one piece breaks the nesting of
        ''' the tags that the pieces around it assume.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.__BuildControl__control7())
            parser.AddParsedSubObject(Me.__BuildControl__control8())
            parser.AddParsedSubObject(Me.__BuildControl__control9())
            parser.AddParsedSubObject(Me.__BuildControl__control10())
            ' The amend span comes after this literal, so it renders in a later cell than the edit
            ' div rather than next to it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                           </td>" & vbCrLf & "                                           <td>" & vbCrLf & "                                           <td  >"))
            parser.AddParsedSubObject(Me.__BuildControl__control12())
            ' The item chunk starts at 48580, where the header template ended, and runs 313
            ' characters to 48893. That is where the mail panel's chunk in
            ' __BuildControl__control19 begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(48580, 313, True))
            parser.AddParsedSubObject(Me.__BuildControl__control14())
            parser.AddParsedSubObject(Me.__BuildControl__control16())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </tbody>" & vbCrLf & "                                    </table>" & vbCrLf & "                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptPurchaseList() As Repeater
            Dim ctrl As New Repeater()
            ' Rows come only from a later DataBind. At that time each item's bindings read
            ' hdnPOEdit, hdnPOAmmend, hdnRightsIndentPO, hidApprrequired and hdnPrintAfterApproval
            ' as they stand, so those flags must be set before the repeater is bound.
            rptPurchaseList = ctrl
            ' The header opens the table, each item writes one row, and the footer closes the
            ' tbody and table. The three templates only make valid markup together.
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control4))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control6))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control17))
            ctrl.ID = "rptPurchaseList"
            ' This states explicitly that the repeater is visible. Setting it to False would also
            ' stop its header, rows and footer from rendering.
            ctrl.Visible = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivRpt() As HtmlGenericControl
            ' The div wraps the repeater so the whole table can be addressed by the ID divRpt. Its
            ' width and box-sizing apply to the table markup that the header template opens.
            Dim ctrl As New HtmlGenericControl("div")
            divRpt = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divRpt"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: auto; box-sizing:border-box;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlrptPurchaseList())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnPOPrint() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnPOPrint = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnPOPrint"
            ' The three flags built here start empty. They take part in the row bindings only
            ' through exact "Y" comparisons, so anything other than "Y" counts as not granted.
            ctrl.Value = ""
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnPOEdit() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnPOEdit = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnPOEdit"
            ctrl.Value = ""
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnPOAmmend() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnPOAmmend = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnPOAmmend"
            ctrl.Value = ""
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivApprovedPO() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            divApprovedPO = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount Approved")
            ctrl.ID = "divApprovedPO"
            Dim parser As IParserAccessor = ctrl
            ' The counter shows 0 until the server writes the real count.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0" & vbCrLf & "                        "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlradApproved() As RadioButton
            Dim ctrl As New RadioButton()
            radApproved = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ' All seven radios share the group "Summery", so only one status filter is checked at a
            ' time. radTotal starts checked, so the first view is the full list.
            ctrl.GroupName = "Summery"
            ctrl.ID = "radApproved"
            ' The radios are hidden. Only their checked state matters on postback.
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivToBeApprove() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            DivToBeApprove = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount ToBeApprove")
            ctrl.ID = "DivToBeApprove"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0" & vbCrLf & "                        "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlradTobeApprove() As RadioButton
            Dim ctrl As New RadioButton()
            radTobeApprove = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.GroupName = "Summery"
            ctrl.ID = "radTobeApprove"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivRejectedPo() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            DivRejectedPo = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount RejectPo")
            ctrl.ID = "DivRejectedPo"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0" & vbCrLf & "                        "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlradRejectededPo() As RadioButton
            Dim ctrl As New RadioButton()
            radRejectededPo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.GroupName = "Summery"
            ctrl.ID = "radRejectededPo"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivClosedPo() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            DivClosedPo = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount ClosePo")
            ctrl.ID = "DivClosedPo"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0" & vbCrLf & "                        "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlradClosedPo() As RadioButton
            Dim ctrl As New RadioButton()
            radClosedPo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.GroupName = "Summery"
            ctrl.ID = "radClosedPo"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivExpiredPo() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            DivExpiredPo = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount ExpiredPo")
            ctrl.ID = "DivExpiredPo"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0" & vbCrLf & "                        "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlradExpiredPo() As RadioButton
            Dim ctrl As New RadioButton()
            radExpiredPo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.GroupName = "Summery"
            ctrl.ID = "radExpiredPo"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivCancelledPO() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            DivCancelledPO = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount Canceled")
            ctrl.ID = "DivCancelledPO"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0" & vbCrLf & "                        "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRadCanceledPO() As RadioButton
            Dim ctrl As New RadioButton()
            RadCanceledPO = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.GroupName = "Summery"
            ctrl.ID = "RadCanceledPO"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivtotal() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            divtotal = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "SummaryCount Total")
            ctrl.ID = "divtotal"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0" & vbCrLf & "                        "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlradTotal() As RadioButton
            Dim ctrl As New RadioButton()
            radTotal = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.GroupName = "Summery"
            ctrl.ID = "radTotal"
            ' Only this radio starts checked. On postback, the posted group value decides which of
            ' the seven is checked.
            ctrl.Checked = True
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("span")
            ctrl.TemplateControl = Me
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Cancel"))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnNew() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnNew = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-right: 4%;margin-top: 1px; height: 28px;")
            ctrl.ID = "btnNew"
            ' The class eventNew is the only hook on this button besides its ID. Its type is
            ' "button", so it does not submit the form on its own.
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton eventNew")
            ctrl.Value = "Add New [Alt+N]"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnRightsIndentPO() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnRightsIndentPO = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnRightsIndentPO"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnMail() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnMail = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnMail"
            ' The hidden buttons cannot be clicked by the user. Their clicks can only be raised
            ' from script.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnPrint() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnPrint = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnPrint"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnSaveMailData() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            btnSaveMailData = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnSaveMailData"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            ' The mail chunk runs from 48893 for 1779 characters to 50672, where the filter area's
            ' chunk in __BuildControl__control3 starts. The three hidden buttons are then added
            ' inside the markup that this chunk opens.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(48893, 1779, True))
            parser.AddParsedSubObject(Me.__BuildControlbtnMail())
            parser.AddParsedSubObject(Me.__BuildControlbtnPrint())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            parser.AddParsedSubObject(Me.__BuildControlbtnSaveMailData())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As AsyncPostBackTrigger
            Dim ctrl As New AsyncPostBackTrigger()
            ' A ServerClick on btnSaveMailData posts back asynchronously and refreshes updMail
            ' instead of reloading the page.
            ctrl.ControlID = "btnSaveMailData"
            ' The event name must exist on the control's type. HtmlInputButton exposes
            ' ServerClick, and a name such as "Click" would fail when the trigger is resolved.
            ctrl.EventName = "ServerClick"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal triggers As UpdatePanelTriggerCollection)
            ' The triggers are added while the panel is built, so they are in place before any
            ' asynchronous postback is processed.
            triggers.Add(Me.__BuildControl__control21())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdMail() As UpdatePanel
            ' updMail sits inside UpdatePanel2. Neither panel sets UpdateMode, so both keep the
            ' default of Always and refresh on every asynchronous postback, not only when their
            ' own triggers fire.
            Dim ctrl As New UpdatePanel()
            updMail = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control19))
            ctrl.ID = "updMail"
            Me.__BuildControl__control20(ctrl.Triggers)
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the UpdatePanel2 content in render order: the hidden state fields, the date and
        ''' item filters, the repeater, the rights flags, the status counters, and the mail panel.
        ''' Moving a call here moves its markup, and the resource chunks in between assume this
        ''' order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlbtnCounterChange())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhidPoSlno())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhidpono())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhidname())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhidtype())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhidamount())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhidexpdate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhidpodate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhidCancelParam())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhidcancelreason())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhidApprrequired())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhdnPrintAfterApproval())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab))
            parser.AddParsedSubObject(Me.__BuildControlhidMailBody())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhidMailid())
            ' This literal opens the absolutely positioned DivSerach block. The From and To
            ' labels, the two date inputs and the search button that follow all render inside it,
            ' until a resource chunk closes it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbCrLf & "            <div id=""DivSerach"" style=""position: absolute;margin-left: 274px;margin-top: -37px;width: auto;"">" & vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControlSpan1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControltxtFrmDate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControlSpan2())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControltxtToDate())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControlbtnShow())
            ' The filter chunks continue the chain. 50672+632=51304 starts the chunk after the
            ' item search box, and 51304+1315=52619 starts the chunk before the repeater.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(50672, 632, True))
            parser.AddParsedSubObject(Me.__BuildControltxtItemSearch())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(51304, 1315, True))
            parser.AddParsedSubObject(Me.__BuildControlhdnItemcode())
            ' 52619+295=52914 is where the chunk after the repeater wrapper starts. The repeater
            ' table therefore sits inside markup that is opened by this chunk and closed by the
            ' next one.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(52619, 295, True))
            parser.AddParsedSubObject(Me.__BuildControldivRpt())
            ' 52914+519=53433 starts the chunk that opens the summary counters. 53433+525=53958
            ' and 53958+342=54300 carry the chain on past the counters and the Cancel span.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(52914, 519, True))
            ' These rights flags render after the repeater in the markup. The bindings read their
            ' values at bind time, not at render time, so their position here does not change
            ' which icons appear.
            parser.AddParsedSubObject(Me.__BuildControlhdnPOPrint())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhdnPOEdit())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhdnPOAmmend())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(53433, 525, True))
            parser.AddParsedSubObject(Me.__BuildControldivApprovedPO())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote Approved'>" & vbCrLf & "                            Approved PO" & vbCrLf & "                        </div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlradApproved())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class='SummaryMain'>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlDivToBeApprove())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote ToBeApprove'>" & vbCrLf & "                            To be Approve" & vbCrLf & "                        </div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlradTobeApprove())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class='SummaryMain'>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlDivRejectedPo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote RejectPo'>" & vbCrLf & "                            Rejected PO" & vbCrLf & "                        </div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlradRejectededPo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class='SummaryMain'>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlDivClosedPo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote ClosePo'>" & vbCrLf & "                            Closed PO" & vbCrLf & "                        </div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlradClosedPo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class='SummaryMain'>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlDivExpiredPo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote ExpiredPo'>" & vbCrLf & "                            Expired PO" & vbCrLf & "                        </div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlradExpiredPo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div class='SummaryMain'>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlDivCancelledPO())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote Canceled'>" & vbCrLf & "                            Cancelled PO" & vbCrLf & "                        </div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlRadCanceledPO())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div id=""DivTot"" class='SummaryMain'>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControldivtotal())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class='SummaryNote Total'>" & vbCrLf & "                            <b class='DocName'>Total PO</b>" & vbCrLf & "                        </div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlradTotal())
            ' Closes the summary block after the Total counter. The Cancel span and the large
            ' chunk at 54300 follow it, and that chunk ends at 59444, where the main placeholder's
            ' chunk begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(53958, 342, True))
            parser.AddParsedSubObject(Me.__BuildControl__control18())
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(54300, 5144, True))
            parser.AddParsedSubObject(Me.__BuildControlbtnNew())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControlhdnRightsIndentPO())
            ' MailDiv is hidden with display:none, so updMail and its buttons do not appear on
            ' screen until script changes that style.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    <div id=""MailDiv"" style=""display: none;"">" & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlupdMail())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>                      " & vbCrLf & "              </div>" & vbCrLf & "        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel2() As UpdatePanel
            ' UpdatePanel2 holds nearly all of the page's interactive controls. An asynchronous
            ' postback from any of them re-renders this whole panel, including the repeater and
            ' the summary counters.
            Dim ctrl As New UpdatePanel()
            UpdatePanel2 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            ' UpdateProgress1 finds this panel by this exact ID. That is why the progress message
            ' depends on the ID staying unchanged.
            ctrl.ID = "UpdatePanel2"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the main placeholder: the cancel-reason inputs, the loading notice, the progress
        ''' panel, and then UpdatePanel2.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            ' This chunk opens the markup that holds the two cancel-reason inputs. The literal
            ' after ddlCancelreason closes two of those divs, so the inputs and the literals must
            ' keep their order.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(59444, 1061, True))
            parser.AddParsedSubObject(Me.__BuildControltxtCancelReason())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            &nbsp;" & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlddlCancelreason())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    <div id=""divLoadStatus"" class=""divLoadStatus"" style=""display:none"">" & vbCrLf & "        Refreshing...." & vbCrLf & "    </div>" & vbCrLf & "    "))
            ' The progress control sits outside UpdatePanel2, so its message is not replaced when
            ' the panel refreshes.
            parser.AddParsedSubObject(Me.__BuildControlUpdateProgress1())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlUpdatePanel2())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "    " & vbCrLf))
        End Sub

        ''' <summary>
        ''' The page-level tree holds only directives and the two content templates. All visible
        ''' content enters through Masterhead and DoctorContentPlaceHolder.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal ctrl As pharmacystore_purchaseorderlist_aspx)
            ' An empty string is assigned as the page title. Whatever the master page renders for
            ' the title then starts from that empty value.
            ctrl.Title = ""
            ' With event validation off, postbacks carrying values the server did not render, such
            ' as options added in the browser, are accepted rather than rejected.
            ctrl.EnableEventValidation = False
            ' The master path here is also dependencies(1) in the constructor. Changing one
            ' without the other breaks the link between the page and the master, or the cache
            ' invalidation.
            ctrl.MasterPageFile = "~/PharmacyStore/PharmacyStore.master"
            ' Culture is set before the content templates are built, so format calls during
            ' binding use it.
            Me.InitializeCulture()
            ' These names must match ContentPlaceHolder IDs in PharmacyStore.master. A mismatch
            ' fails at page build.
            Me.AddContentTemplate("Masterhead", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
            Me.AddContentTemplate("DoctorContentPlaceHolder", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent2)))
            Dim parser As IParserAccessor = ctrl
            ' Only whitespace literals are added at page level. Under a master page, any visible
            ' content has to go through a content template.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base initialization runs first, so the page is ready before the string resource
            ' is attached and the tree is built.
            MyBase.FrameworkInitialize()
            ' Every resource offset in this class is counted from position 0 of the shared string
            ' resource that is set here, so this must run before the control tree is built.
            Me.SetStringResourcePointer(__stringResource, 0)
            ' The control tree is built here, early in the lifecycle. Every page field assigned by
            ' the builders is therefore set before the other page events run.
            Me.__BuildControlTree(Me)
            ' The dependencies are registered for every request, using the shared list that was
            ' built once in the constructor.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Request validation is switched on for this page. Reading form or query values that
            ' contain markup-like text raises HttpRequestValidationException.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' This returns a fixed constant, so every instance of this page type reports the same
        ''' value.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1662756611
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' This override passes straight to the base class and adds nothing. The page lifecycle
            ' and rendering come from the base classes, and the IRequiresSessionState marker on
            ' the class is what gives the page the read-write Session that __RenderContent1 reads.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
