' Builds the full control tree of a casualty registration page and binds its patient list.
' FrameworkInitialize points the page at its shared string resource and then calls
' __BuildControlTree, which adds the document literals, the head and the form in render order. The
' form holds a ScriptManager, an UpdateProgress and two UpdatePanels. One panel's content template
' lays out a total-payable label, four buttons, the patient Repeater and the address, phone and
' pin inputs. Each Repeater item gets six hidden fields between two data-bound literals, and
' __DataBind__control120 fills four text slots from the item's row.
Namespace ASP
    Partial Public Class casualty_canewregistration_aspx
        Inherits Global.Casualty_CANewRegistration

        ''' <summary>
        ''' Shared by every instance of the page and handed to SetStringResourcePointer at offset 0.
        ''' Each CreateResourceBasedLiteralControl call then reads one markup chunk from it by
        ''' offset and length.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Shared dependency list that FrameworkInitialize passes to AddWrappedFileDependencies, so
        ''' all instances register the same set.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' DataBinding handler for a literal inside a Repeater item. It reads four columns from the
        ''' item's DataItem and writes them into slots 0 to 3 of the literal, between its fixed text
        ''' segments. Changing an index therefore changes where that value appears in the rendered
        ''' markup.
        ''' </summary>
        Public Sub __DataBind__control120(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            ' The cast throws InvalidCastException if this literal is bound anywhere other than
            ' directly inside a RepeaterItem.
            Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' Convert.ToString with CurrentCulture formats dates and numbers by the request
            ' thread's culture. A DBNull column becomes an empty string rather than an error.
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("PTD_DATE"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, System.Convert.ToString(Container.DataItem("SAC_ALIAS"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, System.Convert.ToString(Container.DataItem("PTC_PTNAME"), System.Globalization.CultureInfo.CurrentCulture))
            ' Only the exact code "F" yields "Female"; any other value, including "M" or a blank
            ' string, is shown as "Male". For example, "F" gives "Female" and "" gives "Male".
            target.SetDataBoundString(3, System.Convert.ToString(IIf(Container.DataItem("PTC_SEX") = "F", "Female", "Male"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Item template: the Repeater calls this once per data row to fill a fresh RepeaterItem.
        ''' Children render in the order they are added, so the opening literal, the six hidden
        ''' inputs and the closing literal keep this exact sequence.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control112(ByVal __ctrl As System.Web.UI.Control)
            Dim firstLiteral As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control113()
            Dim hidden1, hidden2, hidden3, hidden4, hidden5, hidden6 As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim lastLiteral As System.Web.UI.DataBoundLiteralControl
            Dim parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            parser.AddParsedSubObject(firstLiteral)
            hidden1 = Me.__BuildControl__control114()
            parser.AddParsedSubObject(hidden1)
            ' Whitespace literals only reproduce the markup's line breaks and indentation between
            ' hidden fields; they hold no data.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                             "))
            hidden2 = Me.__BuildControl__control115()
            parser.AddParsedSubObject(hidden2)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                             "))
            hidden3 = Me.__BuildControl__control116()
            parser.AddParsedSubObject(hidden3)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                             "))
            hidden4 = Me.__BuildControl__control117()
            parser.AddParsedSubObject(hidden4)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                             "))
            hidden5 = Me.__BuildControl__control118()
            parser.AddParsedSubObject(hidden5)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                             "))
            hidden6 = Me.__BuildControl__control119()
            parser.AddParsedSubObject(hidden6)
            ' Closing literal of the item; it is added last, so its bound text renders after all
            ' six hidden inputs.
            lastLiteral = Me.__BuildControl__control120()
            parser.AddParsedSubObject(lastLiteral)
        End Sub

        ''' <summary>
        ''' Footer template: it adds one literal that emits only the closing table tag after the
        ''' last item.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control121(ByVal __ctrl As System.Web.UI.Control)
            Dim parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                </table>" & vbCrLf & "                            "))
        End Sub

        ''' <summary>
        ''' Builds the patient Repeater. The field is assigned before configuration, so page code
        ''' and this tree refer to the same instance. The three templates are delegates, so no item
        ''' controls exist until the Repeater binds data and instantiates them.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlrptPatientDetails() As System.Web.UI.WebControls.Repeater
            Dim ctrl As System.Web.UI.WebControls.Repeater = New System.Web.UI.WebControls.Repeater()
            rptPatientDetails = ctrl
            ctrl.TemplateControl = Me
            ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control111))
            ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control112))
            ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control121))
            ' The fixed ID lets FindControl reach the Repeater and prefixes the IDs of the
            ' controls inside its items.
            ctrl.ID = "rptPatientDetails"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the first address text box and stores it in its page field. MaxLength 40 is
        ''' rendered as a client-side limit. autocomplete off keeps the browser from suggesting
        ''' earlier entries.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControltxtaddrss1() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As System.Web.UI.HtmlControls.HtmlInputText = New System.Web.UI.HtmlControls.HtmlInputText()
            txtaddrss1 = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtaddrss1"
            ctrl.MaxLength = 40
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.Name = "txtaddrss1"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewText")
            Return ctrl
        End Function

        ''' <summary>
        ''' Same settings as the first address box; only the field and the ID differ.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControltxtaddrss2() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As System.Web.UI.HtmlControls.HtmlInputText = New System.Web.UI.HtmlControls.HtmlInputText()
            txtaddrss2 = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtaddrss2"
            ctrl.MaxLength = 40
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.Name = "txtaddrss2"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewText")
            Return ctrl
        End Function

        ''' <summary>
        ''' Same settings as the first address box; only the field and the ID differ.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControltxtaddrss3() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As System.Web.UI.HtmlControls.HtmlInputText = New System.Web.UI.HtmlControls.HtmlInputText()
            txtaddrss3 = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtaddrss3"
            ctrl.MaxLength = 40
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.Name = "txtaddrss3"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewText")
            Return ctrl
        End Function

        ''' <summary>
        ''' Same settings as the first address box; only the field and the ID differ.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControltxtaddrss4() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As System.Web.UI.HtmlControls.HtmlInputText = New System.Web.UI.HtmlControls.HtmlInputText()
            txtaddrss4 = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtaddrss4"
            ctrl.MaxLength = 40
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.Name = "txtaddrss4"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewText")
            Return ctrl
        End Function

        ''' <summary>
        ''' Phone input built with the same 40-character limit, width, class and autocomplete
        ''' setting as the address boxes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControltxtptphone() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As System.Web.UI.HtmlControls.HtmlInputText = New System.Web.UI.HtmlControls.HtmlInputText()
            txtptphone = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtptphone"
            ctrl.MaxLength = 40
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.Name = "txtptphone"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewText")
            Return ctrl
        End Function

        ''' <summary>
        ''' Pin input built with the same 40-character limit, width, class and autocomplete setting
        ''' as the address boxes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControltxtptpin() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As System.Web.UI.HtmlControls.HtmlInputText = New System.Web.UI.HtmlControls.HtmlInputText()
            txtptpin = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtptpin"
            ctrl.MaxLength = 40
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 90%;")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
            ctrl.Name = "txtptpin"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewText")
            Return ctrl
        End Function

        ''' <summary>
        ''' Content template of the second UpdatePanel. It interleaves fixed markup chunks with the
        ''' label, the buttons, the Repeater and the six inputs, so an asynchronous postback of that
        ''' panel re-renders all of them together. The add order is the on-page order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control110(ByVal __ctrl As System.Web.UI.Control)
            Dim totPayableLabel As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim address4Input, phoneInput, pinInput As System.Web.UI.HtmlControls.HtmlInputText
            Dim searchButton As System.Web.UI.HtmlControls.HtmlInputButton
            Dim registrationButton, regCloseButton As System.Web.UI.HtmlControls.HtmlInputSubmit
            Dim advSaveButton As System.Web.UI.HtmlControls.HtmlInputButton
            Dim patientRepeater As System.Web.UI.WebControls.Repeater
            Dim address1Input, address2Input, address3Input As System.Web.UI.HtmlControls.HtmlInputText
            Dim parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            ' Resource chunks are contiguous. Offset 62998 plus length 631 gives 63629, the next
            ' chunk's offset; likewise 63629 + 442 = 64071. Altering one length without shifting
            ' the following offsets would corrupt the emitted markup.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(62998, 631, True))
            totPayableLabel = Me.__BuildControllblTotPayable()
            parser.AddParsedSubObject(totPayableLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(63629, 442, True))
            searchButton = Me.__BuildControlbtnsearch()
            parser.AddParsedSubObject(searchButton)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        "))
            registrationButton = Me.__BuildControlbtnRegistration()
            parser.AddParsedSubObject(registrationButton)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        "))
            regCloseButton = Me.__BuildControlbtnRegClose()
            parser.AddParsedSubObject(regCloseButton)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        "))
            advSaveButton = Me.__BuildControlbtnadvsav()
            parser.AddParsedSubObject(advSaveButton)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(64071, 332, True))
            patientRepeater = Me.__BuildControlrptPatientDetails()
            parser.AddParsedSubObject(patientRepeater)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(64403, 317, True))
            address1Input = Me.__BuildControltxtaddrss1()
            parser.AddParsedSubObject(address1Input)
            ' This literal closes the current cell and row and opens the next, so each address box
            ' sits in its own table row.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            address2Input = Me.__BuildControltxtaddrss2()
            parser.AddParsedSubObject(address2Input)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            address3Input = Me.__BuildControltxtaddrss3()
            parser.AddParsedSubObject(address3Input)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            address4Input = Me.__BuildControltxtaddrss4()
            parser.AddParsedSubObject(address4Input)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(64720, 366, True))
            phoneInput = Me.__BuildControltxtptphone()
            parser.AddParsedSubObject(phoneInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(65086, 264, True))
            pinInput = Me.__BuildControltxtptpin()
            parser.AddParsedSubObject(pinInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(65350, 387, True))
        End Sub

        ''' <summary>
        ''' UpdatePanel without an ID; its content is built from the template above when the panel
        ''' initialises.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control109() As System.Web.UI.UpdatePanel
            Dim ctrl As System.Web.UI.UpdatePanel = New System.Web.UI.UpdatePanel()
            ' The content template is a delegate, so the label, buttons, Repeater and inputs are
            ' created only when the panel instantiates it.
            ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control110))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the form and stores it in the form1 field. The ScriptManager is added before the
        ''' UpdateProgress and both UpdatePanels because those controls need a ScriptManager that
        ''' appears before them on the page.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlform1() As System.Web.UI.HtmlControls.HtmlForm
            Dim ctrl As System.Web.UI.HtmlControls.HtmlForm = New System.Web.UI.HtmlControls.HtmlForm()
            form1 = ctrl
            ctrl.ID = "form1"
            Dim scriptManager As System.Web.UI.ScriptManager
            Dim progress As System.Web.UI.UpdateProgress
            Dim panel2, contentPanel As System.Web.UI.UpdatePanel
            Dim parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        "))
            scriptManager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        "))
            progress = Me.__BuildControlupdateProgress1()
            parser.AddParsedSubObject(progress)
            ' Markup chunk at offset 65737 of length 784; it ends at 66521, after all the chunks
            ' used inside the content template.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(65737, 784, True))
            panel2 = Me.__BuildControlUpdatePanel2()
            parser.AddParsedSubObject(panel2)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        "))
            contentPanel = Me.__BuildControl__control109()
            parser.AddParsedSubObject(contentPanel)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the page's top-level children in render order: doctype and html opening text,
        ''' head, body opening, form, then the closing tags.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As casualty_canewregistration_aspx)
            ' Culture is initialised before any control is created, so the CurrentCulture used
            ' later when formatting bound values already reflects the request.
            Me.InitializeCulture()
            Dim head As System.Web.UI.HtmlControls.HtmlHead
            Dim form As System.Web.UI.HtmlControls.HtmlForm
            Dim parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = Me.__BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = Me.__BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' The order here matters. The string resource pointer must be set before the tree is
        ''' built, because the resource-based literals read from it. Dependencies are registered
        ''' next. ValidateInput then makes later reads of form, query string and cookie values check
        ''' for potentially dangerous content and throw HttpRequestValidationException when they
        ''' find it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(casualty_canewregistration_aspx.__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(casualty_canewregistration_aspx.__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns a constant, so every instance of this page class reports the same type hash.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1046228119
        End Function

        ''' <summary>
        ''' Only forwards to the base handler, which runs the page lifecycle, including
        ''' FrameworkInitialize above.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class
End Namespace
