Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.IO
Imports System.Data
Imports System.Globalization

Namespace ASP
''' <summary>
''' Page class that builds its whole control tree in code for a request-decision popup.
''' FrameworkInitialize points the page at the shared string resource and calls __BuildControlTree.
''' That creates one HtmlForm holding the read-only header labels, then an UpdatePanel holding the
''' status, amount, query and upload inputs and two file grids. A render delegate then writes the
''' outer markup and script around that form. Implementing IRequiresSessionState gives every request
''' read-write session access. Each builder stores its control in a page member as it creates it, so
''' page logic can reach the controls by name.
''' </summary>
Public Class insurance_approveorrejectrequest_aspx
    Inherits NS_DischargeRequest
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Shared flag, set by the first constructor call in the application domain. Every later
    ''' instance sees True and skips the resource read and the dependency setup. It is only set
    ''' after both shared values are assigned.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Holds the string resource that the first instance reads. FrameworkInitialize passes it to
    ''' SetStringResourcePointer on every instance. Each CreateResourceBasedLiteralControl and
    ''' WriteUTF8ResourceString call then copies a slice of this one resource, chosen by offset and
    ''' length.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Cached wrapped form of the two virtual paths listed in the constructor. FrameworkInitialize
    ''' hands it to AddWrappedFileDependencies on every instance, so the list is wrapped only once.
    ''' </summary>
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        ' Set on every instance before the shared check, so each page object reports the same
        ' app-relative path even when the shared work is skipped.
        Me.AppRelativeVirtualPath = "~/Insurance/ApproveOrRejectRequest.aspx"
        ' If ReadStringResource throws, the flag is still False, so the next instance to be
        ' constructed tries the shared setup again instead of running with an unset resource.
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            ' VB sizes arrays by upper bound, so (1) gives two slots, indices 0 and 1: one for the
            ' markup file and one for the code file. Adding a third dependency needs the bound
            ' raised to 2.
            Dim dependencies(1) As String
            dependencies(0) = "~/Insurance/ApproveOrRejectRequest.aspx"
            dependencies(1) = "~/Insurance/ApproveOrRejectRequest.aspx.vb"
            __fileDependencies = GetWrappedFileDependencies(dependencies)
            ' Assigned last, after both shared fields are filled. An instance that finds the flag
            ' True can then rely on __stringResource and __fileDependencies being set.
            __initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Returning False turns off automatic wiring of handlers by method name such as Page_Load. Any
    ''' page event handler has to be attached explicitly instead.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As ScriptManager
        Dim ctrl As New ScriptManager()
        ' The ScriptManager is kept in ScriptManager1 and placed first inside the form by
        ' __BuildControlDischargeRequest. UpdatePanel1, added later in the same form, needs a
        ' ScriptManager on the page to take part in partial postbacks.
        ScriptManager1 = ctrl
        ctrl.ID = "ScriptManager1"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnExtentStatus() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnExtentStatus = ctrl
        ' The hidden type is also written as an attribute, so it shows in the rendered tag. The
        ' control's value is posted back as a form field, so it survives a round trip.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnExtentStatus"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidApprovalEdit() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidApprovalEdit = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidApprovalEdit"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_pId() As HtmlGenericControl
        ' Each of the label divs built like this gets the class bedshift_popup_txt2. Its only
        ' child is a line break plus indentation, so it shows no text until its content is set
        ' during the request. Setting its inner text or HTML replaces this whitespace child.
        Dim ctrl As New HtmlGenericControl("div")
        divLbl_pId = ctrl
        ctrl.ID = "divLbl_pId"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_InsComp() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divLbl_InsComp = ctrl
        ctrl.ID = "divLbl_InsComp"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_PolicyName() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        ' Same pattern as the other header labels. Its position in the form comes from the order
        ' in which __BuildControlDischargeRequest adds it, right after the literal that writes the
        ' "Policy Name" caption.
        divLbl_PolicyName = ctrl
        ctrl.ID = "divLbl_PolicyName"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_PolicyNo() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divLbl_PolicyNo = ctrl
        ctrl.ID = "divLbl_PolicyNo"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_reqDate() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divLbl_reqDate = ctrl
        ctrl.ID = "divLbl_reqDate"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_DoctorName() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divLbl_DoctorName = ctrl
        ctrl.ID = "divLbl_DoctorName"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxt_comments() As HtmlGenericControl
        ' A div rather than an input, so whatever is shown here is display only and is not posted
        ' back. The fixed 32px height with overflow auto makes long text scroll inside the box
        ' instead of pushing the following rows down.
        Dim ctrl As New HtmlGenericControl("div")
        txt_comments = ctrl
        ctrl.ID = "txt_comments"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 32px; overflow: auto;")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_PatientName() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divLbl_PatientName = ctrl
        ctrl.ID = "divLbl_PatientName"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_TpaName() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divLbl_TpaName = ctrl
        ctrl.ID = "divLbl_TpaName"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_PolicyType() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divLbl_PolicyType = ctrl
        ctrl.ID = "divLbl_PolicyType"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_ReqAmnt() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divLbl_ReqAmnt = ctrl
        ctrl.ID = "divLbl_ReqAmnt"
        ' Right-aligned at 15% width, so the numeric amount lines up on the right edge, unlike the
        ' other labels, which keep the default alignment.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right; width: 15%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_NoOfDays() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divLbl_NoOfDays = ctrl
        ctrl.ID = "divLbl_NoOfDays"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 15%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldiv_BedNo() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        div_BedNo = ctrl
        ctrl.ID = "div_BedNo"
        ' Narrowed to 15% like the days label. The width is set inline, so it takes precedence
        ' over any width from the bedshift_popup_txt2 class rules.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 15%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtReason() As HtmlGenericControl
        ' Like txt_comments, this is a scrolling div fixed at 32px, not a form field. Its text is
        ' shown but never submitted back with the form.
        Dim ctrl As New HtmlGenericControl("div")
        txtReason = ctrl
        ctrl.ID = "txtReason"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 32px; overflow: auto;")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldiv_attach1() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        div_attach1 = ctrl
        ctrl.ID = "div_attach1"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
        Dim parser As IParserAccessor = ctrl
        ' The "Attachment" caption is fixed text inside the div. It sits in the header section,
        ' directly before Div6, which holds the ImgClaim icon.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    Attachment" & vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlImgClaim() As HtmlImage
        Dim ctrl As New HtmlImage()
        ImgClaim = ctrl
        ctrl.Src = "../img/view_attachment.png"
        ctrl.ID = "ImgClaim"
        ctrl.Alt = "View Attachment"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "View attachment")
        ' Placed at fixed absolute coordinates of 226px from the top and 713px from the left.
        ' Moving or resizing the content above it will not move the icon, so layout changes in the
        ' header need this offset adjusted by hand.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 2%; position: absolute; top: 226px; left: 713px; height: 25px;")
        ' Two classes are applied at once: viewattach_claim and cssBlink. Any script or CSS rule
        ' that selects the icon by either class will find it.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "viewattach_claim cssBlink")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv6() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Div6 = ctrl
        ctrl.ID = "Div6"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 32px; overflow: auto;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                    "))
        ' The image builder also stores the icon in the ImgClaim member. The icon is therefore
        ' created only when Div6 is built, and ImgClaim stays Nothing until the form is built.
        Dim claimImage As HtmlImage = __BuildControlImgClaim()
        parser.AddParsedSubObject(claimImage)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl_a_claim() As HtmlAnchor
        Dim ctrl As New HtmlAnchor()
        _a_claim = ctrl
        ' TemplateControl is set to the page because the anchor is created inside the
        ' UpdatePanel's content template. URL resolution then works relative to this page.
        ctrl.TemplateControl = Me
        ctrl.ID = "_a_claim"
        ctrl.HRef = "javascript:void(0);"
        ' The click posts back with event target "_a_claim", which is this control's literal ID.
        ' Renaming the ID without changing this string would leave the server unable to match the
        ' postback to the control. The href of javascript:void(0) stops the browser from
        ' navigating away.
        CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "__doPostBack('_a_claim', '');")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl_a_file() As HtmlAnchor
        Dim ctrl As New HtmlAnchor()
        _a_file = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "_a_file"
        ctrl.HRef = "javascript:void(0);"
        ' Same pattern as _a_claim, with event target "_a_file". The two anchors are told apart on
        ' postback only by these target strings.
        CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "__doPostBack('_a_file', '');")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control3(ByVal __ctrl As TableItemStyle)
        ' Rows get class grdItemStyle at a 30px height. The alternating-row style below is
        ' identical, so these two styles alone produce no visible striping.
        __ctrl.CssClass = "grdItemStyle"
        __ctrl.Height = New Unit(30.0, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control4(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "grdItemStyle"
        __ctrl.Height = New Unit(30.0, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control5(ByVal __ctrl As TableItemStyle)
        ' The header row gets only the 30px height and no CSS class, so it takes its look from the
        ' grid's CssClass of "CommonTable dataTable".
        __ctrl.Height = New Unit(30.0, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control6(ByVal __ctrl As PagerSettings)
        __ctrl.FirstPageText = "First"
        __ctrl.LastPageText = "Last"
        ' NumericFirstLast shows numbered page links plus First and Last. The Next and Prev. texts
        ' set here only show in the pager modes that use them. None of these pager settings matter
        ' unless paging is turned on for the grid, which this builder does not do.
        __ctrl.Mode = PagerButtons.NumericFirstLast
        __ctrl.NextPageText = "Next"
        __ctrl.PreviousPageText = "Prev."
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control7(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "pgr"
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control9() As BoundField
        Dim field As New BoundField()
        ' Bound to the SlNo field of each data item. BoundField HTML-encodes its output by
        ' default, so markup in the value is shown as text. Only the header width is fixed at 2%;
        ' item cells get their width from the table layout.
        field.DataField = "SlNo"
        field.HeaderStyle.Width = New Unit(2.0, UnitType.Percentage)
        field.HeaderText = "#Slno"
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control12() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ' Every row gets an input with this same server ID. GridViewRow is a naming container, so
        ' the rendered client IDs still differ per row. Code looking up the control must call
        ' FindControl on the row, not on the page.
        ctrl.ID = "txt_cl_filename"
        ' No border and no background make the input look like plain text while still holding the
        ' full name in a field that posts back.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-wrap: normal; border: none; background: none")
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control12
        Return ctrl
    End Function

    Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As IDataItemContainer
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        ' BindingContainer is the GridViewRow that owns the template cell. Casting it to
        ' IDataItemContainer gives access to the row's data item during DataBind. Calling DataBind
        ' on a control outside a grid row would make this cast fail.
        container = CType(target.BindingContainer, IDataItemContainer)
        ' Convert.ToString turns a DBNull column value into an empty string, so a missing name
        ' shows as a blank box rather than failing. The data item still has to expose a field
        ' named sfpath.
        target.Value = Convert.ToString(container.DataItem("sfpath"), CultureInfo.CurrentCulture)
        ' The tooltip repeats the value, so a name too long for the box can still be read by
        ' hovering.
        CType(target, IAttributeAccessor).SetAttribute("title", Convert.ToString(container.DataItem("sfpath"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control11(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        ' The literal, input, literal order keeps the template's whitespace around the input. Only
        ' the input is a server control that takes part in binding.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim fileNameText As HtmlInputText = __BuildControl__control12()
        parser.AddParsedSubObject(fileNameText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control10() As TemplateField
        Dim field As New TemplateField()
        ' The second argument is Nothing, so this template takes part only in one-way binding. No
        ' values are pulled back out of the row for two-way data binding.
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11), Nothing)
        field.HeaderText = "File Name"
        ' Header and item are both 40%. With the other columns of this grid at 2, 2, 2, 1, 1 and 1
        ' percent, the columns claim 49% of the grid. The rest is left to the browser's table
        ' layout.
        field.HeaderStyle.Width = New Unit(40.0, UnitType.Percentage)
        field.ItemStyle.Width = New Unit(40.0, UnitType.Percentage)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As HtmlAnchor
        Dim ctrl As New HtmlAnchor()
        ctrl.TemplateControl = Me
        ' Opening in a new window keeps the popup page, and its unsaved inputs, in place while a
        ' file is viewed.
        ctrl.Target = "_blank"
        ctrl.ID = "sfilepath"
        Dim parser As IParserAccessor = ctrl
        ' The image is a static HTML literal inside the anchor, not a server control, so it cannot
        ' be reached or changed from server code. The anchor's binding sets only the link.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    <img id=""imgview"" src=""../img/Attach.png"" alt="""" style=""width: 20px"" title=""View File"" />"))
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control15
        Return ctrl
    End Function

    Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As IDataItemContainer
        Dim target As HtmlAnchor = CType(sender, HtmlAnchor)
        container = CType(target.BindingContainer, IDataItemContainer)
        ' The link target is the row's sfilepath value. An href is not posted back, so the hidden
        ' hid_cl_filepath field in the same cell carries the same value for server code after a
        ' postback.
        target.HRef = Convert.ToString(container.DataItem("sfilepath"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control16() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hid_cl_filepath"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control16
        Return ctrl
    End Function

    Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As IDataItemContainer
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, IDataItemContainer)
        ' The same sfilepath value as the anchor's href, stored in a field that does post back, so
        ' a postback can tell which file path each row held.
        target.Value = Convert.ToString(container.DataItem("sfilepath"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control14(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim fileAnchor As HtmlAnchor = __BuildControl__control15()
        parser.AddParsedSubObject(fileAnchor)
        ' The anchor comes first and then the hidden field, so the visible icon is the only thing
        ' this cell shows.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                " & vbCrLf & "                                                " & vbCrLf & "                                                "))
        Dim filePathHidden As HtmlInputHidden = __BuildControl__control16()
        parser.AddParsedSubObject(filePathHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control13() As TemplateField
        Dim field As New TemplateField()
        ' The template puts the file link and its hidden path together in one narrow 2% column.
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control14), Nothing)
        field.HeaderStyle.Width = New Unit(2.0, UnitType.Percentage)
        field.ItemStyle.Width = New Unit(2.0, UnitType.Percentage)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control19() As HtmlImage
        Dim ctrl As New HtmlImage()
        ctrl.TemplateControl = Me
        ctrl.ID = "imgdelete"
        ctrl.Src = "../img/delete.png"
        ctrl.Alt = ""
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 20px")
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Delete File")
        ' The class filedelete is the only hook on this image. No server event is attached to it
        ' in this builder, so a click does something only if client script picks the image up by
        ' that class.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "filedelete")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control18(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim deleteImage As HtmlImage = __BuildControl__control19()
        parser.AddParsedSubObject(deleteImage)
        ' The delete image is the only control in this cell. The literals around it are whitespace
        ' only.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                " & vbCrLf & "                                                " & vbCrLf & "                                            "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As TemplateField
        Dim field As New TemplateField()
        ' This delete column exists only in gridclaimfile_list. grdfilelist has no delete column,
        ' which shifts its later cell indexes by one.
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control18), Nothing)
        field.HeaderStyle.Width = New Unit(2.0, UnitType.Percentage)
        field.ItemStyle.Width = New Unit(2.0, UnitType.Percentage)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control22() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' Holds the row's IQC_SLNO value in a hidden field, so it posts back with the form and can
        ' be read per row through FindControl on each GridViewRow.
        ctrl.ID = "hidIqcSlno_cl"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control22
        Return ctrl
    End Function

    Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As IDataItemContainer
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, IDataItemContainer)
        ' A DBNull IQC_SLNO gives an empty string here, so code parsing this field after postback
        ' has to handle an empty value.
        target.Value = Convert.ToString(container.DataItem("IQC_SLNO"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control21(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim iqcSlnoHidden As HtmlInputHidden = __BuildControl__control22()
        parser.AddParsedSubObject(iqcSlnoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control21), Nothing)
        ' At 1% width, and holding only a hidden input, this column adds nearly nothing visible.
        ' It exists to carry the row's key in the grid.
        field.HeaderStyle.Width = New Unit(1.0, UnitType.Percentage)
        field.ItemStyle.Width = New Unit(1.0, UnitType.Percentage)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control25() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' The hidden IDN_SEQUENCE field for the claim-file grid, bound the same way as the
        ' IQC_SLNO field in the column before it.
        ctrl.ID = "hidseq_cl"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control25
        Return ctrl
    End Function

    Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As IDataItemContainer
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Value = Convert.ToString(container.DataItem("IDN_SEQUENCE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control24(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim sequenceHidden As HtmlInputHidden = __BuildControl__control25()
        parser.AddParsedSubObject(sequenceHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control23() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control24), Nothing)
        field.HeaderStyle.Width = New Unit(1.0, UnitType.Percentage)
        field.ItemStyle.Width = New Unit(1.0, UnitType.Percentage)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control28() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' Stores the row's SlNo a second time, in a hidden field. The BoundField in column 0
        ' renders SlNo only as cell text, which is not posted back.
        ctrl.ID = "hidslno"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control28
        Return ctrl
    End Function

    Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As IDataItemContainer
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Value = Convert.ToString(container.DataItem("SlNo"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control27(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim slnoHidden As HtmlInputHidden = __BuildControl__control28()
        parser.AddParsedSubObject(slnoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control26() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control27), Nothing)
        field.HeaderStyle.Width = New Unit(1.0, UnitType.Percentage)
        field.ItemStyle.Width = New Unit(1.0, UnitType.Percentage)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control8(ByVal __ctrl As DataControlFieldCollection)
        ' Column order sets cell indexes in every row: 0 SlNo, 1 file name, 2 link and path, 3
        ' delete, 4 IQC_SLNO, 5 IDN_SEQUENCE, 6 hidden SlNo. Code reading cells by index depends
        ' on this order, so adding or moving a column shifts every index after it.
        Dim slnoField As BoundField = __BuildControl__control9()
        __ctrl.Add(slnoField)
        Dim fileNameField As TemplateField = __BuildControl__control10()
        __ctrl.Add(fileNameField)
        Dim filePathField As TemplateField = __BuildControl__control13()
        __ctrl.Add(filePathField)
        Dim deleteField As TemplateField = __BuildControl__control17()
        __ctrl.Add(deleteField)
        Dim iqcSlnoField As TemplateField = __BuildControl__control20()
        __ctrl.Add(iqcSlnoField)
        Dim sequenceField As TemplateField = __BuildControl__control23()
        __ctrl.Add(sequenceField)
        Dim hiddenSlnoField As TemplateField = __BuildControl__control26()
        __ctrl.Add(hiddenSlnoField)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlgridclaimfile_list() As GridView
        Dim ctrl As New GridView()
        gridclaimfile_list = ctrl
        ctrl.TemplateControl = Me
        ' The skin is applied before any property is set, so the explicit values below override
        ' whatever the theme skin supplies.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "gridclaimfile_list"
        ' "Style" is passed as an attribute here rather than through the typed style properties.
        ' It is written into the rendered table tag alongside the border and width settings.
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "border-collapse: inherit; text-align: left; margin-top: 5px; padding-top: 0px")
        ' With automatic columns off, only the seven columns added in __BuildControl__control8
        ' appear. Any other fields in the bound data are ignored for display.
        ctrl.AutoGenerateColumns = False
        ctrl.BorderStyle = BorderStyle.None
        ctrl.CellPadding = 4
        ctrl.CssClass = "CommonTable dataTable"
        ctrl.GridLines = GridLines.None
        ' This grid is 80% wide, while grdfilelist is 100%. Its column percentages are fractions
        ' of this 80%.
        ctrl.Width = New Unit(80.0, UnitType.Percentage)
        __BuildControl__control3(ctrl.RowStyle)
        __BuildControl__control4(ctrl.AlternatingRowStyle)
        __BuildControl__control5(ctrl.HeaderStyle)
        __BuildControl__control6(ctrl.PagerSettings)
        __BuildControl__control7(ctrl.PagerStyle)
        ' Columns are added last, after the styles. The style and pager setup do not depend on the
        ' columns, so only the column order within control8 matters here.
        __BuildControl__control8(ctrl.Columns)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnreload_cl() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnreload_cl = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnreload_cl"
        ' Hidden with display:none, and with type button it does not submit the form by itself. A
        ' click on it only has an effect through client script that finds it by ID.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtngrdreload_cl() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btngrdreload_cl = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btngrdreload_cl"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtngrdreload_rmcl() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btngrdreload_rmcl = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btngrdreload_rmcl"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnreload_opstatus() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnreload_opstatus = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ' Its ID is named as an AsyncPostBackTrigger of UpdatePanel1 in __BuildControl__control59,
        ' so renaming it breaks that trigger's lookup.
        ctrl.ID = "btnreload_opstatus"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control29(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "grdItemStyle"
        __ctrl.Height = New Unit(30.0, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control30(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "grdItemStyle"
        __ctrl.Height = New Unit(30.0, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control31(ByVal __ctrl As TableItemStyle)
        __ctrl.Height = New Unit(30.0, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control32(ByVal __ctrl As PagerSettings)
        __ctrl.FirstPageText = "First"
        __ctrl.LastPageText = "Last"
        __ctrl.Mode = PagerButtons.NumericFirstLast
        __ctrl.NextPageText = "Next"
        __ctrl.PreviousPageText = "Prev."
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control33(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "pgr"
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control35() As BoundField
        Dim field As New BoundField()
        ' Same SlNo BoundField as the claim-file grid. The two grids are built from separate
        ' builders, so changing one does not change the other.
        field.DataField = "SlNo"
        field.HeaderStyle.Width = New Unit(2.0, UnitType.Percentage)
        field.HeaderText = "#Slno"
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control38() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtfilename"
        ' The same borderless read-only look as txt_cl_filename, but with the ID txtfilename. Code
        ' that searches rows of this grid must use this ID, not the claim grid's one.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-wrap: normal; border: none; background: none")
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control38
        Return ctrl
    End Function

    Public Sub __DataBinding__control38(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As IDataItemContainer
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        container = CType(target.BindingContainer, IDataItemContainer)
        ' Both value and tooltip come from sfpath. A DBNull gives an empty box and an empty
        ' tooltip.
        target.Value = Convert.ToString(container.DataItem("sfpath"), CultureInfo.CurrentCulture)
        CType(target, IAttributeAccessor).SetAttribute("title", Convert.ToString(container.DataItem("sfpath"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control37(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Dim fileNameText As HtmlInputText = __BuildControl__control38()
        parser.AddParsedSubObject(fileNameText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control36() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control37), Nothing)
        field.HeaderText = "File Name"
        field.HeaderStyle.Width = New Unit(40.0, UnitType.Percentage)
        field.ItemStyle.Width = New Unit(40.0, UnitType.Percentage)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control41() As HtmlAnchor
        Dim ctrl As New HtmlAnchor()
        ctrl.TemplateControl = Me
        ctrl.Target = "_blank"
        ' This grid's link uses the ID filepath, not sfilepath, even though both grids bind the
        ' href to the sfilepath field.
        ctrl.ID = "filepath"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                <img id=""imgview"" src=""../img/Attach.png"" alt="""" style=""width: 20px"" title=""View File"" />"))
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control41
        Return ctrl
    End Function

    Public Sub __DataBinding__control41(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As IDataItemContainer
        Dim target As HtmlAnchor = CType(sender, HtmlAnchor)
        container = CType(target.BindingContainer, IDataItemContainer)
        ' Binds the href from sfilepath, the same field the claim grid's link uses.
        target.HRef = Convert.ToString(container.DataItem("sfilepath"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control42() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' The posted copy of this row's sfilepath, under the ID hidfilepath. FindControl calls
        ' against this grid must use this ID.
        ctrl.ID = "hidfilepath"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control42
        Return ctrl
    End Function

    Public Sub __DataBinding__control42(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As IDataItemContainer
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Value = Convert.ToString(container.DataItem("sfilepath"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control40(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Dim fileAnchor As HtmlAnchor = __BuildControl__control41()
        parser.AddParsedSubObject(fileAnchor)
        ' Only a blank line sits between the anchor and the hidden field. Both live in the same 2%
        ' cell.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                            "))
        Dim filePathHidden As HtmlInputHidden = __BuildControl__control42()
        parser.AddParsedSubObject(filePathHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control39() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control40), Nothing)
        field.HeaderStyle.Width = New Unit(2.0, UnitType.Percentage)
        field.ItemStyle.Width = New Unit(2.0, UnitType.Percentage)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control45() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' Unlike the claim grid's hidIqcSlno_cl, this field has no _cl suffix. The suffix is what
        ' separates the two grids' hidden controls when rows are searched by ID.
        ctrl.ID = "hidIqcSlno"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control45
        Return ctrl
    End Function

    Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As IDataItemContainer
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Value = Convert.ToString(container.DataItem("IQC_SLNO"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control44(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Dim iqcSlnoHidden As HtmlInputHidden = __BuildControl__control45()
        parser.AddParsedSubObject(iqcSlnoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control43() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control44), Nothing)
        field.HeaderStyle.Width = New Unit(1.0, UnitType.Percentage)
        field.ItemStyle.Width = New Unit(1.0, UnitType.Percentage)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control48() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidseq"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control48
        Return ctrl
    End Function

    Public Sub __DataBinding__control48(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As IDataItemContainer
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Value = Convert.ToString(container.DataItem("IDN_SEQUENCE"), CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control47(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Dim sequenceHidden As HtmlInputHidden = __BuildControl__control48()
        parser.AddParsedSubObject(sequenceHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control46() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control47), Nothing)
        field.HeaderStyle.Width = New Unit(1.0, UnitType.Percentage)
        field.ItemStyle.Width = New Unit(1.0, UnitType.Percentage)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control34(ByVal __ctrl As DataControlFieldCollection)
        ' Cell indexes here are 0 SlNo, 1 file name, 2 link and path, 3 IQC_SLNO, 4 IDN_SEQUENCE.
        ' With no delete column and no hidden SlNo, IQC_SLNO sits in cell 3 here but in cell 4 of
        ' gridclaimfile_list.
        Dim slnoField As BoundField = __BuildControl__control35()
        __ctrl.Add(slnoField)
        Dim fileNameField As TemplateField = __BuildControl__control36()
        __ctrl.Add(fileNameField)
        Dim filePathField As TemplateField = __BuildControl__control39()
        __ctrl.Add(filePathField)
        Dim iqcSlnoField As TemplateField = __BuildControl__control43()
        __ctrl.Add(iqcSlnoField)
        Dim sequenceField As TemplateField = __BuildControl__control46()
        __ctrl.Add(sequenceField)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlgrdfilelist() As GridView
        Dim ctrl As New GridView()
        grdfilelist = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "grdfilelist"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "border-collapse: inherit; text-align: left; margin-top: 5px; padding-top: 0px")
        ctrl.AutoGenerateColumns = False
        ctrl.BorderStyle = BorderStyle.None
        ctrl.CellPadding = 4
        ctrl.CssClass = "CommonTable dataTable"
        ctrl.GridLines = GridLines.None
        ' Full width, unlike the 80% claim grid. Its columns claim 2+40+2+1+1 = 46% of that width.
        ctrl.Width = New Unit(100.0, UnitType.Percentage)
        __BuildControl__control29(ctrl.RowStyle)
        __BuildControl__control30(ctrl.AlternatingRowStyle)
        __BuildControl__control31(ctrl.HeaderStyle)
        __BuildControl__control32(ctrl.PagerSettings)
        __BuildControl__control33(ctrl.PagerStyle)
        ' Only five columns. There is no hidden SlNo column, so after a postback this grid's
        ' serial number is available only from the cell text, not from a posted field.
        __BuildControl__control34(ctrl.Columns)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnreload() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnreload = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnreload"
        ' Another hidden button-type input with no server handler attached here. Like the other
        ' reload buttons, it only does something through client script that clicks it by ID.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtngrdreload() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btngrdreload = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btngrdreload"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlButton1() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        Button1 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "Button1"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv1() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Div1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div1"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
        Dim parser As IParserAccessor = ctrl
        ' Fixed "Status" caption that labels the select built into Div2 right after it.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Status" & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control49() As ListItem
        Dim item As New ListItem()
        ' "A" is the value posted back when "Approved" is chosen. Server and script logic compares
        ' against the single-letter value, not the text.
        item.Value = "A"
        item.Text = "Approved"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control50() As ListItem
        Dim item As New ListItem()
        item.Value = "R"
        item.Text = "Rejected"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control51() As ListItem
        Dim item As New ListItem()
        item.Value = "Q"
        item.Text = "Ext. Query Asked"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control52() As ListItem
        Dim item As New ListItem()
        ' "D" here means "Ext. Query Replied". The same letter means "Doctor" in qryAskTo, so a
        ' value's meaning depends on which list it came from.
        item.Value = "D"
        item.Text = "Ext. Query Replied"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control53() As ListItem
        Dim item As New ListItem()
        item.Value = "W"
        item.Text = "Ext.Query Submitted"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlop_Status() As HtmlSelect
        ' The option order A, R, Q, D, W is the order of the AddParsedSubObject calls below, and
        ' the first option is selected by default when nothing else is selected.
        Dim ctrl As New HtmlSelect()
        op_Status = ctrl
        ctrl.ID = "op_Status"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate bedshift_popup_txt2")
        ctrl.Name = "D1"
        ' Tab index 5 matches txtApprAmnt, so the browser orders these two by their position in
        ' the document.
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "5")
        Dim approvedItem As ListItem = __BuildControl__control49()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(approvedItem)
        Dim rejectedItem As ListItem = __BuildControl__control50()
        parser.AddParsedSubObject(rejectedItem)
        Dim queryAskedItem As ListItem = __BuildControl__control51()
        parser.AddParsedSubObject(queryAskedItem)
        Dim queryRepliedItem As ListItem = __BuildControl__control52()
        parser.AddParsedSubObject(queryRepliedItem)
        Dim querySubmittedItem As ListItem = __BuildControl__control53()
        parser.AddParsedSubObject(querySubmittedItem)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv2() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Div2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div2"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "border: none;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim statusSelect As HtmlSelect = __BuildControlop_Status()
        parser.AddParsedSubObject(statusSelect)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv5() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Div5 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div5"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Approval Code" & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtApprovalCode() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtApprovalCode = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtApprovalCode"
        ' The Mandatory class is a marker shared by several inputs. Whatever checks required
        ' fields has to select on it, since no validator control is attached.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px;")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "6")
        ' MaxLength renders a browser-side maxlength of 30. The server does not enforce it here,
        ' so posted values may still be longer.
        ctrl.MaxLength = 30
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv7() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Div7 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div7"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "border: none;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim approvalCodeText As HtmlInputText = __BuildControltxtApprovalCode()
        parser.AddParsedSubObject(approvalCodeText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv8() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Div8 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div8"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Approval Date" & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAppDate() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtAppDate = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAppDate"
        ' Marked Mandatory like the approval code, with autocomplete off so the browser does not
        ' offer saved entries for the date box.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px;")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "6")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divLbl = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divLbl"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "border: none;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim appDateText As HtmlInputText = __BuildControltxtAppDate()
        parser.AddParsedSubObject(appDateText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv9() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Div9 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div9"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Query Asked" & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxt_queryasked() As HtmlTextArea
        Dim ctrl As New HtmlTextArea()
        txt_queryasked = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "txt_queryasked"
        ctrl.Cols = 50
        ctrl.Rows = 5
        ' The 1000-character limit is set only as an HTML attribute, so only the browser enforces
        ' it.
        CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "1000")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "6")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv10() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Div10 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div10"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Query Asked To" & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control54() As ListItem
        Dim item As New ListItem()
        ' Values I, D and N are what the select posts. The shown text can change freely, but the
        ' letters are what logic compares.
        item.Value = "I"
        item.Text = "Insurance"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control55() As ListItem
        Dim item As New ListItem()
        item.Value = "D"
        item.Text = "Doctor"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control56() As ListItem
        Dim item As New ListItem()
        item.Value = "N"
        item.Text = "Nurse"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlqryAskTo() As HtmlSelect
        Dim ctrl As New HtmlSelect()
        qryAskTo = ctrl
        ctrl.ID = "qryAskTo"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate bedshift_popup_txt2")
        ctrl.Name = "D1"
        ' Tab index 7 is shared with the remarks, upload and query-reply controls, so within that
        ' group tab order follows document order.
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "7")
        Dim insuranceItem As ListItem = __BuildControl__control54()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(insuranceItem)
        Dim doctorItem As ListItem = __BuildControl__control55()
        parser.AddParsedSubObject(doctorItem)
        Dim nurseItem As ListItem = __BuildControl__control56()
        parser.AddParsedSubObject(nurseItem)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv11() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Div11 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div11"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "border: none;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim askToSelect As HtmlSelect = __BuildControlqryAskTo()
        parser.AddParsedSubObject(askToSelect)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivlbl_Discharge() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divlbl_Discharge = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
        ctrl.ID = "divlbl_Discharge"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Approved Amount" & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtApprAmnt() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtApprAmnt = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtApprAmnt"
        ' The keypress handler returns the result of numDotOnly. A false return cancels the key in
        ' the browser. Pasted text and posted values are not filtered by this.
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numDotOnly(event)")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px; text-align: right")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "5")
        ' autofocus written with an empty value is still present as a boolean HTML attribute, so
        ' the browser focuses the amount box when the page loads.
        CType(ctrl, IAttributeAccessor).SetAttribute("autofocus", "")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllbl_DischargeReason() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        lbl_DischargeReason = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lbl_DischargeReason"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "border: 0")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim approvedAmountText As HtmlInputText = __BuildControltxtApprAmnt()
        parser.AddParsedSubObject(approvedAmountText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidSelectedDate() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidSelectedDate = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidSelectedDate"
        ' A hidden field with no initial value. Whatever is placed in it posts back with the form.
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldiv3() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        div3 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
        ctrl.ID = "div3"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Remarks" & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtRemarks() As HtmlTextArea
        Dim ctrl As New HtmlTextArea()
        txtRemarks = ctrl
        ctrl.ID = "txtRemarks"
        ' Resizing is turned off so the textarea keeps its 50 by 4 size. Unlike the query boxes,
        ' it carries no Mandatory class.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "resize: none")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "7")
        ctrl.Cols = 50
        ctrl.Rows = 4
        CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "1000")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv4() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Div4 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div4"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "border: 0")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim remarksText As HtmlTextArea = __BuildControltxtRemarks()
        parser.AddParsedSubObject(remarksText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            &nbsp;" & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldiv_attch() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        div_attch = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "div_attch"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1 ")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            File Attachment " & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxt_apprfileupload() As FileUpload
        Dim ctrl As New FileUpload()
        txt_apprfileupload = ctrl
        ' The skin is applied before the explicit width and tab index, so those values win over
        ' the theme.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txt_apprfileupload"
        ctrl.Width = New Unit(40.0, UnitType.Percentage)
        ' A selected file is only sent with a full postback. UpdatePanel1 registers btn_upload as
        ' a PostBackTrigger for this reason, so removing that trigger would leave the upload empty
        ' on the server.
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "border-color: #C3C1C1;")
        ' TabIndex on web controls is a Short, hence the S suffix on the literal 7.
        ctrl.TabIndex = 7S
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtn_upload() As Button
        Dim ctrl As New Button()
        btn_upload = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btn_upload"
        ' A server Button, unlike the HtmlInputButton save buttons. No Click handler is attached
        ' in this builder.
        ctrl.Text = "Upload"
        ctrl.ToolTip = "Upload file"
        ctrl.CssClass = "NewButton"
        ctrl.TabIndex = 7S
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlImageFile() As HtmlImage
        Dim ctrl As New HtmlImage()
        ImageFile = ctrl
        ctrl.Src = "../img/view_attachment.png"
        ctrl.ID = "ImageFile"
        ' A target attribute on an img has no effect in browsers. Opening a file from this icon
        ' depends on script bound through its viewattach or cssBlink class.
        CType(ctrl, IAttributeAccessor).SetAttribute("target", "_blank")
        ctrl.Alt = "View Attachment"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "View File")
        ' Absolutely positioned with no top or left, so it stays at the spot where it would have
        ' appeared in the flow, just after the upload button and the &nbsp;.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 2%; position: absolute;")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "viewattach cssBlink")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldiv_apprfileupload() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        div_apprfileupload = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "div_apprfileupload"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 65%; margin-left: 30%;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim fileUploadCtrl As FileUpload = __BuildControltxt_apprfileupload()
        ' The file box, upload button and view icon render in that order inside this div, which is
        ' offset 30% from the left.
        parser.AddParsedSubObject(fileUploadCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim uploadButton As Button = __BuildControlbtn_upload()
        parser.AddParsedSubObject(uploadButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            &nbsp;" & vbCrLf & "                    "))
        Dim fileImage As HtmlImage = __BuildControlImageFile()
        parser.AddParsedSubObject(fileImage)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllbltypeNames() As Label
        Dim ctrl As New Label()
        ' A Label that starts empty inside a bold right-aligned div. Its text is set at request
        ' time.
        lbltypeNames = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lbltypeNames"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv12() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Div12 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div12"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt1")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            Query Replied" & vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxt_queryreplied() As HtmlTextArea
        Dim ctrl As New HtmlTextArea()
        txt_queryreplied = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "txt_queryreplied"
        ' Also marked Mandatory. Whether it is actually required depends on the code that checks
        ' the class.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
        ctrl.Cols = 50
        ctrl.Rows = 5
        CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "1000")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "7")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtChangeEvent() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        txtChangeEvent = ctrl
        ctrl.TemplateControl = Me
        ctrl.Name = "txtChangeEvent"
        ctrl.ID = "txtChangeEvent"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' Starts with the value "ReqDis" on first render. After a postback, the value the browser
        ' sent replaces it, so client script can change what the server sees.
        ctrl.Value = "ReqDis"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnSave() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnSave = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnSave"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton FooterButton")
        ' A button-type input, so clicking it does not submit the form. The hidden server Button
        ' btSave, with the same text and tab index, is what can post back with a server click.
        ctrl.Value = "Save[Alt + S]"
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "10")
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "S")
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Save")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtSave() As Button
        Dim ctrl As New Button()
        btSave = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ' Sets a name attribute on the button's tag. The posted field name that identifies the
        ' click comes from the button's UniqueID.
        CType(ctrl, IAttributeAccessor).SetAttribute("name", "SaveButton")
        ctrl.CssClass = "NewButton FooterButton"
        ctrl.ID = "btSave"
        ctrl.Text = "Save[Alt + S]"
        ctrl.TabIndex = 10S
        ' Kept hidden with display:none, so users see only btnSave. btSave can still be clicked
        ' from script to trigger a real server postback.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnQueries() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnQueries = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton FooterButton")
        ctrl.ID = "btnQueries"
        ctrl.Value = "Queries [Alt + Q]"
        ' Alt+Q is the access key. It is distinct from the S used by the save buttons and the O
        ' used by the static Close input.
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "Q")
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Queries and replies")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "12")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPreReqStatus() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnPreReqStatus = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' Each hidden input from here on starts empty and is only a carrier. Its value is written
        ' by server or client code and comes back on the next postback.
        ctrl.ID = "hdnPreReqStatus"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnDoCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnDoCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDoCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPtNo() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnPtNo = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPtNo"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidFolderName() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidFolderName = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidFolderName"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnpatyp() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnpatyp = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnpatyp"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdn_vsc_slno() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdn_vsc_slno = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_vsc_slno"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdn_pattype() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdn_pattype = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_pattype"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdn_patientno() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdn_patientno = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_patientno"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnSlno() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnSlno = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' The value is stored as text. Any numeric use needs parsing and handling of the empty
        ' string it starts with.
        ctrl.ID = "hdnSlno"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnQueryAttachFile() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnQueryAttachFile = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnQueryAttachFile"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnClaimFile() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnClaimFile = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnClaimFile"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnCheckFileUploaded1() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnCheckFileUploaded1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCheckFileUploaded1"
        ' hdnCheckFileUploaded1 and hdnCheckFileUploaded2 are separate fields, so each can hold
        ' its own state independently.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnCheckFileUploaded2() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnCheckFileUploaded2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnCheckFileUploaded2"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlHidden1() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Hidden1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Hidden1"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidphyslno() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidphyslno = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidphyslno"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnlblC() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnlblC = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnlblC"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdn_opstatus() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdn_opstatus = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_opstatus"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblFile() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        lblFile = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblFile"
        ' Despite its ID, this is a hidden input, not a label. Its value posts back and it shows
        ' nothing on the page.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblClaim() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        lblClaim = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblClaim"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnFIleTypes() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnFIleTypes = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnFIleTypes"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidipval() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidipval = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidipval"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidDecimal() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidDecimal = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDecimal"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivDetails() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divDetails = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divDetails"
        Dim parser As IParserAccessor = ctrl
        ' Holds only whitespace when built. It is the last server control inside the UpdatePanel
        ' template, so content set in it renders at the end of the panel.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control2(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        ' Resource slices are taken in order and back to back: 0 plus 187 ends at 187, where the
        ' next slice starts. 187 plus 153 gives 340, and 340 plus 116 gives 456, the start of the
        ' slice added after hidDecimal. Editing the resource would shift every later offset.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 187, True))
        Dim claimAnchor As HtmlAnchor = __BuildControl_a_claim()
        parser.AddParsedSubObject(claimAnchor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim fileAnchor As HtmlAnchor = __BuildControl_a_file()
        parser.AddParsedSubObject(fileAnchor)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(187, 153, True))
        ' Building the grid here assigns gridclaimfile_list. The render delegate later writes
        ' gridclaimfile_list.ClientID into script, so the grid has to be created by this template
        ' before rendering.
        Dim claimFileGrid As GridView = __BuildControlgridclaimfile_list()
        parser.AddParsedSubObject(claimFileGrid)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim reloadClButton As HtmlInputButton = __BuildControlbtnreload_cl()
        parser.AddParsedSubObject(reloadClButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim gridReloadClButton As HtmlInputButton = __BuildControlbtngrdreload_cl()
        parser.AddParsedSubObject(gridReloadClButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim gridReloadRmclButton As HtmlInputButton = __BuildControlbtngrdreload_rmcl()
        parser.AddParsedSubObject(gridReloadRmclButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim reloadOpStatusButton As HtmlInputButton = __BuildControlbtnreload_opstatus()
        parser.AddParsedSubObject(reloadOpStatusButton)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(340, 116, True))
        Dim fileGrid As GridView = __BuildControlgrdfilelist()
        parser.AddParsedSubObject(fileGrid)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim reloadButton As HtmlInputButton = __BuildControlbtnreload()
        parser.AddParsedSubObject(reloadButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim gridReloadButton As HtmlInputButton = __BuildControlbtngrdreload()
        parser.AddParsedSubObject(gridReloadButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim button1Ctrl As HtmlInputButton = __BuildControlButton1()
        parser.AddParsedSubObject(button1Ctrl)
        ' This fixed markup closes the left block and opens the bedshift_popup_lft block that
        ' holds the status, approval code, date and query inputs.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </span>" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & vbCrLf & "                    <div class=""bedshift_popup_lft"">" & vbCrLf & "                        "))
        Dim div1Ctrl As HtmlGenericControl = __BuildControlDiv1()
        parser.AddParsedSubObject(div1Ctrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim div2Ctrl As HtmlGenericControl = __BuildControlDiv2()
        parser.AddParsedSubObject(div2Ctrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim div5Ctrl As HtmlGenericControl = __BuildControlDiv5()
        parser.AddParsedSubObject(div5Ctrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim div7Ctrl As HtmlGenericControl = __BuildControlDiv7()
        parser.AddParsedSubObject(div7Ctrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim div8Ctrl As HtmlGenericControl = __BuildControlDiv8()
        parser.AddParsedSubObject(div8Ctrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim divLblCtrl As HtmlGenericControl = __BuildControldivLbl()
        parser.AddParsedSubObject(divLblCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim div9Ctrl As HtmlGenericControl = __BuildControlDiv9()
        parser.AddParsedSubObject(div9Ctrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim queryAskedText As HtmlTextArea = __BuildControltxt_queryasked()
        parser.AddParsedSubObject(queryAskedText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                           " & vbCrLf & "                        " & vbCrLf & "                        " & vbCrLf & "                        "))
        Dim div10Ctrl As HtmlGenericControl = __BuildControlDiv10()
        parser.AddParsedSubObject(div10Ctrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim div11Ctrl As HtmlGenericControl = __BuildControlDiv11()
        parser.AddParsedSubObject(div11Ctrl)
        ' Closes the left column and opens bedshift_popup_rht, where the amount, remarks, upload
        ' area and query reply are placed.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                           " & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""bedshift_popup_rht"">" & vbCrLf & "                        "))
        Dim dischargeLabelDiv As HtmlGenericControl = __BuildControldivlbl_Discharge()
        parser.AddParsedSubObject(dischargeLabelDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim dischargeReasonDiv As HtmlGenericControl = __BuildControllbl_DischargeReason()
        parser.AddParsedSubObject(dischargeReasonDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim selectedDateHidden As HtmlInputHidden = __BuildControlhidSelectedDate()
        parser.AddParsedSubObject(selectedDateHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim div3Ctrl As HtmlGenericControl = __BuildControldiv3()
        parser.AddParsedSubObject(div3Ctrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim div4Ctrl As HtmlGenericControl = __BuildControlDiv4()
        parser.AddParsedSubObject(div4Ctrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class=""Clear"">" & vbCrLf & "                        </div>" & vbCrLf & "                        " & vbCrLf & "                        "))
        Dim attachDiv As HtmlGenericControl = __BuildControldiv_attch()
        parser.AddParsedSubObject(attachDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim fileUploadDiv As HtmlGenericControl = __BuildControldiv_apprfileupload()
        parser.AddParsedSubObject(fileUploadDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class=""bedshift_popup_txt1"" style=""width: 80%; text-align: right;"">" & vbCrLf & "                            " & vbCrLf & "                            <b>" & vbCrLf & "                                "))
        Dim typeNamesLabel As Label = __BuildControllbltypeNames()
        parser.AddParsedSubObject(typeNamesLabel)
        parser.AddParsedSubObject(New LiteralControl("</b>" & vbCrLf & "                        </div>                         " & vbCrLf & vbCrLf & "                        "))
        Dim div12Ctrl As HtmlGenericControl = __BuildControlDiv12()
        parser.AddParsedSubObject(div12Ctrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim queryRepliedText As HtmlTextArea = __BuildControltxt_queryreplied()
        parser.AddParsedSubObject(queryRepliedText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div class=""Clear"">" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    " & vbCrLf & vbCrLf & "                    <div class=""FooterTools LGBorder"">" & vbCrLf & "                        "))
        Dim changeEventHidden As HtmlInputHidden = __BuildControltxtChangeEvent()
        parser.AddParsedSubObject(changeEventHidden)
        ' The Close button is plain HTML written in a literal, not a server control. No server
        ' code can reach it by ID.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                        <input name=""CloseButton"" type=""button"" class=""NewButton FooterButton"" id=""CloseButton"" value="" Close [Alt + O]""" & vbCrLf & "                             tabindex=""11"" title=""Close"" accesskey=""O""/>" & vbCrLf & vbCrLf & "                        "))
        Dim saveInputButton As HtmlInputButton = __BuildControlbtnSave()
        parser.AddParsedSubObject(saveInputButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                         "))
        Dim saveButton As Button = __BuildControlbtSave()
        parser.AddParsedSubObject(saveButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                        "))
        Dim queriesButton As HtmlInputButton = __BuildControlbtnQueries()
        parser.AddParsedSubObject(queriesButton)
        parser.AddParsedSubObject(New LiteralControl("                                             " & vbCrLf & vbCrLf & "                        <input type=""hidden"" id=""ViewMode"" />" & vbCrLf & "                        "))
        Dim preReqStatusHidden As HtmlInputHidden = __BuildControlhdnPreReqStatus()
        parser.AddParsedSubObject(preReqStatusHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim doCodeHidden As HtmlInputHidden = __BuildControlhdnDoCode()
        parser.AddParsedSubObject(doCodeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim ptNoHidden As HtmlInputHidden = __BuildControlhdnPtNo()
        parser.AddParsedSubObject(ptNoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim folderNameHidden As HtmlInputHidden = __BuildControlhidFolderName()
        parser.AddParsedSubObject(folderNameHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim patTypHidden As HtmlInputHidden = __BuildControlhdnpatyp()
        parser.AddParsedSubObject(patTypHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim vscSlnoHidden As HtmlInputHidden = __BuildControlhdn_vsc_slno()
        parser.AddParsedSubObject(vscSlnoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim patTypeHidden As HtmlInputHidden = __BuildControlhdn_pattype()
        parser.AddParsedSubObject(patTypeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim patientNoHidden As HtmlInputHidden = __BuildControlhdn_patientno()
        parser.AddParsedSubObject(patientNoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim slnoHidden As HtmlInputHidden = __BuildControlhdnSlno()
        parser.AddParsedSubObject(slnoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim queryAttachFileHidden As HtmlInputHidden = __BuildControlhdnQueryAttachFile()
        parser.AddParsedSubObject(queryAttachFileHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim claimFileHidden As HtmlInputHidden = __BuildControlhdnClaimFile()
        parser.AddParsedSubObject(claimFileHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim checkFileUploaded1Hidden As HtmlInputHidden = __BuildControlhdnCheckFileUploaded1()
        parser.AddParsedSubObject(checkFileUploaded1Hidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim checkFileUploaded2Hidden As HtmlInputHidden = __BuildControlhdnCheckFileUploaded2()
        parser.AddParsedSubObject(checkFileUploaded2Hidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim hidden1Ctrl As HtmlInputHidden = __BuildControlHidden1()
        parser.AddParsedSubObject(hidden1Ctrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim physlnoHidden As HtmlInputHidden = __BuildControlhidphyslno()
        parser.AddParsedSubObject(physlnoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim lblCHidden As HtmlInputHidden = __BuildControlhdnlblC()
        parser.AddParsedSubObject(lblCHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim opStatusHidden As HtmlInputHidden = __BuildControlhdn_opstatus()
        parser.AddParsedSubObject(opStatusHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim fileHidden As HtmlInputHidden = __BuildControllblFile()
        parser.AddParsedSubObject(fileHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim claimHidden As HtmlInputHidden = __BuildControllblClaim()
        parser.AddParsedSubObject(claimHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim fileTypesHidden As HtmlInputHidden = __BuildControlhdnFIleTypes()
        parser.AddParsedSubObject(fileTypesHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim ipValHidden As HtmlInputHidden = __BuildControlhidipval()
        parser.AddParsedSubObject(ipValHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim decimalHidden As HtmlInputHidden = __BuildControlhidDecimal()
        parser.AddParsedSubObject(decimalHidden)
        ' This slice starts at 456, where the previous one ended, and runs 200 characters to 656.
        ' The form builder's own resource literal starts at exactly that offset.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(456, 200, True))
        Dim detailsDiv As HtmlGenericControl = __BuildControldivDetails()
        parser.AddParsedSubObject(detailsDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control58() As PostBackTrigger
        Dim trigger As New PostBackTrigger()
        ' A full postback trigger keyed to the upload button's ID string. Clicks on btn_upload
        ' bypass partial rendering, so the FileUpload contents are sent with the request.
        trigger.ControlID = "btn_upload"
        Return trigger
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control59() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        ' Registers btnreload_opstatus by its ID as an asynchronous trigger of this panel. Its
        ' clicks refresh only the panel's content.
        trigger.ControlID = "btnreload_opstatus"
        Return trigger
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control57(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim uploadTrigger As PostBackTrigger = __BuildControl__control58()
        ' Both triggers find their controls by ID string when the panel resolves them. A renamed
        ' control or a misspelt ID shows up then, not at build time.
        __ctrl.Add(uploadTrigger)
        Dim opStatusTrigger As AsyncPostBackTrigger = __BuildControl__control59()
        __ctrl.Add(opStatusTrigger)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel1() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        UpdatePanel1 = ctrl
        ' The panel's content comes from __BuildControl__control2 run as a template. Members such
        ' as gridclaimfile_list and btn_upload are assigned only when that template is
        ' instantiated, and stay Nothing before that.
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
        ctrl.ID = "UpdatePanel1"
        __BuildControl__control57(ctrl.Triggers)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDischargeRequest() As HtmlForm
        Dim ctrl As New HtmlForm()
        DischargeRequest = ctrl
        ctrl.ID = "DischargeRequest"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        ' The ScriptManager is added as the first child of the form, ahead of UpdatePanel1, which
        ' the form adds later.
        Dim scriptManager As ScriptManager = __BuildControlScriptManager1()
        parser.AddParsedSubObject(scriptManager)
        ' Slice from 656 of length 313, ending at 969. The next resource literal in this form
        ' starts at 969.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(656, 313, True))
        Dim extentStatusHidden As HtmlInputHidden = __BuildControlhdnExtentStatus()
        parser.AddParsedSubObject(extentStatusHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim approvalEditHidden As HtmlInputHidden = __BuildControlhidApprovalEdit()
        parser.AddParsedSubObject(approvalEditHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim pIdDiv As HtmlGenericControl = __BuildControldivLbl_pId()
        parser.AddParsedSubObject(pIdDiv)
        ' The header captions such as "Insurance Company" are fixed literal markup. Only the value
        ' divs next to them are server controls that can be changed.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_txt1"">" & vbCrLf & "                    Insurance Company" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim insCompDiv As HtmlGenericControl = __BuildControldivLbl_InsComp()
        parser.AddParsedSubObject(insCompDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_txt1"">" & vbCrLf & "                    Policy Name" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim policyNameDiv As HtmlGenericControl = __BuildControldivLbl_PolicyName()
        parser.AddParsedSubObject(policyNameDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_txt1"">" & vbCrLf & "                    Policy/Card No" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim policyNoDiv As HtmlGenericControl = __BuildControldivLbl_PolicyNo()
        parser.AddParsedSubObject(policyNoDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_txt1"">" & vbCrLf & "                    Requested date" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim reqDateDiv As HtmlGenericControl = __BuildControldivLbl_reqDate()
        parser.AddParsedSubObject(reqDateDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_txt1"">" & vbCrLf & "                    Doctor Name" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim doctorNameDiv As HtmlGenericControl = __BuildControldivLbl_DoctorName()
        parser.AddParsedSubObject(doctorNameDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_txt1"">" & vbCrLf & "                    Comments" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim commentsDiv As HtmlGenericControl = __BuildControltxt_comments()
        parser.AddParsedSubObject(commentsDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            <div class=""bedshift_popup_rht"">" & vbCrLf & "                <div class=""bedshift_popup_txt1"">" & vbCrLf & "                    Patient Name" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim patientNameDiv As HtmlGenericControl = __BuildControldivLbl_PatientName()
        parser.AddParsedSubObject(patientNameDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_txt1"">" & vbCrLf & "                    TPA Name" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim tpaNameDiv As HtmlGenericControl = __BuildControldivLbl_TpaName()
        parser.AddParsedSubObject(tpaNameDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_txt1"">" & vbCrLf & "                    Policy Type" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim policyTypeDiv As HtmlGenericControl = __BuildControldivLbl_PolicyType()
        parser.AddParsedSubObject(policyTypeDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_txt1"">" & vbCrLf & "                    Requested Amount" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim reqAmountDiv As HtmlGenericControl = __BuildControldivLbl_ReqAmnt()
        parser.AddParsedSubObject(reqAmountDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_txt1"">" & vbCrLf & "                    No of days" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim noOfDaysDiv As HtmlGenericControl = __BuildControldivLbl_NoOfDays()
        parser.AddParsedSubObject(noOfDaysDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_txt1"">" & vbCrLf & "                    Bed No" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim bedNoDiv As HtmlGenericControl = __BuildControldiv_BedNo()
        parser.AddParsedSubObject(bedNoDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_txt1"">" & vbCrLf & "                    Reason" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim reasonDiv As HtmlGenericControl = __BuildControltxtReason()
        parser.AddParsedSubObject(reasonDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim attach1Div As HtmlGenericControl = __BuildControldiv_attach1()
        parser.AddParsedSubObject(attach1Div)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim div6Ctrl As HtmlGenericControl = __BuildControlDiv6()
        parser.AddParsedSubObject(div6Ctrl)
        ' Slice from 969 of length 113, ending at 1082, where the render delegate's first
        ' WriteUTF8ResourceString call picks up.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(969, 113, True))
        Dim updatePanel As UpdatePanel = __BuildControlUpdatePanel1()
        parser.AddParsedSubObject(updatePanel)
        ' Trailing markup after the panel, including the div_userMsg block and MsgToUserText
        ' container, which start hidden and are static HTML with no server IDs.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <!--SummaryDiv""-->" & vbCrLf & vbCrLf & vbCrLf & "        <div id=""div_userMsg"" style=""display: none"">" & vbCrLf & "            <div class=""Clear"">" & vbCrLf & "            </div>" & vbCrLf & "            <div id=""MsgToUserText"">" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & vbCrLf & "    "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As insurance_approveorrejectrequest_aspx)
        ' The culture is set up before any control is created, so values formatted while the tree
        ' is built already use that culture.
        InitializeCulture()
        Dim form As HtmlForm = __BuildControlDischargeRequest()
        Dim parser As IParserAccessor = __ctrl
        ' The form is the only child added to the page. The render delegate depends on this when
        ' it renders Controls(0), so adding any control before the form would make it render the
        ' wrong control.
        parser.AddParsedSubObject(form)
        ' The page's output then comes from __Render__control1 rather than from plain child
        ' rendering, which lets the delegate wrap the form in resource text and script.
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control1))
    End Sub

    Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        ' Render order is fixed: resource text from 1082 for 600 characters, then the encoded
        ' request values, then further slices at 1682, 3942 and 5251. Each slice starts where the
        ' previous one ends, up to 5251 plus 1265, which is 6516.
        Me.WriteUTF8ResourceString(__w, 1082, 600, True)
        ' Request("ReqNo") reads the request collections by key. JavaScriptStringEncode escapes
        ' quotes, backslashes and control characters, so the value stays within the single-quoted
        ' script string around it.
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("ReqNo")))
        ' The ReqNo value is written three times, each followed by a different query-string tail.
        ' Each written value sits between the quote that ends the previous literal and the quote
        ' that starts the next.
        __w.Write("' + ""&Mode=Q&Type=S"";" & vbCrLf & "                var url = ""InsPrintPreview.aspx?Inc_slno="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("ReqNo")))
        __w.Write("' + ""&Mode=Q&Page=Prereq&Type=P"";" & vbCrLf & "                // var url = 'InsPrintPreview.aspx?Mode=Q&Type=P&Slno=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("ReqNo")))
        Me.WriteUTF8ResourceString(__w, 1682, 2260, True)
        ' Pt_No, IpNo, DoCode and AdmitDate are spliced in order into one script expression built
        ' from &Key= pieces. Each is encoded the same way as ReqNo.
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("Pt_No")))
        __w.Write("' + '&IpNo=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("IpNo")))
        __w.Write("' + '&DoCode=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        __w.Write("' + '&AdmitDate=' + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("AdmitDate")))
        Me.WriteUTF8ResourceString(__w, 3942, 1309, True)
        ' The grid's ClientID is written unencoded. It is known only after the grid sits in the
        ' tree, which is true by render time.
        __w.Write(gridclaimfile_list.ClientID)
        Me.WriteUTF8ResourceString(__w, 5251, 1265, True)
        ' Controls(0) is the HtmlForm from __BuildControlTree. The form and everything in it
        ' render at this point, between the last resource slice and the closing body and html
        ' tags.
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        ' The base call comes first, then the resource pointer, then the tree build.
        ' CreateResourceBasedLiteralControl reads from the pointer, so building the tree before
        ' setting it would have nothing to slice.
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        ' The cached paths are attached to every instance, so changes to either the markup or the
        ' code file are detected for this page.
        AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation for this page. Form, query-string and cookie values are
        ' checked when they are first read, which includes the Request(...) reads in the render
        ' delegate.
        Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        ' Returns a constant rather than computing a value, so the same number is reported for
        ' this page type on every request and every instance.
        Return -1737134367
    End Function

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        ' Forwards straight to the base page pipeline, which runs FrameworkInitialize, the page
        ' life cycle and finally the render delegate set in __BuildControlTree.
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
