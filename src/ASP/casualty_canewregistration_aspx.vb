' Builds the server control tree for a new-registration page: the head, a script manager, a
' progress panel, and the labels, text boxes, hidden fields and drop-down lists of the form. Each
' builder creates one control, stores it in the matching field of the base class
' Casualty_CANewRegistration, sets its ID and attributes, and returns it to the caller that
' attaches it to a parent. The constructor sets up shared state once per process through a shared
' flag. The head is drawn by a custom render method. That method renders the head's four children
' by index and then writes three contiguous resource segments, with the HTML-encoded "From"
' request value and the session "HoCode" value placed between them. List items are added in a
' fixed order, so each item's index and the default selection follow from the order of the Add
' calls.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class casualty_canewregistration_aspx
        Inherits Global.Casualty_CANewRegistration

        ''' <summary>
        ''' Shared across every instance of the page class, so the resource read and the dependency
        ''' setup in the constructor run only for the first instance created in the process.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Sets the virtual path on every instance. Only the first instance loads the string
        ''' resource and registers the markup and code-behind files as file dependencies, then
        ''' raises the shared flag so later instances reuse both.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Casualty/CANewRegistration.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' An upper bound of 1 gives two slots, indexes 0 and 1, one for each dependency
                ' path below.
                Dim dependencies(1) As String
                dependencies(0) = "~/Casualty/CANewRegistration.aspx"
                dependencies(1) = "~/Casualty/CANewRegistration.aspx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' Returning False turns off automatic wiring of handlers by method name, such as
        ''' Page_Load. Page events only reach handlers that are hooked up explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds the head's title. The literal keeps its trailing space as part of the title text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            Dim ctrl As New HtmlTitle()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("New Registration "))
            Return ctrl
        End Function

        ''' <summary>
        ''' HtmlLink exposes only Href as a property, so rel is set through the attribute accessor.
        ''' This one adds the jQuery UI theme stylesheet.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return ctrl
        End Function

        ''' <summary>
        ''' Same pattern as the link above, for the first page stylesheet, with type text/css set as
        ''' an attribute as well.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRStyle.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        ''' <summary>
        ''' Same pattern for the second page stylesheet.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRPatientRecord.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        ''' <summary>
        ''' The order of the AddParsedSubObject calls fixes the child indexes: title is 0, then the
        ''' three links are 1, 2 and 3. The render method reads them by those indexes, so reordering
        ''' or inserting a child here changes what gets rendered.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim ctrl As New HtmlHead("head")
            Dim title As HtmlTitle = __BuildControl__control3()
            Dim link1, link2, link3 As HtmlLink
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(title)
            link1 = __BuildControl__control4()
            parser.AddParsedSubObject(link1)
            link2 = __BuildControl__control5()
            parser.AddParsedSubObject(link2)
            link3 = __BuildControl__control6()
            parser.AddParsedSubObject(link3)
            ' Installing a render delegate replaces the default rendering of the head's children.
            ' Only what __Render__control2 writes reaches the output.
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control2))
            Return ctrl
        End Function

        ''' <summary>
        ''' Writes the head content. It renders the four parsed children by index, then streams the
        ''' rest of the markup from the page's string resource, with two runtime values placed
        ''' between the segments.
        ''' </summary>
        Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(__w)
            parameterContainer.Controls(1).RenderControl(__w)
            parameterContainer.Controls(2).RenderControl(__w)
            parameterContainer.Controls(3).RenderControl(__w)
            ' Resource segments are given as offset and length. This first one covers bytes 0 to
            ' 2384, and the next starts at 2385, exactly where this one ends.
            Me.WriteUTF8ResourceString(__w, 0, 2385, True)
            ' The request indexer looks in the query string, form, cookies and server variables.
            ' The value is HTML-encoded before it is written into the markup.
            __w.Write(System.Web.HttpUtility.HtmlEncode(Request("From")))
            ' Starts at 2385 and runs 16048 bytes, so it ends just before 18433, where the final
            ' segment begins.
            Me.WriteUTF8ResourceString(__w, 2385, 16048, True)
            ' Writes the session value as it is, between the second and third resource segments.
            __w.Write(Session("HoCode"))
            ' The last segment runs from 18433 for 24587 bytes, ending at offset 43020. If any
            ' earlier length changes, every later offset must shift by the same amount.
            Me.WriteUTF8ResourceString(__w, 18433, 24587, True)
        End Sub

        ''' <summary>
        ''' Assigns the new control to the ScriptManager1 field before returning it, so code-behind
        ''' can reach it during the request.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As New ScriptManager()
            ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        ''' <summary>
        ''' Template method for the progress panel. It runs each time the template is instantiated
        ''' into a container and adds the "Working...Please Wait..." div as a literal.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' The progress template is wrapped in a CompiledTemplateBuilder, so the div from
        ''' __BuildControl__control7 is produced when UpdateProgress shows it during partial-page
        ''' postbacks.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress1() As UpdateProgress
            Dim ctrl As New UpdateProgress()
            updateProgress1 = ctrl
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control7))
            ctrl.ID = "updateProgress1"
            Return ctrl
        End Function

        ''' <summary>
        ''' Shows the pattern used by most builders below. The field is set first, TemplateControl
        ''' ties the control to this page, and the ID is assigned before any children are added.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLblPatId() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            LblPatId = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "LblPatId"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Patient ID"))
            Return ctrl
        End Function

        ''' <summary>
        ''' MaxLength renders as a maxlength attribute of 10. The browser enforces it, but server
        ''' code still receives whatever value is posted.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientID() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtPatientID = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtPatientID"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Patient ID")
            ctrl.MaxLength = 10
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:90%")
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden inputs carry values between the browser and the server. Whatever client script
        ''' writes into them comes back in Value on the next postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdPunslno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdPunslno = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdPunslno"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnbkslno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnbkslno = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnbkslno"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdntime() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdntime = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdntime"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnvscslno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnvscslno = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnvscslno"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdntoken() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdntoken = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdntoken"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        ''' <summary>
        ''' Value is set explicitly at build time, so the field starts blank on each fresh build
        ''' until code or a postback changes it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnapptime() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnapptime = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnapptime"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnautodob() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnautodob = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnautodob"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdntabid() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdntabid = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdntabid"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Value = ""
            Return ctrl
        End Function

        ''' <summary>
        ''' Here the type attribute is set before the ID, unlike the hidden fields above. The order
        ''' has no effect on the rendered control.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnvisitcount() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnvisitcount = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnvisitcount"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnisseparate() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            hdnisseparate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnisseparate"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblRegDate() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            lblRegDate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lblRegDate"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Reg. Date"))
            Return ctrl
        End Function

        ''' <summary>
        ''' The readonly attribute stops the user from typing into the box, but the value is still
        ''' posted back with the form.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRegDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtRegDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            ctrl.ID = "txtRegDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY")
            ctrl.MaxLength = 10
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:90%")
            Return ctrl
        End Function

        ''' <summary>
        ''' display:none hides the box in the browser. Being readonly and hidden, it still posts its
        ''' value on submit.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            ctrl.ID = "txtDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY")
            ctrl.MaxLength = 10
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 67px; display: none;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Read-only with maxlength 8. The NewText class styles it differently from the
        ''' AppSearchText boxes above.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtBillNo() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtBillNo = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            ctrl.ID = "txtBillNo"
            ctrl.MaxLength = 8
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px;  ")
            Return ctrl
        End Function

        ''' <summary>
        ''' No items are added here, so this list renders empty unless code-behind fills it.
        ''' ApplyStyleSheetSkin applies any skin from the page's theme.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbPatientType() As DropDownList
            Dim ctrl As New DropDownList()
            cmbPatientType = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbPatientType"
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "cmbPatientType")
            CType(ctrl, IAttributeAccessor).SetAttribute("size", "1")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width:100%")
            Return ctrl
        End Function

        ''' <summary>
        ''' SelectedValue on the payment list yields these single letters, not the display text.
        ''' Here "O" is OpCredit, "C" Cash, "R" Credit and "M" Complimentary.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As ListItem
            Dim item As New ListItem()
            item.Value = "O"
            item.Text = "OpCredit"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As ListItem
            Dim item As New ListItem()
            item.Value = "C"
            item.Text = "Cash"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As ListItem
            Dim item As New ListItem()
            item.Value = "R"
            item.Text = "Credit"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As ListItem
            Dim item As New ListItem()
            item.Value = "M"
            item.Text = "Complimentary"
            Return item
        End Function

        ''' <summary>
        ''' Items are added in the order OpCredit, Cash, Credit, Complimentary, at indexes 0 to 3.
        ''' With no explicit selection, a DropDownList selects index 0, so OpCredit is the default.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As ListItemCollection)
            Dim opCreditItem As ListItem = __BuildControl__control10()
            __ctrl.Add(opCreditItem)
            Dim cashItem As ListItem = __BuildControl__control11()
            __ctrl.Add(cashItem)
            Dim creditItem As ListItem = __BuildControl__control12()
            __ctrl.Add(creditItem)
            Dim complimentaryItem As ListItem = __BuildControl__control13()
            __ctrl.Add(complimentaryItem)
        End Sub

        ''' <summary>
        ''' AutoPostBack is False, so changing the payment type posts nothing. The change is handled
        ''' only on the client, by DisableCustomer, which receives the element's name.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbPaymentType() As DropDownList
            Dim ctrl As New DropDownList()
            cmbPaymentType = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbPaymentType"
            ctrl.AutoPostBack = False
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "ddlBill")
            CType(ctrl, IAttributeAccessor).SetAttribute("onchange", "DisableCustomer(this.name)")
            CType(ctrl, IAttributeAccessor).SetAttribute("size", "1")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width:100%")
            __BuildControl__control9(ctrl.Items)
            Return ctrl
        End Function

        ''' <summary>
        ''' Like cmbPatientType, this list gets no items here and renders empty unless filled
        ''' elsewhere.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbChartFor() As DropDownList
            Dim ctrl As New DropDownList()
            cmbChartFor = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbChartFor"
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "cmbChartFor")
            CType(ctrl, IAttributeAccessor).SetAttribute("size", "1")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width:100%")
            Return ctrl
        End Function

        ''' <summary>
        ''' Visible False means the label is not rendered at all, not just hidden. It appears only
        ''' if server code sets Visible to True before rendering.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControllblcreditlimit() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            lblcreditlimit = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lblcreditlimit"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 24%; color: red;")
            ctrl.Visible = False
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Tab index 1, the same as txtFirstName. Browsers order equal tab indexes by their
        ''' position in the document. A change of title calls GetSex() on the client, without a
        ''' postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbtitle() As DropDownList
            Dim ctrl As New DropDownList()
            cmbtitle = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbtitle"
            ctrl.AutoPostBack = False
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "cmbtitle")
            ctrl.TabIndex = CShort(1)
            CType(ctrl, IAttributeAccessor).SetAttribute("onchange", "GetSex()")
            CType(ctrl, IAttributeAccessor).SetAttribute("size", "1")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100%;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Label holding the "First Name" text that sits next to txtFirstName.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControllblCustomer() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("label")
            lblCustomer = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "lblCustomer"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    First Name"))
            Return ctrl
        End Function

        ''' <summary>
        ''' text-transform: uppercase only changes how the text looks. The posted value keeps the
        ''' case the user typed, so server code that needs uppercase must convert it. The limit is
        ''' 35 characters, and the Mandatory class marks the field as required for styling or client
        ''' checks.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtFirstName() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtFirstName = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtFirstName"
            ctrl.Name = "txtFirstName"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "First Name")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "1")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 83%; text-transform: uppercase;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 35
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory")
            Return ctrl
        End Function

        ''' <summary>
        ''' The style value contains a line break from the markup. CSS treats it as whitespace, so
        ''' both declarations still apply. Surname allows 30 characters and, unlike the first name,
        ''' has no Mandatory class.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSurname() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtSurname = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSurname"
            ctrl.Name = "txtSurname"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Surname")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "2")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%" & vbCrLf & "                                                    ; text-transform: uppercase;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 30
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText")
            Return ctrl
        End Function

        ''' <summary>
        ''' Gender values are single letters as well. "M" and "O" also appear in the payment list,
        ''' but each list has its own collection, so the meanings do not clash.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As ListItem
            Dim item As New ListItem()
            item.Value = "M"
            item.Text = "Male"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As ListItem
            Dim item As New ListItem()
            item.Value = "F"
            item.Text = "Female"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As ListItem
            Dim item As New ListItem()
            item.Value = "T"
            item.Text = "Transgender"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As ListItem
            Dim item As New ListItem()
            item.Value = "O"
            item.Text = "Others"
            Return item
        End Function

        ''' <summary>
        ''' Adds Male, Female, Transgender, Others at indexes 0 to 3. Male is the default selection
        ''' when none is set.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As ListItemCollection)
            Dim maleItem As ListItem = __BuildControl__control15()
            __ctrl.Add(maleItem)
            Dim femaleItem As ListItem = __BuildControl__control16()
            __ctrl.Add(femaleItem)
            Dim transgenderItem As ListItem = __BuildControl__control17()
            __ctrl.Add(transgenderItem)
            Dim othersItem As ListItem = __BuildControl__control18()
            __ctrl.Add(othersItem)
        End Sub

        ''' <summary>
        ''' The CssClass Mandatory matches the required text boxes. Tab order across the form is
        ''' title and first name at 1, surname at 2, gender at 3 and date of birth at 4.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbGender() As DropDownList
            Dim ctrl As New DropDownList()
            cmbGender = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("name", "cmbGender")
            CType(ctrl, IAttributeAccessor).SetAttribute("size", "1")
            ctrl.ID = "cmbGender"
            ctrl.CssClass = "Mandatory"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100px;")
            ctrl.TabIndex = CShort(3)
            __BuildControl__control14(ctrl.Items)
            Return ctrl
        End Function

        ''' <summary>
        ''' Focusing the box calls the client function NewCal2 with the literal ID 'txtDOB' and the
        ''' format 'ddmmyyyy'. This matches the DD/MM/YYYY placeholder and the maxlength of 10, as
        ''' in 25/12/1990.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDOB() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            txtDOB = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtDOB"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY")
            ctrl.MaxLength = 10
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory datefortxt")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "4")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%")
            CType(ctrl, IAttributeAccessor).SetAttribute("onfocus", "javascript:NewCal2('txtDOB','ddmmyyyy')")
            Return ctrl
        End Function
    End Class
End Namespace
