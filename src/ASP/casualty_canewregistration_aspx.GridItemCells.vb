' Builds the controls for one repeater row and fills them from that row's data item. Three
' right-aligned table cells each wrap a literal that shows one fee, and a fourth literal shows the
' amount. A run of hidden inputs holds the doctor, session, room, token, fee, discount and
' row-state fields so they post back with the form. Each builder creates its control and attaches
' a DataBinding handler, and that handler does nothing until the repeater calls DataBind for the
' row. Each handler then reads one named field from the row's data item and writes it as text
' formatted with the current culture.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class casualty_canewregistration_aspx
        Inherits Global.Casualty_CANewRegistration

        ''' <summary>
        ''' The attribute makes the debugger step over this builder, so a breakpoint inside it is
        ''' not hit during normal stepping.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As DataBoundLiteralControl
            ' The arguments give two static strings and one bound string. The control renders
            ' static 0, then bound 0, then static 1, so the value sits between the two whitespace
            ' runs.
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ' The leading and trailing strings hold only a line break and indentation, which the
            ' browser collapses. Changing them alters the page source but not what the user sees.
            ctrl.SetStaticString(0, vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        ")
            ' The handler is attached here rather than filled at build time because the row's data
            ' item exists only while the repeater is binding.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control34
            Return ctrl
        End Function

        ''' <summary>
        ''' Fills the consult-fee literal. The repeater raises DataBinding once for each row it
        ''' binds, so the same instance method serves every row through the sender argument.
        ''' </summary>
        Public Sub __DataBind__control34(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' BindingContainer is the enclosing RepeaterItem. If the literal were placed outside a
            ' RepeaterItem, the cast would fail or yield Nothing, and the next line would throw.
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' DataItem is indexed late-bound by column name, so a misspelt or missing column fails
            ' only at run time. With a decimal of 1234.5, an en-US culture renders "1234.5" and a
            ' de-DE culture renders "1234,5". A null or DBNull value gives an empty string.
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("ConsultFee"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            ' The style is set through IAttributeAccessor so it renders verbatim on the td. Right
            ' alignment lines the figures up down the column, and each such cell takes 10% of the
            ' table width.
            CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: right;width:10%;")
            ' The literal is built fresh for every cell, so each row gets its own instance and its
            ' own DataBinding subscription.
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control34()
            Dim parser As IParserAccessor = CType(cell, IParserAccessor)
            ' AddParsedSubObject adds the literal as the cell's child, so binding the row reaches
            ' the literal through the cell.
            parser.AddParsedSubObject(literal)
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control36
            Return ctrl
        End Function

        ''' <summary>
        ''' Works like the consult-fee handler but reads the AdvFee column for the second fee cell.
        ''' </summary>
        Public Sub __DataBind__control36(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("AdvFee"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            ' This cell is paired with the advance-fee literal built by the function called on the
            ' next line.
            CType(cell, IAttributeAccessor).SetAttribute("style", " text-align: right;width:10%;")
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control36()
            Dim parser As IParserAccessor = CType(cell, IParserAccessor)
            parser.AddParsedSubObject(literal)
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control38
            Return ctrl
        End Function

        ''' <summary>
        ''' Reads the SpecialFee column. As with the other cells, culture decides the decimal
        ''' separator shown.
        ''' </summary>
        Public Sub __DataBind__control38(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("SpecialFee"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            ' Same alignment and width as the other two fee cells, so all three fee columns line
            ' up.
            CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: right;width:10%;")
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control38()
            Dim parser As IParserAccessor = CType(cell, IParserAccessor)
            parser.AddParsedSubObject(literal)
            Return cell
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As DataBoundLiteralControl
            ' The layout is the same as the fee literals, with one bound slot between two static
            ' strings.
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                            ")
            ' The trailing static string holds two line breaks instead of one. This changes only
            ' the whitespace after the amount.
            ctrl.SetStaticString(1, vbCrLf & "                                            " & vbCrLf & "                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control40
            Return ctrl
        End Function

        Public Sub __DataBind__control40(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Reads the Amount column. The same value also goes into the hidAmount hidden input,
            ' because literal text is not posted back with the form.
            target.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("Amount"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ' The type attribute is written explicitly so the rendered input is marked hidden.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Every row reuses this ID. RepeaterItem is a naming container, so each row's client
            ' ID is unique, and FindControl("hidDoctor") on a given item returns that row's input.
            ctrl.ID = "hidDoctor"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control41
            Return ctrl
        End Function

        ''' <summary>
        ''' Copies the Doctor field into the hidden input's Value. Value is posted with the form, so
        ''' server code can read it on the next request from the posted data without binding again.
        ''' </summary>
        Public Sub __DataBinding__control41(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' A missing field value becomes an empty string, so code reading the field back cannot
            ' tell null from blank.
            target.Value = System.Convert.ToString(Container.DataItem("Doctor"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Code that locates this input by ID must use the exact string given here.
            ctrl.ID = "hidDoCode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control42
            Return ctrl
        End Function

        Public Sub __DataBinding__control42(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Reads DoCode, which appears to pair with the Doctor value stored in hidDoctor.
            target.Value = System.Convert.ToString(Container.DataItem("DoCode"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSession"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control43
            Return ctrl
        End Function

        Public Sub __DataBinding__control43(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Reads the Session column for this row.
            target.Value = System.Convert.ToString(Container.DataItem("Session"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSessionCode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control44
            Return ctrl
        End Function

        Public Sub __DataBinding__control44(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Reads SessionCode alongside the Session value held in the previous input.
            target.Value = System.Convert.ToString(Container.DataItem("SessionCode"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidConsultingRoom"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control45
            Return ctrl
        End Function

        Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Reads ConsultingRoom. The matching code goes into hidConRoomCode below.
            target.Value = System.Convert.ToString(Container.DataItem("ConsultingRoom"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidConRoomCode"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control46
            Return ctrl
        End Function

        Public Sub __DataBinding__control46(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The ID is abbreviated to hidConRoomCode while the field is ConRoomCode, so both
            ' strings must match what other code looks up.
            target.Value = System.Convert.ToString(Container.DataItem("ConRoomCode"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidTimeOrToken"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control47
            Return ctrl
        End Function

        Public Sub __DataBinding__control47(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Reads TimeOrToken for this row.
            target.Value = System.Convert.ToString(Container.DataItem("TimeOrToken"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidToken"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control48
            Return ctrl
        End Function

        Public Sub __DataBinding__control48(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Reads Token for this row.
            target.Value = System.Convert.ToString(Container.DataItem("Token"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidConsultFee"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control49
            Return ctrl
        End Function

        Public Sub __DataBinding__control49(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Stores the same ConsultFee value the first cell displays. It is formatted with the
            ' same culture, so a posted value is culture-specific text and must be parsed with the
            ' same culture.
            target.Value = System.Convert.ToString(Container.DataItem("ConsultFee"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control50() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidAdvFee"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control50
            Return ctrl
        End Function

        Public Sub __DataBinding__control50(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Carries AdvFee in the form, as the second display cell shows it.
            target.Value = System.Convert.ToString(Container.DataItem("AdvFee"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSpecialFee"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control51
            Return ctrl
        End Function

        Public Sub __DataBinding__control51(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Carries SpecialFee in the form, as the third display cell shows it.
            target.Value = System.Convert.ToString(Container.DataItem("SpecialFee"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidAmount"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control52
            Return ctrl
        End Function

        Public Sub __DataBinding__control52(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Carries Amount in the form, as the amount literal shows it.
            target.Value = System.Convert.ToString(Container.DataItem("Amount"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidDisPerc"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control53
            Return ctrl
        End Function

        Public Sub __DataBinding__control53(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Reads DisPerc. No visible cell shows it, so the row keeps this value only in the
            ' posted form.
            target.Value = System.Convert.ToString(Container.DataItem("DisPerc"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' The ID hidDisAmt differs from its source field, DisAmount, read below. Lookups use
            ' the ID, and binding uses the field name.
            ctrl.ID = "hidDisAmt"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control54
            Return ctrl
        End Function

        Public Sub __DataBinding__control54(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Reads DisAmount. Culture formatting applies, so the decimal separator in the posted
            ' value follows the current culture.
            target.Value = System.Convert.ToString(Container.DataItem("DisAmount"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control55() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' The ID is hidSavd while the field read below is Saved. Code that locates this input
            ' must use the ID string.
            ctrl.ID = "hidSavd"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control55
            Return ctrl
        End Function

        Public Sub __DataBinding__control55(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Writes the row's Saved column as text. A boolean column gives "True" or "False".
            target.Value = System.Convert.ToString(Container.DataItem("Saved"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' The ID is hidRemovd, bound from the Removed field.
            ctrl.ID = "hidRemovd"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control56
            Return ctrl
        End Function

        Public Sub __DataBinding__control56(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Writes the row's Removed column as text, in the same way as Saved.
            target.Value = System.Convert.ToString(Container.DataItem("Removed"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' The ID is hidEditd, bound from the Edited field.
            ctrl.ID = "hidEditd"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control57
            Return ctrl
        End Function

        Public Sub __DataBinding__control57(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Writes the row's Edited column as text. Together with Saved and Removed, it posts
            ' each row's state with the form.
            target.Value = System.Convert.ToString(Container.DataItem("Edited"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

    End Class
End Namespace
