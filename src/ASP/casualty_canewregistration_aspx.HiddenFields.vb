' Builds the server controls for one part of the casualty registration page: two text boxes, a set
' of hidden fields, four hidden buttons, a block of static markup, and five table cells that show
' one repeater row. Each builder creates its control, stores it in the page field of the same
' name, makes the page its TemplateControl, sets its id and attributes, and returns it to the
' caller, which places it in the control tree. Each cell builder first builds a data-bound literal
' and adds it as the cell's only child. When the repeater binds an item, the literal's DataBinding
' handler reads one named column from that item's DataItem and writes it between two runs of
' whitespace. The hidden fields carry values between the browser and the server on each postback.
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class casualty_canewregistration_aspx
        Inherits Global.Casualty_CANewRegistration

        ''' <summary>
        ''' Builds the upper-case text box, and assigns the page field before setting any attributes
        ''' so that txtWhoBrought and the returned control are the same instance.
        ''' DebuggerNonUserCode makes the debugger step over this builder and the others like it by
        ''' default.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControltxtWhoBrought() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtWhoBrought = ctrl
            ctrl.TemplateControl = Me
            ' The type is written as a raw attribute through IAttributeAccessor, so it renders
            ' exactly as given, next to the other attributes set this way.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtWhoBrought"
            ' Name is set equal to ID here, as it is for txtIfMark, so the posted form key for
            ' this box is the plain id and not the control's UniqueID.
            ctrl.Name = "txtWhoBrought"
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Who Brought")
            ' With tabindex 27 here and 28 on txtIfMark, Tab moves the cursor from this box
            ' straight to the identification mark box.
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "27")
            ' text-transform only changes how the text looks; the value posted back keeps whatever
            ' case the user typed.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 92%; text-transform: uppercase;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ' MaxLength renders as the maxlength attribute, so the browser stops input at 100
            ' characters; the value posted back is not cut to 100 here.
            ctrl.MaxLength = 100
            ' The class list has two entries, and only this box carries clsUpdateCntrl, so a
            ' selector on that class matches this box but not txtIfMark.
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText clsUpdateCntrl")
            Return ctrl
        End Function

        ''' <summary>
        ''' Follows the same steps as the txtWhoBrought builder, with three differences: tabindex is
        ''' 28, there is no upper-case style, and the class is only NewText.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControltxtIfMark() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtIfMark = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtIfMark"
            ctrl.Name = "txtIfMark"
            ' The placeholder starts with a space, and the browser shows it exactly as written.
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", " Identification Mark")
            CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "28")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 92%")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.MaxLength = 100
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText")
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the first hidden field. No Name is set, so the posted name falls back to the
        ''' control's UniqueID. On a postback, the posted value replaces Value before server code
        ''' reads it.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdEdit() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdEdit = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdEdit"
            Return ctrl
        End Function

        ''' <summary>
        ''' Same steps as hdEdit: create the field, store it in the page field, set the type and id,
        ''' then return it. Only the id and the field it fills differ.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfmhcode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfmhcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfmhcode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfoucode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfoucode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfoucode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfDoCode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfDoCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfDoCode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfopdcCode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfopdcCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfopdcCode"
            Return ctrl
        End Function

        ''' <summary>
        ''' The value is held as plain text; nothing here parses or formats it as a date, so the
        ''' code that reads it must handle the format itself.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfDocDate() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfDocDate = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfDocDate"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfmenu() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfmenu = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfmenu"
            Return ctrl
        End Function

        ''' <summary>
        ''' Same hidden-field pattern as the ones above. No starting value is set, so the field
        ''' renders with whatever Value server code gives it before rendering.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfSessionCode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfSessionCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfSessionCode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfregpdcode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfregpdcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfregpdcode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfconpdcode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfconpdcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfconpdcode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfrenpdcode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfrenpdcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfrenpdcode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfadvpdcode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfadvpdcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfadvpdcode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfmlcpdcode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfmlcpdcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfmlcpdcode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfsplpdcode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfsplpdcode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfsplpdcode"
            Return ctrl
        End Function

        ''' <summary>
        ''' Same hidden-field pattern as above, filling hdnrpcslno; the id must match the name that
        ''' script or server code uses to find it.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnrpcslno() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnrpcslno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnrpcslno"
            Return ctrl
        End Function

        ''' <summary>
        ''' Same hidden-field pattern. The id hfPatientID is the key that client script and server
        ''' code must share to reach this value.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfPatientID() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfPatientID = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfPatientID"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfuserCode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfuserCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfuserCode"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnvisitslno() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnvisitslno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnvisitslno"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhfBLCode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfBLCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hfBLCode"
            Return ctrl
        End Function

        ''' <summary>
        ''' Unlike most of the hidden fields here, Value is set explicitly when the field is built,
        ''' before its id.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlhidNewIns() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidNewIns = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Value = ""
            ctrl.ID = "hidNewIns"
            Return ctrl
        End Function

        ''' <summary>
        ''' Same steps as hidNewIns, including setting Value when the field is built; only the id
        ''' and the page field differ.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlhidReqval() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidReqval = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Value = ""
            ctrl.ID = "hidReqval"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnTriage() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnTriage = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnTriage"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnTotConAmt() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnTotConAmt = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnTotConAmt"
            Return ctrl
        End Function

        ''' <summary>
        ''' Here the id is set before the type attribute, the reverse of its neighbours. Both are
        ''' set before the control is returned, so the result is the same.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdndecimalcount() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdndecimalcount = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdndecimalcount"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        ''' <summary>
        ''' Starts as N, unlike the other hidden fields here, so server code reading hdnpatientdupli
        ''' on the first postback sees N unless client script has changed it.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlhdnpatientdupli() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnpatientdupli = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnpatientdupli"
            ctrl.Value = "N"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds a button whose type is button, so it does not submit the form the way a submit
        ''' button would. Its inline display:none keeps it off screen, and Select is its caption if
        ''' it is ever shown.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlbtDoctor() As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btDoctor = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btDoctor"
            ctrl.Value = "Select"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Return ctrl
        End Function

        ''' <summary>
        ''' Same as btDoctor apart from the id and the page field it fills: a hidden Select button
        ''' with the NewButton class.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlbtSession() As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btSession = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btSession"
            ctrl.Value = "Select"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden like the buttons above, but it has no class and its caption is the word button.
        ''' The id is set before the type attribute, which does not change the output.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlbtSex() As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btSex = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btSex"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.Value = "button"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden like the others, with its caption set explicitly when it is built; only the id
        ''' and page field differ from btSex.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlbtnUnknow() As HtmlInputButton
            Dim ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnUnknow = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnUnknow"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.Value = ""
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Unlike the other builders, this one returns nothing and takes the parent control as an
        ''' argument. It adds one literal of static markup, read from the page's resource text, as a
        ''' child of that parent. The first two arguments locate the text in that resource, so they
        ''' must stay in step with it.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Sub __BuildControl__control19(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(46740, 2452, True))
        End Sub

        ''' <summary>
        ''' With two static strings and one bound slot, the literal renders static 0, then the bound
        ''' value, then static 1. Each static string is a line break plus spaces, so the value sits
        ''' on its own indented line in the HTML source.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control24() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        ")
            ' Attaching the handler here means the value is filled in only when the enclosing
            ' repeater item runs DataBind; before that, only the whitespace renders.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control24
            Return ctrl
        End Function

        ''' <summary>
        ''' Gets the row through BindingContainer, which must be a RepeaterItem or the cast throws.
        ''' It then looks up Slno by name on the item's DataItem, a late-bound call that needs the
        ''' item to expose that name. Convert.ToString turns DBNull into an empty string and formats
        ''' numbers for the current culture; for example, 1234.5 renders as 1234,5 under a culture
        ''' that uses a comma as the decimal mark.
        ''' </summary>
        Public Sub __DataBind__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("Slno"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Builds the first cell of the row. Its width of 2%, together with 19, 15, 10 and 10 for
        ''' the four cells that follow, adds up to 56% of the table width for these five cells.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control23() As HtmlTableCell
            Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:2%;text-align:center")
            ' The literal is built, with its binding handler attached, before it is added as the
            ' cell's only child through IParserAccessor.
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control24()
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
            Return ctrl
        End Function

        ''' <summary>
        ''' Same literal shape as the Slno one: two whitespace strings around one bound slot. The
        ''' difference is the handler it wires up.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control26() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control26
            Return ctrl
        End Function

        ''' <summary>
        ''' Works like the Slno handler but reads the Doctor column, so a row whose Doctor value is
        ''' DBNull shows an empty cell.
        ''' </summary>
        Public Sub __DataBind__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("Doctor"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' The doctor cell is the widest of the five at 19%. It also carries the fixedtable class,
        ''' which the Slno and time cells do not.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control25() As HtmlTableCell
            Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:19%;text-align: left")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "fixedtable")
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control26()
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control28() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control28
            Return ctrl
        End Function

        ''' <summary>
        ''' Reads the Session column through the same route as the other handlers: sender, then
        ''' BindingContainer, then DataItem, then Convert.ToString.
        ''' </summary>
        Public Sub __DataBind__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("Session"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' The session cell takes 15% of the width, is left-aligned, and shares the fixedtable
        ''' class with the doctor and consulting room cells.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control27() As HtmlTableCell
            Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:15%;text-align: left")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "fixedtable")
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control28()
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control30() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control30
            Return ctrl
        End Function

        ''' <summary>
        ''' Reads the ConsultingRoom column. As with the other handlers, a missing column or a
        ''' container that is not a RepeaterItem fails at runtime while binding.
        ''' </summary>
        Public Sub __DataBind__control30(ByVal sender As Object, ByVal e As EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("ConsultingRoom"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' The consulting room cell takes 10% of the width and is the last of the three fixedtable
        ''' cells.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control29() As HtmlTableCell
            Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:10%;text-align: left")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "fixedtable")
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control30()
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control32() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control32
            Return ctrl
        End Function

        ''' <summary>
        ''' Reads TimeOrToken. Because the value is converted with the current culture, a time or
        ''' number shown here follows the server thread's culture and not a fixed format.
        ''' </summary>
        Public Sub __DataBind__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim Container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("TimeOrToken"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' The last cell is centered at 10% width with no class. Its style lists text-align before
        ''' width, which renders the same as the reverse order.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control31() As HtmlTableCell
            Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center;width:10%;")
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control32()
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
            Return ctrl
        End Function
    End Class
End Namespace
