' Builds the server control tree for a page that filters store requisitions by date range and
' outlet, lists them in a repeater with per-row delete and view actions, and hosts a second hidden
' panel. FrameworkInitialize sets the shared string resource pointer, then __BuildControlTree
' nests the head, form, ScriptManager, two UpdatePanels and the repeater. Each builder creates one
' control, stores it in the matching field declared by the base class, sets its attributes and
' adds its children through IParserAccessor in markup order, so call order is render order. The
' shared fields are filled by the first constructor that finds __initialized False and are then
' reused by later instances. Every CreateResourceBasedLiteralControl call reads a slice of that
' resource by offset and length, so the pointer must be set before the tree is built.
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    ''' <summary>
    ''' Concrete page class for the requisition-cancel page; it only builds markup and controls,
    ''' while fields such as txtFrmDate and rptRequisitionList are declared in the inherited base
    ''' class and filled here.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class pharmacystore_cancelpendingrequisition_aspx
        Inherits Global.PharmacyStore_CancelPendingRequisition

        ''' <summary>
        ''' Guards the one-time setup in the constructor; once True, later instances reuse the
        ''' shared resource and dependency objects instead of reading them again.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Holds the page's static markup resource; slices of it are later turned into literal
        ''' controls by offset and length.
        ''' </summary>
        Private Shared __stringResource As Object

        ''' <summary>
        ''' Wrapped list of the .aspx and .aspx.vb paths, attached to every instance in
        ''' FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' The virtual path is set before the resource is read and the dependencies are
            ' resolved, and every instance gets it, not only the first.
            Me.AppRelativeVirtualPath = "~/PharmacyStore/CancelPendingRequisition.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' VB array bounds are inclusive, so dependencies(1) holds two entries, indexes 0
                ' and 1.
                Dim dependencies(1) As String
                dependencies(0) = "~/PharmacyStore/CancelPendingRequisition.aspx"
                dependencies(1) = "~/PharmacyStore/CancelPendingRequisition.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' Runs on every construction and sets the request timeout in seconds: 30,000,000 s is
            ' roughly 347 days, so long requests are effectively not cut off.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' With False, the framework does not hook Page_Load-style methods by name, so any page
        ''' event handling must be wired explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            ' Empty title element; the head builder adds it as its first child.
            Dim title As New HtmlTitle()
            Return title
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim link As New HtmlLink()
            ' The rel value is set through IAttributeAccessor because HtmlLink has no typed
            ' property for it; only Href is typed.
            CType(link, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            link.Href = "../Img/favicon.ico"
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/NSStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As New HtmlLink()
            ' Unlike the other stylesheets, this path has no leading "../", so it resolves against
            ' the page's own folder.
            link.Href = "css/CommonStyles.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim link As New HtmlLink()
            ' Pulls in the jQuery UI theme stylesheet; __BuildControl__control11 adds a link to
            ' the same file again later in the head.
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/jquery-DT-pagination.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/bluestyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/StyleForms.css"
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/ClockStyle.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/listbox.css"
            CType(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        ''' <summary>
        ''' Assembles the head in markup order. Stylesheet order matters for the cascade: for equal
        ''' specificity, rules from later links override earlier ones, so bluestyle.css and
        ''' StyleForms.css win over EMRStyle.css.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim head As New HtmlHead("head")
            Dim title As HtmlTitle = Me.__BuildControl__control3()
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(title)
            Dim faviconLink As HtmlLink = Me.__BuildControl__control4()
            parser.AddParsedSubObject(faviconLink)
            Dim emrStyleLink As HtmlLink = Me.__BuildControl__control5()
            parser.AddParsedSubObject(emrStyleLink)
            Dim patientRecordLink As HtmlLink = Me.__BuildControl__control6()
            parser.AddParsedSubObject(patientRecordLink)
            Dim nsStyleLink As HtmlLink = Me.__BuildControl__control7()
            parser.AddParsedSubObject(nsStyleLink)
            Dim commonStylesLink As HtmlLink = Me.__BuildControl__control8()
            parser.AddParsedSubObject(commonStylesLink)
            Dim jqueryUiLink As HtmlLink = Me.__BuildControl__control9()
            parser.AddParsedSubObject(jqueryUiLink)
            ' First resource slice, offset 0 and length 437, holding markup between the jQuery UI
            ' link and the pagination link.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 437, True))
            Dim paginationLink As HtmlLink = Me.__BuildControl__control10()
            parser.AddParsedSubObject(paginationLink)
            Dim jqueryUiLink2 As HtmlLink = Me.__BuildControl__control11()
            parser.AddParsedSubObject(jqueryUiLink2)
            ' Script tags are emitted as plain literal text rather than server controls, so they
            ' render exactly as written.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    " & vbCrLf & "    <script type=""text/javascript"" src=""../jqueryui/js/date.js""></script>" & vbCrLf & "    "))
            Dim blueStyleLink As HtmlLink = Me.__BuildControl__control12()
            parser.AddParsedSubObject(blueStyleLink)
            Dim styleFormsLink As HtmlLink = Me.__BuildControl__control13()
            parser.AddParsedSubObject(styleFormsLink)
            Dim clockStyleLink As HtmlLink = Me.__BuildControl__control14()
            parser.AddParsedSubObject(clockStyleLink)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <script src=""../jqueryui/js/Clock_Plug_in.min.js"" type=""text/javascript""></script>" & vbCrLf & "    "))
            Dim listboxLink As HtmlLink = Me.__BuildControl__control15()
            parser.AddParsedSubObject(listboxLink)
            ' Offset 437 starts where the previous slice ended (0 + 437). This slice runs to
            ' 19078, which is where the repeater header slice begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(437, 18641, True))
            Return head
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlscripmanager1() As ScriptManager
            ' The ScriptManager must be in the form ahead of the UpdatePanels, and
            ' __BuildControlform1 adds it before both panels.
            Dim manager As New ScriptManager()
            Me.scripmanager1 = manager
            manager.ID = "scripmanager1"
            Return manager
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtFrmDate() As HtmlInputText
            ' From-date box. Because it is readonly, the user cannot type; the value only changes
            ' through the client NewCal call on click, given this box's id and a day-month-year
            ' format string.
            Dim input As New HtmlInputText()
            Me.txtFrmDate = input
            input.TemplateControl = Me
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            CType(input, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('txtFrmDate', 'ddmmyyyy')")
            CType(input, IAttributeAccessor).SetAttribute("style", "width: 6em;")
            input.ID = "txtFrmDate"
            CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtToDate() As HtmlInputText
            ' To-date box, built the same way as txtFrmDate but pointing NewCal at its own id.
            Dim input As New HtmlInputText()
            Me.txtToDate = input
            input.TemplateControl = Me
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            CType(input, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('txtToDate', 'ddmmyyyy')")
            CType(input, IAttributeAccessor).SetAttribute("style", "width: 6em;")
            input.ID = "txtToDate"
            CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtOutlet() As HtmlInputText
            ' Free-text outlet box. The two hidden inputs built next sit beside it in the filter
            ' bar.
            Dim input As New HtmlInputText()
            Me.txtOutlet = input
            input.TemplateControl = Me
            input.ID = "txtOutlet"
            CType(input, IAttributeAccessor).SetAttribute("placeholder", "Outlet")
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            Return input
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidOutletname() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hidOutletname = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidOutletname"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnOucode() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            Me.hdnOucode = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnOucode"
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSearchBtn() As HtmlInputButton
            ' With type "button" this input does not submit the form by itself; any search must
            ' come from client script. The accesskey "R" matches the "Alt+R" shown in its label.
            Dim button As New HtmlInputButton()
            Me.SearchBtn = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "SearchBtn"
            CType(button, IAttributeAccessor).SetAttribute("accesskey", "R")
            button.Value = "Search [Alt+R]"
            CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(button, IAttributeAccessor).SetAttribute("style", "height:30px;width:100px;margin-top:1px;")
            Return button
        End Function

        ''' <summary>
        ''' Repeater header template: one resource slice, offset 19078 and length 1575, rendered
        ''' once before the rows. The footer template closes tbody and table, so this slice is where
        ''' those elements open.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19078, 1575, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As DataBoundLiteralControl
            ' The constructor arguments are 13 static strings and 12 bound values, which render
            ' interleaved: static 0, bound 0, static 1, and so on up to bound 11, then static 12.
            ' There is always one more static piece than bound values.
            Dim literal As New DataBoundLiteralControl(13, 12)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                        <tr class=""TableData"" style=""height:3em;"">" & vbCrLf & "                                            <td align=""right"" style=""width: 5%; padding-right: 1%"">" & vbCrLf & "                                                ")
            literal.SetStaticString(1, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 10%;"">" & vbCrLf & "                                                ")
            literal.SetStaticString(2, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 20%;"" class=""showHspl"">" & vbCrLf & "                                                ")
            literal.SetStaticString(3, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 15%;"">" & vbCrLf & "                                                ")
            literal.SetStaticString(4, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 15%;"">" & vbCrLf & "                                                ")
            literal.SetStaticString(5, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 15%;"">" & vbCrLf & "                                                ")
            ' Static piece 6 ends with "<div ", so bound value 6 lands inside that tag as its
            ' style attribute, before the class attribute that static 7 adds.
            literal.SetStaticString(6, vbCrLf & "                                                            " & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 10%;"">" & vbCrLf & "                                                <div ")
            ' Static 7 ends inside loadConfirmationMsg(' so bound 7 and 8 become its two
            ' arguments. For example, SRC_SLNO 3 and SR_NO 120 render
            ' onclick="loadConfirmationMsg('3','120');".
            literal.SetStaticString(7, vbCrLf & "                                                    class=""LGShadow Cancel"">" & vbCrLf & "                                                    HP" & vbCrLf & "                                                </div>" & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width: 10%;"">" & vbCrLf & "                                                <img src=""../img/clear.png"" id=""imgClear"" alt=""delete"" title=""Delete"" class=""NewButton""" & vbCrLf & "                                                    tabindex=""11"" style=""cursor: pointer; margin-top:3px;padding:0px;""" & vbCrLf & "                                                    onclick=""loadConfirmationMsg('")
            literal.SetStaticString(8, "','")
            ' Static 9 closes the delete image and opens the view image's data-docdate attribute,
            ' which bound value 9 fills. Statics 10 and 11 then open data-srno and data-srcslno
            ' for bound values 10 and 11.
            literal.SetStaticString(9, "');"" />" & vbCrLf & "                                                " & vbCrLf & "                                                <img src=""../img/view.png"" id=""imgView"" alt=""View"" title=""View"" class=""NewButton""" & vbCrLf & "                                                    tabindex=""12"" style=""cursor: pointer;margin-top:3px;padding:0px;width:16px;"" data-docdate='")
            literal.SetStaticString(10, "'  data-srno='")
            literal.SetStaticString(11, "' data-srcslno='")
            literal.SetStaticString(12, "' />" & vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    ")
            ' Bound values stay empty until the repeater binds; this handler fills them once per
            ' row when DataBinding fires.
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control19
            Return literal
        End Function

        ''' <summary>
        ''' Fills the row's 12 bound slots from the current RepeaterItem's DataItem, indexed
        ''' late-bound by column name. The row must expose SR_NO, SRD_DATE, MHC_DESC, OUC_DESC,
        ''' SRC_REQUEST, Secdate, SRD_PRIORITY and SRC_SLNO.
        ''' </summary>
        Public Sub __DataBind__control19(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' BindingContainer is the RepeaterItem that owns this literal; the cast relies on the
            ' literal sitting directly in the item template.
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("SR_NO"), System.Globalization.CultureInfo.CurrentCulture))
            ' SRD_DATE goes through CDate before formatting, so it must be a date value; CDate of
            ' DBNull throws, and unlike Secdate it is not checked for null.
            target.SetDataBoundString(1, System.Convert.ToString(New GenFunction().GetDateString(CDate(Container.DataItem("SRD_DATE")), "dd/MM/yyyy"), System.Globalization.CultureInfo.CurrentCulture))
            ' Convert.ToString of DBNull gives an empty string, so null text columns such as
            ' MHC_DESC render as empty cells rather than failing.
            target.SetDataBoundString(2, System.Convert.ToString(Container.DataItem("MHC_DESC"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, System.Convert.ToString(Container.DataItem("OUC_DESC"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(4, System.Convert.ToString(Container.DataItem("SRC_REQUEST"), System.Globalization.CultureInfo.CurrentCulture))
            ' A null Secdate renders as an empty cell. Any other value is formatted with the day
            ' first and a time part.
            target.SetDataBoundString(5, System.Convert.ToString(If(IsDBNull(Container.DataItem("Secdate")), "", New GenFunction().GetDateString(CDate(Container.DataItem("Secdate")), "dd/MM/yyyy hh:mm:ss")), System.Globalization.CultureInfo.CurrentCulture))
            ' A priority of "L" gives style='display:none;', which hides the "HP" badge div. Any
            ' other priority gives display:block, so the badge shows. Both IIf branches are
            ' constants, so evaluating both is harmless.
            target.SetDataBoundString(6, System.Convert.ToString(IIf(Container.DataItem("SRD_PRIORITY") = "L", "style='display:none;'", "style='display:block;'"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(7, System.Convert.ToString(Container.DataItem("SRC_SLNO"), System.Globalization.CultureInfo.CurrentCulture))
            ' SR_NO appears three times per row: as the first cell, as the second delete argument
            ' and in data-srno. Changing the column means updating all three slots.
            target.SetDataBoundString(8, System.Convert.ToString(Container.DataItem("SR_NO"), System.Globalization.CultureInfo.CurrentCulture))
            ' The same SRD_DATE formatting as slot 1, repeated here for the view image's
            ' data-docdate.
            target.SetDataBoundString(9, System.Convert.ToString(New GenFunction().GetDateString(CDate(Container.DataItem("SRD_DATE")), "dd/MM/yyyy"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(10, System.Convert.ToString(Container.DataItem("SR_NO"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(11, System.Convert.ToString(Container.DataItem("SRC_SLNO"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Item template body: each instantiation, one per data row, builds a fresh bound literal
        ''' and adds it to that RepeaterItem.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control19()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(literal)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </tbody>" & vbCrLf & "                                                        </table>" & vbCrLf & "                                    "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptRequisitionList() As Repeater
            ' Each CompiledTemplateBuilder calls its build method whenever the repeater
            ' instantiates that template: the header and footer once per binding, the item
            ' template once per row.
            Dim rpt As New Repeater()
            Me.rptRequisitionList = rpt
            rpt.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control17))
            rpt.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control18))
            rpt.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control20))
            rpt.ID = "rptRequisitionList"
            rpt.Visible = True
            Return rpt
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivRpt() As HtmlGenericControl
            ' Server-side div that wraps the repeater, letting the list container be addressed by
            ' id.
            Dim div As New HtmlGenericControl("div")
            Me.divRpt = div
            div.TemplateControl = Me
            div.ID = "divRpt"
            Dim rpt As Repeater
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            rpt = Me.__BuildControlrptRequisitionList()
            parser.AddParsedSubObject(rpt)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnSrcSlNo() As HtmlInputHidden
            ' Hidden field that starts empty on first render; on postback its posted value
            ' replaces this initial empty value.
            Dim hidden As New HtmlInputHidden()
            Me.hdnSrcSlNo = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnSrcSlNo"
            hidden.Value = ""
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnSrNo() As HtmlInputHidden
            ' Companion hidden field to hdnSrcSlNo, also starting empty; the two are built next to
            ' each other after the list.
            Dim hidden As New HtmlInputHidden()
            Me.hdnSrNo = hidden
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnSrNo"
            hidden.Value = ""
            Return hidden
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnDummy() As HtmlInputButton
            ' Hidden with display:none and not a submit button, so it never shows and cannot post
            ' back through a user click.
            Dim button As New HtmlInputButton()
            Me.btnDummy = button
            button.TemplateControl = Me
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            CType(button, IAttributeAccessor).SetAttribute("style", "display:none")
            button.ID = "btnDummy"
            Return button
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlinfodiv() As HtmlGenericControl
            ' Visible False on the server means this div is not rendered at all until code sets
            ' Visible True. Only then does its inline display:block apply and the "No Data Found"
            ' text appear.
            Dim div As New HtmlGenericControl("div")
            Me.infodiv = div
            CType(div, IAttributeAccessor).SetAttribute("class", "cssNoContent")
            div.ID = "infodiv"
            div.Visible = False
            CType(div, IAttributeAccessor).SetAttribute("style", "margin-top: 59px; display: block")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                No Data Found !" & vbCrLf & "                            "))
            Return div
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivFooterTools() As HtmlGenericControl
            ' Footer bar fixed to the bottom of the viewport, at full width with border-box
            ' sizing, so padding does not push it past 100%.
            Dim div As New HtmlGenericControl("div")
            Me.divFooterTools = div
            div.TemplateControl = Me
            div.ID = "divFooterTools"
            CType(div, IAttributeAccessor).SetAttribute("class", "LGBorder ")
            CType(div, IAttributeAccessor).SetAttribute("style", "position: fixed; bottom: -4px; background-color: rgb(240,240,240); width: 100%; padding: 13px; " & vbCrLf & "                       text-align: right;box-sizing:border-box;")
            Dim infoDivision As HtmlGenericControl
            Dim parser As IParserAccessor = div
            ' Resource slice at offset 20653 with length 392, which is where the header slice
            ' ended (19078 + 1575).
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20653, 392, True))
            infoDivision = Me.__BuildControlinfodiv()
            parser.AddParsedSubObject(infoDivision)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return div
        End Function

        ''' <summary>
        ''' Content of UpdatePanel1, added in render order: filter bar, list area, hidden fields,
        ''' dummy button, footer. All of these controls live inside the panel, so a partial postback
        ''' from the panel refreshes them together.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As Control)
            Dim fromDate As HtmlInputText
            Dim dummyButton As HtmlInputButton
            Dim footerTools As HtmlGenericControl
            Dim toDate As HtmlInputText
            Dim outlet As HtmlInputText
            Dim outletName As HtmlInputHidden
            Dim ouCode As HtmlInputHidden
            Dim searchButton As HtmlInputButton
            Dim reportDiv As HtmlGenericControl
            Dim srcSlNo As HtmlInputHidden
            Dim srNo As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            ' Resource slice at offset 21045 with length 373, continuing from the footer slice
            ' (20653 + 392), with markup placed before the from-date box.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21045, 373, True))
            fromDate = Me.__BuildControltxtFrmDate()
            parser.AddParsedSubObject(fromDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div style=""font-size: 12px !important; padding-left: 1%;"" class=""hdrmsg"">" & vbCrLf & "                                To" & vbCrLf & "                            </div>" & vbCrLf & "                            "))
            toDate = Me.__BuildControltxtToDate()
            parser.AddParsedSubObject(toDate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                            <div style=""font-size: 12px !important;"" class=""hdrmsg"">" & vbCrLf & "                                Outlet" & vbCrLf & "                            </div>" & vbCrLf & "                            "))
            outlet = Me.__BuildControltxtOutlet()
            parser.AddParsedSubObject(outlet)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            outletName = Me.__BuildControlhidOutletname()
            parser.AddParsedSubObject(outletName)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            ouCode = Me.__BuildControlhdnOucode()
            parser.AddParsedSubObject(ouCode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            searchButton = Me.__BuildControlSearchBtn()
            parser.AddParsedSubObject(searchButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                    </div>" & vbCrLf & "                   " & vbCrLf & vbCrLf & "                        <div id=""RequisitionDiv"" class=""LGBorder"" style=""height: 90%;width: 100%;box-sizing:border-box;margin-top:3px;"">" & vbCrLf & "                            "))
            reportDiv = Me.__BuildControldivRpt()
            parser.AddParsedSubObject(reportDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div class=""Clear"">" & vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                        " & vbCrLf & "                        <div>" & vbCrLf & "                            "))
            srcSlNo = Me.__BuildControlhdnSrcSlNo()
            parser.AddParsedSubObject(srcSlNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            srNo = Me.__BuildControlhdnSrNo()
            parser.AddParsedSubObject(srNo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                            "))
            dummyButton = Me.__BuildControlbtnDummy()
            parser.AddParsedSubObject(dummyButton)
            ' Slice at offset 21418 with length 1164 (21045 + 373), placed between the dummy
            ' button and the fixed footer.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21418, 1164, True))
            footerTools = Me.__BuildControldivFooterTools()
            parser.AddParsedSubObject(footerTools)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                " & vbCrLf & "                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            ' Main panel whose content template is __BuildControl__control16. The template runs
            ' when the panel instantiates its contents.
            Dim panel As New UpdatePanel()
            Me.UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control16))
            ' The style is set only when the panel accepts arbitrary attributes; if it does not,
            ' this line does nothing and the size styling is dropped.
            If TypeOf panel Is IAttributeAccessor Then CType(panel, IAttributeAccessor).SetAttribute("style", "width: 100%; height: 98%;")
            panel.ID = "UpdatePanel1"
            Return panel
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The whole content of updRemarks is one resource slice at offset 22582 with length
            ' 1567, continuing from 21418 + 1164.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(22582, 1567, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdRemarks() As UpdatePanel
            ' Second panel, built without attributes, placed inside the hidden divStoreRequestView
            ' div.
            Dim panel As New UpdatePanel()
            Me.updRemarks = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control21))
            panel.ID = "updRemarks"
            Return panel
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            ' The form sets autocomplete off, so browsers do not prefill its inputs, and overflow
            ' hidden, so the fixed layout does not scroll at the form level.
            Dim form As New HtmlForm()
            Me.form1 = form
            form.ID = "form1"
            CType(form, IAttributeAccessor).SetAttribute("style", "overflow: hidden;")
            CType(form, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Dim manager As ScriptManager
            Dim mainPanel As UpdatePanel
            Dim remarksPanel As UpdatePanel
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            manager = Me.__BuildControlscripmanager1()
            parser.AddParsedSubObject(manager)
            ' The last resource slice, at offset 24149 with length 561 (22582 + 1567), sits
            ' between the ScriptManager and the main panel. All slices together cover offsets 0
            ' through 24710 with no gaps.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(24149, 561, True))
            mainPanel = Me.__BuildControlUpdatePanel1()
            parser.AddParsedSubObject(mainPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "      " & vbCrLf & "        <div id=""divStoreRequestView"" style=""display: none;"""">" & vbCrLf & "            "))
            remarksPanel = Me.__BuildControlupdRemarks()
            parser.AddParsedSubObject(remarksPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    "))
            Return form
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As pharmacystore_cancelpendingrequisition_aspx)
            ' Culture is initialized before any control is built, so culture-sensitive work during
            ' building and binding sees the right setting.
            Me.InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"" style=""overflow:hidden;"">" & vbCrLf))
            head = Me.__BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body >" & vbCrLf & "    "))
            form = Me.__BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation for form, query string and cookie values, checked when
            ' those collections are first read.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' A fixed value that the page framework uses to identify this page type, for example when
        ''' validating view state; changing it changes that identity.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1299769253
        End Function

        ''' <summary>
        ''' Adds no behaviour; it passes the request straight to the base page's processing.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
