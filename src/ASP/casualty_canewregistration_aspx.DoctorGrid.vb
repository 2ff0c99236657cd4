Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class casualty_canewregistration_aspx
        Inherits Global.Casualty_CANewRegistration

        ''' <summary>
        ''' Builds a right-aligned table cell, 10% wide. Its children alternate between whitespace
        ''' literals and controls: first the text input from __BuildControl__control87, then the
        ''' hidden field from __BuildControl__control88. AddParsedSubObject appends each child to
        ''' the cell's Controls collection in call order, so the input renders before the hidden
        ''' field. The cell ends up with five children, indexes 0 to 4.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control86() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("style", "width:10%;text-align: right")
            Dim input As HtmlInputText
            Dim hidden As HtmlInputHidden
            Dim parser As IParserAccessor = cell
            ' The whitespace literals only indent the rendered HTML. They still occupy slots in
            ' the Controls collection, so removing one shifts the index of every later child.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            input = __BuildControl__control87()
            parser.AddParsedSubObject(input)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden = __BuildControl__control88()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return cell
        End Function

        ''' <summary>
        ''' Creates the footer text input txtAdvFee with a starting value of "0.00". Each call
        ''' returns a new control, which the footer template places inside the cell built by
        ''' __BuildControl__control89.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control90() As HtmlInputText
            Dim input As New HtmlInputText()
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtAdvFee"
            input.Value = "0.00"
            ' MaxLength 8 becomes the maxlength attribute, which the browser applies as the user
            ' types. An 8-character value such as "12345.67" fits; "123456.78" would be stopped at
            ' the ninth character.
            input.MaxLength = 8
            ' Apart from the ID and tab index, this input has the same settings as txtSpecialFee,
            ' including this class string. Anything that selects inputs by one of these class
            ' names treats both fields alike.
            CType(input, IAttributeAccessor).SetAttribute("class", "input_allocate4 nd clsUpdateCntrl NumTxt")
            ' Tab index 32 puts this field just before txtSpecialFee (33), the Add button (34) and
            ' the Clear button (35).
            CType(input, IAttributeAccessor).SetAttribute("tabindex", "32")
            CType(input, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right;")
            ' Setting autocomplete to off stops the browser from offering earlier entries as
            ' suggestions for the field.
            CType(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return input
        End Function

        ''' <summary>
        ''' Creates the hidden field hidFootAdvFee, which sits in the same cell right after
        ''' txtAdvFee. No value is set here, so it posts back empty until something assigns one.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control91() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            ' The type attribute is written straight into the attribute collection through
            ' IAttributeAccessor, the same way every attribute in these builders is set.
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidFootAdvFee"
            Return hidden
        End Function

        ''' <summary>
        ''' Same layout as __BuildControl__control86, but built from __BuildControl__control90 and
        ''' __BuildControl__control91. The resulting cell holds txtAdvFee at index 1 and
        ''' hidFootAdvFee at index 3, with whitespace literals at indexes 0, 2 and 4.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control89() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("style", "width:10%;text-align: right")
            Dim input As HtmlInputText
            Dim hidden As HtmlInputHidden
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            input = __BuildControl__control90()
            parser.AddParsedSubObject(input)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden = __BuildControl__control91()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return cell
        End Function

        ''' <summary>
        ''' Creates txtSpecialFee. It is configured like txtAdvFee, starting at "0.00" with at most
        ''' 8 characters, and differs only in its ID and tab index.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control93() As HtmlInputText
            Dim input As New HtmlInputText()
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtSpecialFee"
            input.Value = "0.00"
            input.MaxLength = 8
            CType(input, IAttributeAccessor).SetAttribute("class", "input_allocate4 nd clsUpdateCntrl NumTxt")
            ' Tab index 33 makes this field next in tab order after txtAdvFee (32) and before the
            ' Add button (34).
            CType(input, IAttributeAccessor).SetAttribute("tabindex", "33")
            CType(input, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right;")
            CType(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return input
        End Function

        ''' <summary>
        ''' Creates the hidden field hidFootSpecialFee, which pairs with txtSpecialFee in the same
        ''' cell. It starts with no value.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control94() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidFootSpecialFee"
            Return hidden
        End Function

        ''' <summary>
        ''' Builds the cell for txtSpecialFee and hidFootSpecialFee. The
        ''' whitespace-input-whitespace-hidden-whitespace order matches the other single-input
        ''' cells, so a child index means the same thing in each of them.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control92() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("style", "width:10%;text-align: right")
            Dim input As HtmlInputText
            Dim hidden As HtmlInputHidden
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            input = __BuildControl__control93()
            parser.AddParsedSubObject(input)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden = __BuildControl__control94()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return cell
        End Function

        ''' <summary>
        ''' Creates txtAmount. Unlike the two fee inputs, it has no MaxLength, and its class list
        ''' leaves out input_allocate4 and NumTxt.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control96() As HtmlInputText
            Dim input As New HtmlInputText()
            CType(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtAmount"
            input.Value = "0.00"
            CType(input, IAttributeAccessor).SetAttribute("class", "nd clsUpdateCntrl")
            ' With tab index 103, this field comes after the 32 to 35 run used by the footer's
            ' editable fields and buttons, so tabbing out of txtSpecialFee reaches the Add button
            ' first.
            CType(input, IAttributeAccessor).SetAttribute("tabindex", "103")
            ' Readonly stops the user from typing in the field, but unlike a disabled input its
            ' value is still posted with the form.
            CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
            CType(input, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right;")
            CType(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return input
        End Function

        ''' <summary>
        ''' Creates hidFootAmount, the first of the three hidden fields that follow txtAmount in its
        ''' cell.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control97() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidFootAmount"
            Return hidden
        End Function

        ''' <summary>
        ''' Creates hidFootDisPerc, which sits between hidFootAmount and hidFootDisAmt in the same
        ''' cell.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control98() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidFootDisPerc"
            Return hidden
        End Function

        ''' <summary>
        ''' Creates hidFootDisAmt, the last control in the amount cell. Like the other hidden fields
        ''' here, it starts with no value.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control99() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidFootDisAmt"
            Return hidden
        End Function

        ''' <summary>
        ''' Builds the amount cell, which has nine children. Controls sit at the odd indexes:
        ''' txtAmount at 1, hidFootAmount at 3, hidFootDisPerc at 5 and hidFootDisAmt at 7.
        ''' Whitespace literals sit at 0, 2, 4, 6 and 8. Adding or removing a hidden field here
        ''' shifts every later index.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control95() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("style", "width:10%;text-align: right")
            Dim input As HtmlInputText
            Dim hiddenAmount, hiddenDisPerc, hiddenDisAmt As HtmlInputHidden
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            input = __BuildControl__control96()
            parser.AddParsedSubObject(input)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hiddenAmount = __BuildControl__control97()
            parser.AddParsedSubObject(hiddenAmount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hiddenDisPerc = __BuildControl__control98()
            parser.AddParsedSubObject(hiddenDisPerc)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hiddenDisAmt = __BuildControl__control99()
            parser.AddParsedSubObject(hiddenDisAmt)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return cell
        End Function

        ''' <summary>
        ''' Creates hidFootItemSlno, which shares the Add cell with the imgAdd button and is placed
        ''' before it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control101() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidFootItemSlno"
            Return hidden
        End Function

        ''' <summary>
        ''' Creates the imgAdd image button. Clicking it posts back, and the CommandName travels
        ''' with the click.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control102() As ImageButton
            Dim button As New ImageButton()
            ' The page's style sheet skin is applied before any property is assigned. Each
            ' assignment below therefore overrides whatever the skin set for that property.
            button.ApplyStyleSheetSkin(Me)
            button.ImageUrl = "../Img/OK.png"
            CType(button, IAttributeAccessor).SetAttribute("Style", "padding: 1px")
            ' Inside a Repeater, a button's command bubbles up to the repeater's ItemCommand
            ' event. "AddRow" is the value a handler can compare against to tell this button apart
            ' from the Clear button's "ClearTxt".
            button.CommandName = "AddRow"
            ' TabIndex 34 places the Add button right after txtSpecialFee (33) and before the
            ' Clear button (35).
            button.TabIndex = 34
            button.CssClass = "NewButton nd clsUpdateCntrl"
            button.ID = "imgAdd"
            button.ToolTip = "Add Item"
            Return button
        End Function

        ''' <summary>
        ''' Builds the Add cell, 3% wide with centered content: hidFootItemSlno at index 1 and
        ''' imgAdd at index 3. The class attribute is set to an empty string.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control100() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "")
            CType(cell, IAttributeAccessor).SetAttribute("style", " width:3%;text-align: center;margin-top:1px")
            Dim hidden As HtmlInputHidden
            Dim button As ImageButton
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            hidden = __BuildControl__control101()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            button = __BuildControl__control102()
            parser.AddParsedSubObject(button)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return cell
        End Function

        ''' <summary>
        ''' Creates the Clear image button. It follows the same steps as imgAdd: the skin is applied
        ''' first, then the explicit properties.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control104() As ImageButton
            Dim button As New ImageButton()
            button.ApplyStyleSheetSkin(Me)
            button.ImageUrl = "../Img/Clear.png"
            CType(button, IAttributeAccessor).SetAttribute("Style", "padding: 1px")
            ' "ClearTxt" is the command name a repeater ItemCommand handler receives when this
            ' button is clicked. It is the only property, apart from the image, ID, tooltip and
            ' tab index, that separates this button from imgAdd.
            button.CommandName = "ClearTxt"
            ' Tab index 35 ends the footer's tab sequence, which runs 32, 33, 34 and 35.
            button.TabIndex = 35
            button.CssClass = "NewButton nd clsUpdateCntrl"
            ' The ID is unique within the footer item, which is the naming container for every
            ' control built by the footer template.
            button.ID = "ImageButton4"
            button.ToolTip = "Clear"
            Return button
        End Function

        ''' <summary>
        ''' Builds the last cell of the footer row, 1% wide, holding only the Clear button at index
        ''' 1 between two whitespace literals.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control103() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            CType(cell, IAttributeAccessor).SetAttribute("class", "")
            CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: center;width:1%;margin-top:1px")
            Dim button As ImageButton
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            button = __BuildControl__control104()
            parser.AddParsedSubObject(button)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return cell
        End Function

        ''' <summary>
        ''' Fills the footer row's cell collection. The order of the Add calls sets the column
        ''' order, giving eleven cells in all. Columns 0 to 4 come from __BuildControl__control67,
        ''' __BuildControl__control68, __BuildControl__control72, __BuildControl__control78 and
        ''' __BuildControl__control82. Columns 5 to 10 come from the cell builders in this file,
        ''' ending with the Add and Clear cells.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control66(ByVal __ctrl As HtmlTableCellCollection)
            Dim cell1 As HtmlTableCell = __BuildControl__control67()
            __ctrl.Add(cell1)
            Dim cellAdd, cellClear As HtmlTableCell
            Dim cell2 As HtmlTableCell = __BuildControl__control68()
            __ctrl.Add(cell2)
            Dim cell3 As HtmlTableCell = __BuildControl__control72()
            __ctrl.Add(cell3)
            Dim cell4 As HtmlTableCell = __BuildControl__control78()
            __ctrl.Add(cell4)
            Dim cell5 As HtmlTableCell = __BuildControl__control82()
            __ctrl.Add(cell5)
            ' Column 5 is the cell from __BuildControl__control86. Columns 6, 7 and 8 are the
            ' txtAdvFee, txtSpecialFee and txtAmount cells, so changing this order changes which
            ' column each fee lands in.
            Dim cell6 As HtmlTableCell = __BuildControl__control86()
            __ctrl.Add(cell6)
            Dim cellAdvFee As HtmlTableCell = __BuildControl__control89()
            __ctrl.Add(cellAdvFee)
            Dim cellSpecialFee As HtmlTableCell = __BuildControl__control92()
            __ctrl.Add(cellSpecialFee)
            Dim cellAmount As HtmlTableCell = __BuildControl__control95()
            __ctrl.Add(cellAmount)
            ' cellAdd and cellClear are declared earlier than they are used, but they are filled
            ' and added here, after the amount cell, making them columns 9 and 10.
            cellAdd = __BuildControl__control100()
            __ctrl.Add(cellAdd)
            cellClear = __BuildControl__control103()
            __ctrl.Add(cellClear)
        End Sub

        ''' <summary>
        ''' Creates the footer's table row, trRptFooter, with a fixed background color. Its cells
        ''' are added directly to the row's Cells collection rather than through AddParsedSubObject.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As HtmlTableRow
            Dim row As New HtmlTableRow()
            ' Pointing TemplateControl at the page lets the row resolve template-relative paths
            ' and names against this page.
            row.TemplateControl = Me
            ' The ID is scoped by the footer RepeaterItem. Server code reaches the row, or any
            ' field inside it, by calling FindControl on that item rather than on the page.
            row.ID = "trRptFooter"
            row.BgColor = "#f0efef"
            __BuildControl__control66(row.Cells)
            Return row
        End Function

        ''' <summary>
        ''' This is the footer template's build method. The repeater calls it with the footer
        ''' RepeaterItem as __ctrl. The method adds a whitespace literal, the trRptFooter row, and a
        ''' closing literal, in that order, giving the item three children.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control64(ByVal __ctrl As Control)
            Dim row As HtmlTableRow
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            row = __BuildControl__control65()
            parser.AddParsedSubObject(row)
            ' This literal writes the closing </table> tag after the row. Any change that moves
            ' the row must keep this literal after it, or the emitted table markup stays open.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </table>" & vbCrLf & "                                "))
        End Sub

        ''' <summary>
        ''' Creates the RptRegistration repeater. The repeater gets header, item and footer
        ''' templates, each backed by a build method. Every time the repeater instantiates a
        ''' template, it calls that method again, so each item receives its own new set of controls.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRptRegistration() As Repeater
            Dim repeater As New Repeater()
            ' The page field is assigned before any other setup, so page code holds a reference to
            ' this same instance for data binding and event wiring.
            RptRegistration = repeater
            repeater.TemplateControl = Me
            repeater.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control19))
            repeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control20))
            ' The footer template is built by __BuildControl__control64, which produces the row of
            ' fee inputs, hidden fields and the Add and Clear buttons.
            repeater.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control64))
            repeater.ID = "RptRegistration"
            ' The repeater is explicitly made visible. If page code sets Visible to False later,
            ' the repeater and all its templates stop rendering.
            repeater.Visible = True
            Return repeater
        End Function

        ''' <summary>
        ''' Creates btnschemecunslt and stores it in the page field of the same name. The inline
        ''' style hides it from view, but it stays in the page markup.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnschemecunslt() As HtmlInputButton
            Dim button As New HtmlInputButton()
            btnschemecunslt = button
            button.TemplateControl = Me
            button.ID = "btnschemecunslt"
            ' The type is "button" rather than "submit", so clicking it does not submit the form
            ' by itself.
            CType(button, IAttributeAccessor).SetAttribute("type", "button")
            ' The button's visible text is "button"; the display:none style keeps that text from
            ' being shown.
            button.Value = "button"
            CType(button, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return button
        End Function

        ''' <summary>
        ''' Adds the page's main controls to __ctrl in one fixed sequence: labels, text inputs,
        ''' hidden fields, drop-down lists, check boxes, buttons, the RptRegistration repeater and
        ''' btnschemecunslt. At the end, it sets a render delegate. Unlike the cell builders, this
        ''' method adds no whitespace literals, so each control's position in the sequence is its
        ''' index in __ctrl.Controls.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As Control)
            Dim ctlLblPatId As HtmlGenericControl = __BuildControlLblPatId()
            Dim parser As IParserAccessor = __ctrl
            ' LblPatId is added first, at index 0. txtPatientID follows at index 1, and each later
            ' control takes the next index.
            parser.AddParsedSubObject(ctlLblPatId)
            Dim ctlTxtPatientID As HtmlInputText = __BuildControltxtPatientID()
            parser.AddParsedSubObject(ctlTxtPatientID)
            Dim ctlHdPunslno As HtmlInputHidden = __BuildControlhdPunslno()
            parser.AddParsedSubObject(ctlHdPunslno)
            Dim ctlHdnbkslno As HtmlInputHidden = __BuildControlhdnbkslno()
            parser.AddParsedSubObject(ctlHdnbkslno)
            Dim ctlHdntime As HtmlInputHidden = __BuildControlhdntime()
            parser.AddParsedSubObject(ctlHdntime)
            Dim ctlHdnvscslno As HtmlInputHidden = __BuildControlhdnvscslno()
            parser.AddParsedSubObject(ctlHdnvscslno)
            Dim ctlHdntoken As HtmlInputHidden = __BuildControlhdntoken()
            parser.AddParsedSubObject(ctlHdntoken)
            Dim ctlHdnapptime As HtmlInputHidden = __BuildControlhdnapptime()
            parser.AddParsedSubObject(ctlHdnapptime)
            Dim ctlHdnautodob As HtmlInputHidden = __BuildControlhdnautodob()
            parser.AddParsedSubObject(ctlHdnautodob)
            Dim ctlHdntabid As HtmlInputHidden = __BuildControlhdntabid()
            parser.AddParsedSubObject(ctlHdntabid)
            Dim ctlHdnvisitcount As HtmlInputHidden = __BuildControlhdnvisitcount()
            parser.AddParsedSubObject(ctlHdnvisitcount)
            Dim ctlHdnisseparate As HtmlInputHidden = __BuildControlhdnisseparate()
            parser.AddParsedSubObject(ctlHdnisseparate)
            Dim ctlLblRegDate As HtmlGenericControl = __BuildControllblRegDate()
            parser.AddParsedSubObject(ctlLblRegDate)
            Dim ctlTxtRegDate As HtmlInputText = __BuildControltxtRegDate()
            parser.AddParsedSubObject(ctlTxtRegDate)
            Dim ctlTxtDate As HtmlInputText = __BuildControltxtDate()
            parser.AddParsedSubObject(ctlTxtDate)
            Dim ctlTxtBillNo As HtmlInputText = __BuildControltxtBillNo()
            parser.AddParsedSubObject(ctlTxtBillNo)
            ' The drop-down lists are built and added in the same pass as the text inputs. Their
            ' place in the child list is fixed by the order of these calls, not by control type.
            Dim ctlCmbPatientType As DropDownList = __BuildControlcmbPatientType()
            parser.AddParsedSubObject(ctlCmbPatientType)
            Dim ctlCmbPaymentType As DropDownList = __BuildControlcmbPaymentType()
            parser.AddParsedSubObject(ctlCmbPaymentType)
            Dim ctlCmbChartFor As DropDownList = __BuildControlcmbChartFor()
            parser.AddParsedSubObject(ctlCmbChartFor)
            Dim ctlLblcreditlimit As HtmlGenericControl = __BuildControllblcreditlimit()
            parser.AddParsedSubObject(ctlLblcreditlimit)
            Dim ctlCmbtitle As DropDownList = __BuildControlcmbtitle()
            parser.AddParsedSubObject(ctlCmbtitle)
            Dim ctlLblCustomer As HtmlGenericControl = __BuildControllblCustomer()
            parser.AddParsedSubObject(ctlLblCustomer)
            Dim ctlTxtFirstName As HtmlInputText = __BuildControltxtFirstName()
            parser.AddParsedSubObject(ctlTxtFirstName)
            Dim ctlTxtSurname As HtmlInputText = __BuildControltxtSurname()
            parser.AddParsedSubObject(ctlTxtSurname)
            Dim ctlCmbGender As DropDownList = __BuildControlcmbGender()
            parser.AddParsedSubObject(ctlCmbGender)
            Dim ctlTxtDOB As HtmlInputText = __BuildControltxtDOB()
            parser.AddParsedSubObject(ctlTxtDOB)
            Dim ctlTxtAgeYears As HtmlInputText = __BuildControltxtAgeYears()
            parser.AddParsedSubObject(ctlTxtAgeYears)
            Dim ctlTxtAgeMonths As HtmlInputText = __BuildControltxtAgeMonths()
            parser.AddParsedSubObject(ctlTxtAgeMonths)
            Dim ctlTxtAgeDays As HtmlInputText = __BuildControltxtAgeDays()
            parser.AddParsedSubObject(ctlTxtAgeDays)
            Dim ctlTxtAdd1 As HtmlInputText = __BuildControltxtAdd1()
            parser.AddParsedSubObject(ctlTxtAdd1)
            Dim ctlTxtAdd3 As HtmlInputText = __BuildControltxtAdd3()
            parser.AddParsedSubObject(ctlTxtAdd3)
            Dim ctlTxtAdd4 As HtmlInputText = __BuildControltxtAdd4()
            parser.AddParsedSubObject(ctlTxtAdd4)
            Dim ctlTxtCity As HtmlInputText = __BuildControltxtCity()
            parser.AddParsedSubObject(ctlTxtCity)
            Dim ctlHidCity As HtmlInputHidden = __BuildControlhidCity()
            parser.AddParsedSubObject(ctlHidCity)
            Dim ctlTxtPin As HtmlInputText = __BuildControltxtPin()
            parser.AddParsedSubObject(ctlTxtPin)
            Dim ctlHidPin As HtmlInputHidden = __BuildControlhidPin()
            parser.AddParsedSubObject(ctlHidPin)
            ' chkUnknown and chkMLC are server CheckBox controls, while chkMLCForPatient further
            ' down is an HtmlInputCheckBox. The two kinds expose their checked state through
            ' different members.
            Dim ctlChkUnknown As CheckBox = __BuildControlchkUnknown()
            parser.AddParsedSubObject(ctlChkUnknown)
            Dim ctlChkMLC As CheckBox = __BuildControlchkMLC()
            parser.AddParsedSubObject(ctlChkMLC)
            Dim ctlDivtriage As HtmlGenericControl = __BuildControldivtriage()
            parser.AddParsedSubObject(ctlDivtriage)
            Dim ctlDivtriagemaster As HtmlGenericControl = __BuildControldivtriagemaster()
            parser.AddParsedSubObject(ctlDivtriagemaster)
            Dim ctlTxtschemval As HtmlInputText = __BuildControltxtschemval()
            parser.AddParsedSubObject(ctlTxtschemval)
            Dim ctlHdnschemecode As HtmlInputHidden = __BuildControlhdnschemecode()
            parser.AddParsedSubObject(ctlHdnschemecode)
            Dim ctlTxtDistEmirates As HtmlInputText = __BuildControltxtDistEmirates()
            parser.AddParsedSubObject(ctlTxtDistEmirates)
            Dim ctlHidDistEmirates As HtmlInputHidden = __BuildControlhidDistEmirates()
            parser.AddParsedSubObject(ctlHidDistEmirates)
            Dim ctlTxtNationality As HtmlInputText = __BuildControltxtNationality()
            parser.AddParsedSubObject(ctlTxtNationality)
            Dim ctlHidNationality As HtmlInputHidden = __BuildControlhidNationality()
            parser.AddParsedSubObject(ctlHidNationality)
            Dim ctlHdgrowscount As HtmlInputHidden = __BuildControlhdgrowscount()
            parser.AddParsedSubObject(ctlHdgrowscount)
            Dim ctlChkMLCForPatient As HtmlInputCheckBox = __BuildControlchkMLCForPatient()
            parser.AddParsedSubObject(ctlChkMLCForPatient)
            Dim ctlTxtMLCAmount As HtmlInputText = __BuildControltxtMLCAmount()
            parser.AddParsedSubObject(ctlTxtMLCAmount)
            Dim ctlRegistrationlablId As HtmlGenericControl = __BuildControlregistrationlablId()
            parser.AddParsedSubObject(ctlRegistrationlablId)
            Dim ctlTxtRegRenewalAmt As HtmlInputText = __BuildControltxtRegRenewalAmt()
            parser.AddParsedSubObject(ctlTxtRegRenewalAmt)
            Dim ctlTxtMobile As HtmlInputText = __BuildControltxtMobile()
            parser.AddParsedSubObject(ctlTxtMobile)
            Dim ctlTxtHomePhone As HtmlInputText = __BuildControltxtHomePhone()
            parser.AddParsedSubObject(ctlTxtHomePhone)
            Dim ctlTxtWhoBrought As HtmlInputText = __BuildControltxtWhoBrought()
            parser.AddParsedSubObject(ctlTxtWhoBrought)
            Dim ctlTxtIfMark As HtmlInputText = __BuildControltxtIfMark()
            parser.AddParsedSubObject(ctlTxtIfMark)
            Dim ctlHdEdit As HtmlInputHidden = __BuildControlhdEdit()
            parser.AddParsedSubObject(ctlHdEdit)
            Dim ctlHfmhcode As HtmlInputHidden = __BuildControlhfmhcode()
            parser.AddParsedSubObject(ctlHfmhcode)
            Dim ctlHfoucode As HtmlInputHidden = __BuildControlhfoucode()
            parser.AddParsedSubObject(ctlHfoucode)
            Dim ctlHfDoCode As HtmlInputHidden = __BuildControlhfDoCode()
            parser.AddParsedSubObject(ctlHfDoCode)
            Dim ctlHfopdcCode As HtmlInputHidden = __BuildControlhfopdcCode()
            parser.AddParsedSubObject(ctlHfopdcCode)
            Dim ctlHfDocDate As HtmlInputHidden = __BuildControlhfDocDate()
            parser.AddParsedSubObject(ctlHfDocDate)
            Dim ctlHfmenu As HtmlInputHidden = __BuildControlhfmenu()
            parser.AddParsedSubObject(ctlHfmenu)
            Dim ctlHfSessionCode As HtmlInputHidden = __BuildControlhfSessionCode()
            parser.AddParsedSubObject(ctlHfSessionCode)
            Dim ctlHfregpdcode As HtmlInputHidden = __BuildControlhfregpdcode()
            parser.AddParsedSubObject(ctlHfregpdcode)
            Dim ctlHfconpdcode As HtmlInputHidden = __BuildControlhfconpdcode()
            parser.AddParsedSubObject(ctlHfconpdcode)
            Dim ctlHfrenpdcode As HtmlInputHidden = __BuildControlhfrenpdcode()
            parser.AddParsedSubObject(ctlHfrenpdcode)
            Dim ctlHfadvpdcode As HtmlInputHidden = __BuildControlhfadvpdcode()
            parser.AddParsedSubObject(ctlHfadvpdcode)
            Dim ctlHfmlcpdcode As HtmlInputHidden = __BuildControlhfmlcpdcode()
            parser.AddParsedSubObject(ctlHfmlcpdcode)
            Dim ctlHfsplpdcode As HtmlInputHidden = __BuildControlhfsplpdcode()
            parser.AddParsedSubObject(ctlHfsplpdcode)
            Dim ctlHdnrpcslno As HtmlInputHidden = __BuildControlhdnrpcslno()
            parser.AddParsedSubObject(ctlHdnrpcslno)
            Dim ctlHfPatientID As HtmlInputHidden = __BuildControlhfPatientID()
            parser.AddParsedSubObject(ctlHfPatientID)
            Dim ctlHfuserCode As HtmlInputHidden = __BuildControlhfuserCode()
            parser.AddParsedSubObject(ctlHfuserCode)
            Dim ctlHdnvisitslno As HtmlInputHidden = __BuildControlhdnvisitslno()
            parser.AddParsedSubObject(ctlHdnvisitslno)
            Dim ctlHfBLCode As HtmlInputHidden = __BuildControlhfBLCode()
            parser.AddParsedSubObject(ctlHfBLCode)
            Dim ctlHidNewIns As HtmlInputHidden = __BuildControlhidNewIns()
            parser.AddParsedSubObject(ctlHidNewIns)
            Dim ctlHidReqval As HtmlInputHidden = __BuildControlhidReqval()
            parser.AddParsedSubObject(ctlHidReqval)
            Dim ctlHdnTriage As HtmlInputHidden = __BuildControlhdnTriage()
            parser.AddParsedSubObject(ctlHdnTriage)
            Dim ctlHdnTotConAmt As HtmlInputHidden = __BuildControlhdnTotConAmt()
            parser.AddParsedSubObject(ctlHdnTotConAmt)
            Dim ctlHdndecimalcount As HtmlInputHidden = __BuildControlhdndecimalcount()
            parser.AddParsedSubObject(ctlHdndecimalcount)
            Dim ctlHdnpatientdupli As HtmlInputHidden = __BuildControlhdnpatientdupli()
            parser.AddParsedSubObject(ctlHdnpatientdupli)
            Dim ctlBtDoctor As HtmlInputButton = __BuildControlbtDoctor()
            parser.AddParsedSubObject(ctlBtDoctor)
            Dim ctlBtSession As HtmlInputButton = __BuildControlbtSession()
            parser.AddParsedSubObject(ctlBtSession)
            Dim ctlBtSex As HtmlInputButton = __BuildControlbtSex()
            parser.AddParsedSubObject(ctlBtSex)
            Dim ctlBtnUnknow As HtmlInputButton = __BuildControlbtnUnknow()
            parser.AddParsedSubObject(ctlBtnUnknow)
            ' Counting from LblPatId at 0, the repeater is the 86th control added here, at index
            ' 84. Inserting any control above this call moves it, and btnschemecunslt after it,
            ' one index higher.
            Dim ctlRptRegistration As Repeater = __BuildControlRptRegistration()
            parser.AddParsedSubObject(ctlRptRegistration)
            ' btnschemecunslt is added last, at index 85, so it follows the repeater in the child
            ' list.
            Dim ctlBtnschemecunslt As HtmlInputButton = __BuildControlbtnschemecunslt()
            parser.AddParsedSubObject(ctlBtnschemecunslt)
            ' After this call, __ctrl renders through __Render__control8 instead of its default
            ' child rendering. The delegate receives __ctrl as its container, so it sees the
            ' children in the order they were added above.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control8))
        End Sub
    End Class
End Namespace
