Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class casualty_canewregistration_aspx
    Inherits Global.Casualty_CANewRegistration

    ''' <summary>
    ''' Writes the panel's markup by alternating fixed text with the children of parameterContainer,
    ''' which are taken strictly by position from Controls(0) to Controls(85). The children must
    ''' stay in the order the container received them. Inserting or removing one shifts every later
    ''' index and puts controls in the wrong cells. Fewer than 86 children throws
    ''' ArgumentOutOfRangeException. Fixed text comes either from inline Write calls or from
    ''' WriteUTF8ResourceString blocks stored in the page's resource.
    ''' </summary>
    Private Sub __Render__control8(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        ' Each resource block is given by an offset and a byte length, and the blocks are
        ' contiguous: 49192 + 511 = 49703, which is the offset of the next block. Changing one
        ' length without moving every later offset would write the wrong bytes. The final True
        ' marks the block as ASCII-only.
        Me.WriteUTF8ResourceString(__w, 49192, 511, True)
        parameterContainer.Controls(0).RenderControl(__w)
        ' Closes the first cell and opens a nowrap cell at 10% width. Children 1 to 11 then render
        ' side by side inside it, separated only by line breaks and indentation.
        __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""white-space: nowrap;width:10%"">" & vbCrLf & "                                    ")
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write(vbCrLf & "                                      ")
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(6).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(9).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(10).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(11).RenderControl(__w)
        ' Children 12 and 13 get separate cells, the first one right-aligned. Child 14 sits in a
        ' cell styled display: none, so it is sent to the browser but not shown.
        __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""white-space: nowrap"" align=""right"">" & vbCrLf & "                                    ")
        parameterContainer.Controls(12).RenderControl(__w)
        __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""white-space: nowrap;width:10%"">" & vbCrLf & "                                    ")
        parameterContainer.Controls(13).RenderControl(__w)
        __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""white-space: nowrap; display: none;"">" & vbCrLf & "                                    ")
        parameterContainer.Controls(14).RenderControl(__w)
        ' From here the markup alternates mostly between resource blocks and single children. Each
        ' block starts where the previous one ended, for example 49703 + 354 = 50057.
        Me.WriteUTF8ResourceString(__w, 49703, 354, True)
        parameterContainer.Controls(15).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 50057, 315, True)
        parameterContainer.Controls(16).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 50372, 284, True)
        parameterContainer.Controls(17).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 50656, 281, True)
        parameterContainer.Controls(18).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 50937, 774, True)
        parameterContainer.Controls(19).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 51711, 632, True)
        parameterContainer.Controls(20).RenderControl(__w)
        ' Child 21 goes into a right-aligned cell at 18% width and child 22 into a cell at 70%
        ' width, with resource blocks supplying the markup around them.
        __w.Write(vbCrLf & "                                               <td style=""width:18%;text-align:right"">" & vbCrLf & "                                                ")
        parameterContainer.Controls(21).RenderControl(__w)
        __w.Write(vbCrLf & "                                                    </td>" & vbCrLf & "                                                 <td style=""width:70%"">" & vbCrLf & "                                                ")
        parameterContainer.Controls(22).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 52343, 633, True)
        parameterContainer.Controls(23).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 52976, 398, True)
        parameterContainer.Controls(24).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 53374, 723, True)
        parameterContainer.Controls(25).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 54097, 603, True)
        parameterContainer.Controls(26).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 54700, 396, True)
        parameterContainer.Controls(27).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 55096, 396, True)
        parameterContainer.Controls(28).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 55492, 961, True)
        parameterContainer.Controls(29).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 56453, 346, True)
        parameterContainer.Controls(30).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 56799, 346, True)
        parameterContainer.Controls(31).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 57145, 367, True)
        parameterContainer.Controls(32).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(33).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 57512, 371, True)
        parameterContainer.Controls(34).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(35).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 57883, 746, True)
        parameterContainer.Controls(36).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 58629, 680, True)
        parameterContainer.Controls(37).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 59309, 581, True)
        parameterContainer.Controls(38).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(39).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 59890, 520, True)
        parameterContainer.Controls(40).RenderControl(__w)
        __w.Write(vbCrLf & "                                        ")
        parameterContainer.Controls(41).RenderControl(__w)
        ' Ends the current row so that the optional Emirates row below starts a new table row.
        __w.Write(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            ")
        ' Request(...) searches the query string, form, cookies and server variables. A missing
        ' key gives Nothing, which VB compares as an empty string, so the Emirates row is written
        ' unless the value is exactly Y.
        If Request("HIDEEMIRATES") <> "Y" Then
            __w.Write(vbCrLf & "                            <tr>" & vbCrLf & "                                <td class=""LeftLabel"">Emirates" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    ")
            ' When the row is hidden, children 42 and 43 are not rendered but stay in the
            ' collection, so later indices such as 44 keep their positions.
            parameterContainer.Controls(42).RenderControl(__w)
            __w.Write(vbCrLf & "                                    ")
            parameterContainer.Controls(43).RenderControl(__w)
            __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            ")
        End If
        ' The Nationality row is always written. Children 44 to 50 share its single cell along
        ' with a fixed label for chkMLC.
        __w.Write(vbCrLf & "                            <tr>" & vbCrLf & "                                <td class=""LeftLabel"">Nationality" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    ")
        parameterContainer.Controls(44).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(45).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(46).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(47).RenderControl(__w)
        ' The for attribute is the literal text chkMLC, so the label targets only an element whose
        ' rendered id is exactly that.
        __w.Write(vbCrLf & "                                    <label for=""chkMLC"">" & vbCrLf & "                                        MLC</label>" & vbCrLf & "                                    ")
        parameterContainer.Controls(48).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(49).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(50).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 60410, 315, True)
        parameterContainer.Controls(51).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 60725, 319, True)
        parameterContainer.Controls(52).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 61044, 320, True)
        parameterContainer.Controls(53).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 61364, 328, True)
        parameterContainer.Controls(54).RenderControl(__w)
        ' Closes the last row and the table. Children 55 to 84 are then written after the table,
        ' each on its own indented line, with no wrapping markup of their own.
        __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                        ")
        parameterContainer.Controls(55).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(56).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(57).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(58).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(59).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(60).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(61).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(62).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(63).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(64).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(65).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(66).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(67).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(68).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(69).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(70).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(71).RenderControl(__w)
        __w.Write(vbCrLf & "                          ")
        parameterContainer.Controls(72).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(73).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(74).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(75).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(76).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(77).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(78).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(79).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(80).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(81).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(82).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(83).RenderControl(__w)
        ' 61692 + 364 = 62056, which is the offset of the block used by
        ' __BuildControl__control111, so that block continues the same contiguous run.
        Me.WriteUTF8ResourceString(__w, 61692, 364, True)
        parameterContainer.Controls(84).RenderControl(__w)
        ' Closes four div elements and writes blank lines before the last child, child 85.
        __w.Write(vbCrLf & "                            " & vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                </div>" & vbCrLf & "                " & vbCrLf & vbCrLf & "                " & vbCrLf & "                                                    ")
        parameterContainer.Controls(85).RenderControl(__w)
        __w.Write(" " & vbCrLf & "            ")
    End Sub

    ''' <summary>
    ''' Builds a trigger that makes the ServerClick event of the control with ID btnRegistration
    ''' post back asynchronously, so UpdatePanel2 refreshes without a full page load. The ID is a
    ''' string that the panel resolves at run time, so renaming the button without changing this
    ''' string leaves the trigger unable to find its control.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control106() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnRegistration"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    ''' <summary>
    ''' Same pattern as the btnRegistration trigger, for the control named btDoctor and its
    ''' ServerClick event.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control107() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btDoctor"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    ''' <summary>
    ''' Third trigger of the set, tied to the ServerClick event of btSession.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control108() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btSession"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    ''' <summary>
    ''' Adds the three triggers to the panel's trigger collection in the order registration, doctor,
    ''' session. A ServerClick from any of those controls refreshes the panel asynchronously.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control105(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim registrationTrigger As AsyncPostBackTrigger = __BuildControl__control106()
        __ctrl.Add(registrationTrigger)
        Dim doctorTrigger As AsyncPostBackTrigger = __BuildControl__control107()
        __ctrl.Add(doctorTrigger)
        Dim sessionTrigger As AsyncPostBackTrigger = __BuildControl__control108()
        __ctrl.Add(sessionTrigger)
    End Sub

    ''' <summary>
    ''' Creates UpdatePanel2 and stores it in the page field first, so the field is set before the
    ''' template and triggers are attached. The trigger set comes from __BuildControl__control105.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel2() As UpdatePanel
        Dim panel As New UpdatePanel()
        UpdatePanel2 = panel
        ' The template is a delegate to __BuildControl__control8. Its controls are created when
        ' the panel instantiates its content template, not here.
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control8))
        panel.ID = "UpdatePanel2"
        __BuildControl__control105(panel.Triggers)
        Return panel
    End Function

    ''' <summary>
    ''' Builds a label element with class TotalPayable and stores it in lblTotPayable. Its only
    ''' content is a literal child holding a line break, indentation and 0.00, so that is the
    ''' starting text until server code replaces it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblTotPayable() As HtmlGenericControl
        Dim label As New HtmlGenericControl("label")
        lblTotPayable = label
        label.TemplateControl = Me
        CType(label, IAttributeAccessor).SetAttribute("class", "TotalPayable")
        label.ID = "lblTotPayable"
        Dim parser As IParserAccessor = label
        ' Adding the literal through IParserAccessor appends it as a child control, so the label
        ' renders its children rather than a separately set text value.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            0.00"))
        Return label
    End Function

    ''' <summary>
    ''' Search button of type button, so clicking it does not submit the form by itself. Access key
    ''' R matches the [Alt+R] hint in its caption, and the empty style attribute is still set on the
    ''' element.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnsearch() As HtmlInputButton
        Dim button As New HtmlInputButton()
        btnsearch = button
        button.TemplateControl = Me
        button.ID = "btnsearch"
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.Value = "Search[Alt+R]"
        CType(button, IAttributeAccessor).SetAttribute("class", "NewButton nd")
        CType(button, IAttributeAccessor).SetAttribute("tabindex", "104")
        CType(button, IAttributeAccessor).SetAttribute("style", "")
        CType(button, IAttributeAccessor).SetAttribute("accesskey", "R")
        Return button
    End Function

    ''' <summary>
    ''' Save button of type submit. Its ID is the ControlID of the first UpdatePanel2 trigger, so
    ''' its ServerClick runs as an asynchronous postback. Its tab order is 36, directly before Close
    ''' at 37, and access key S matches the caption.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnRegistration() As HtmlInputSubmit
        Dim button As New HtmlInputSubmit()
        btnRegistration = button
        button.TemplateControl = Me
        button.ID = "btnRegistration"
        CType(button, IAttributeAccessor).SetAttribute("type", "submit")
        button.Value = "Save[Alt+S]"
        CType(button, IAttributeAccessor).SetAttribute("class", "NewButton nd")
        CType(button, IAttributeAccessor).SetAttribute("tabindex", "36")
        CType(button, IAttributeAccessor).SetAttribute("style", "")
        CType(button, IAttributeAccessor).SetAttribute("accesskey", "S")
        Return button
    End Function

    ''' <summary>
    ''' Close button, also a submit, with tabindex 37 and a 12% right margin. It is not among the
    ''' three UpdatePanel2 triggers built in __BuildControl__control105.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnRegClose() As HtmlInputSubmit
        Dim button As New HtmlInputSubmit()
        btnRegClose = button
        button.TemplateControl = Me
        button.ID = "btnRegClose"
        CType(button, IAttributeAccessor).SetAttribute("type", "submit")
        CType(button, IAttributeAccessor).SetAttribute("class", "NewButton nd")
        button.Value = "Close[Alt+O]"
        CType(button, IAttributeAccessor).SetAttribute("tabindex", "37")
        CType(button, IAttributeAccessor).SetAttribute("style", " margin-right: 12%;")
        CType(button, IAttributeAccessor).SetAttribute("accesskey", "O")
        Return button
    End Function

    ''' <summary>
    ''' A button hidden with display: none and captioned button. Being of type button, it does not
    ''' submit the form when activated.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnadvsav() As HtmlInputButton
        Dim button As New HtmlInputButton()
        btnadvsav = button
        button.TemplateControl = Me
        button.ID = "btnadvsav"
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.Value = "button"
        CType(button, IAttributeAccessor).SetAttribute("style", "display: none;")
        Return button
    End Function

    ''' <summary>
    ''' Fills the given container with one literal whose text is the 942-byte resource block at
    ''' offset 62056, added through IParserAccessor as if it had been parsed from the page.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control111(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(62056, 942, True))
    End Sub

    ''' <summary>
    ''' A literal with two static strings and one data-bound slot, rendered as static 0, bound 0,
    ''' static 1. Static 0 opens a body, a row and a TAL cell, so the bound value becomes the first
    ''' cell's text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control113() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(2, 1)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                <body>" & vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td class=""TAL"">" & vbCrLf & "                                            ")
        literal.SetStaticString(1, vbCrLf & "                                             ")
        ' The bound slot stays empty until the DataBinding event runs, which happens only when
        ' DataBind reaches this control.
        AddHandler literal.DataBinding, AddressOf __DataBind__control113
        Return literal
    End Function

    ''' <summary>
    ''' Fills slot 0 with the PT_NO field of the current repeater row. BindingContainer must be a
    ''' RepeaterItem, or the CType throws InvalidCastException. DataItem is typed Object and looked
    ''' up late-bound through its default indexer, and a DBNull value converts to an empty string.
    ''' </summary>
    Public Sub __DataBind__control113(ByVal sender As Object, ByVal e As EventArgs)
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(literal.BindingContainer, RepeaterItem)
        literal.SetDataBoundString(0, Convert.ToString(container.DataItem("PT_NO"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden input hidAdd1 inside a repeater item. Every item builds its own copy with the same
    ''' ID, and the RepeaterItem acts as the naming container that keeps the rendered names
    ''' distinct.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control114() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidAdd1"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control114
        Return hidden
    End Function

    ''' <summary>
    ''' Sets the hidden value from the PTC_LOADD1 column of the bound row, converted with the
    ''' current culture. A DBNull value gives an empty string.
    ''' </summary>
    Public Sub __DataBinding__control114(ByVal sender As Object, ByVal e As EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("PTC_LOADD1"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Same shape as hidAdd1, but for hidAdd2. Each hidden field has its own DataBinding handler
    ''' that reads one column.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control115() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidAdd2"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control115
        Return hidden
    End Function

    ''' <summary>
    ''' Reads PTC_LOADD2. If the container is not a RepeaterItem, the cast throws before any value
    ''' is set.
    ''' </summary>
    Public Sub __DataBinding__control115(ByVal sender As Object, ByVal e As EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("PTC_LOADD2"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden field hidAdd3, which the handler below binds to PTC_LOADD3.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control116() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidAdd3"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control116
        Return hidden
    End Function

    ''' <summary>
    ''' The value is assigned only during data binding. Without a DataBind call the field keeps
    ''' whatever value it already had.
    ''' </summary>
    Public Sub __DataBinding__control116(ByVal sender As Object, ByVal e As EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("PTC_LOADD3"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden field hidAdd4, built the same way as the other three address fields.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control117() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidAdd4"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control117
        Return hidden
    End Function

    ''' <summary>
    ''' Reads PTC_LOADD4, the fourth of the address columns bound in this repeater item.
    ''' </summary>
    Public Sub __DataBinding__control117(ByVal sender As Object, ByVal e As EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("PTC_LOADD4"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden field hidPhone, filled from the row's PTC_LOPHONE column by the handler below.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control118() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidPhone"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control118
        Return hidden
    End Function

    ''' <summary>
    ''' Same cast and conversion as the address handlers, so a DBNull phone value gives an empty
    ''' string.
    ''' </summary>
    Public Sub __DataBinding__control118(ByVal sender As Object, ByVal e As EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("PTC_LOPHONE"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden field hidPIN, filled from the row's PTC_LOPIN column during data binding.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control119() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidPIN"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control119
        Return hidden
    End Function

    ''' <summary>
    ''' Last of the hidden-field handlers. Each one casts BindingContainer to RepeaterItem and reads
    ''' a single named column.
    ''' </summary>
    Public Sub __DataBinding__control119(ByVal sender As Object, ByVal e As EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(hidden.BindingContainer, RepeaterItem)
        hidden.Value = Convert.ToString(container.DataItem("PTC_LOPIN"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Five static strings and four bound slots, rendered alternately: S0 B0 S1 B1 S2 B2 S3 B3 S4.
    ''' S0 and S1 each close a cell and open a TAL cell, and S2 is only whitespace, so B1 and B2
    ''' share one cell. S3 opens the last cell for B3, and S4 closes the row and the body.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control120() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(5, 4)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""TAL"">" & vbCrLf & "                                            ")
        literal.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""TAL"">" & vbCrLf & "                                            ")
        literal.SetStaticString(2, vbCrLf & "                                            ")
        literal.SetStaticString(3, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""TAL"">" & vbCrLf & "                                            ")
        literal.SetStaticString(4, vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                </body>" & vbCrLf & "                            ")
        ' The four slots are filled by __DataBind__control120 during data binding, and until then
        ' they render as nothing.
        AddHandler literal.DataBinding, AddressOf __DataBind__control120
        Return literal
    End Function
End Class
End Namespace
