Option Explicit On

Namespace ASP
Partial Public Class casualty_canewregistration_aspx
    Inherits Global.Casualty_CANewRegistration

    ''' <summary>
    ''' Builds one hidden input for the row and hooks its DataBinding event. The value is not set
    ''' here because the row's data item exists only when DataBind runs on the enclosing item, so
    ''' the handler fills it in later. DebuggerNonUserCode makes the debugger step over this method
    ''' when only user code is being debugged.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control58() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        ' The type attribute is written through IAttributeAccessor, the raw attribute path that
        ' markup attributes also use, so it lands in the rendered tag exactly as given.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidItemSlno"
        ' The handler is attached before the control is returned and added to its parent. Without
        ' it, the hidden field would render with an empty value on every row.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control58
        Return ctrl
    End Function

    ''' <summary>
    ''' Runs once per repeater item during data binding. BindingContainer walks up to the nearest
    ''' naming container, and the cast assumes that container is a RepeaterItem. If the input is
    ''' placed in any other kind of container, the CType throws InvalidCastException.
    ''' </summary>
    Public Sub __DataBinding__control58(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden
        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        ' BindingContainer is used rather than Parent because the hidden input sits inside a td
        ' within a tr, not directly in the item. Its Parent is the cell, which has no DataItem.
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' DataItem is typed Object, so the ("ItemSlno") lookup is resolved at run time against the
        ' item's default indexer, for example a DataRowView column, and a missing column throws.
        ' Convert.ToString turns Nothing or DBNull into an empty string. CurrentCulture shapes
        ' numbers, so 1234.5 renders as "1234.5" under en-US but as "1234,5" under de-DE.
        target.Value = Global.System.Convert.ToString(Container.DataItem("ItemSlno"), Global.System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Same pattern as the ItemSlno field, but this one carries the row's Pd_Code column into a
    ''' hidden input with ID hidpd_code.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control59() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidpd_code"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control59
        Return ctrl
    End Function

    Public Sub __DataBinding__control59(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden
        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' Uses the same run-time lookup and culture-sensitive conversion as the ItemSlno handler.
        ' A row whose Pd_Code is DBNull renders an empty string rather than failing.
        target.Value = Global.System.Convert.ToString(Container.DataItem("Pd_Code"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Assembles the right-aligned cell that holds the row's bound literal followed by a run of
    ''' hidden inputs, from __BuildControl__control41 through __BuildControl__control59 in ascending
    ''' order. AddParsedSubObject appends each one as a child, so the call order fixes both render
    ''' order and child index.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control39() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
        Dim parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        ' The style string is set verbatim, including its leading space. The 10% width is relative
        ' to the table the row renders in.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", " text-align: right;width:10%;")
        Dim ctrl0 As System.Web.UI.DataBoundLiteralControl
        ' The first child is a DataBoundLiteralControl, so it receives its text during the same
        ' DataBinding pass as the hidden inputs that follow it.
        ctrl0 = Me.__BuildControl__control40
        parser.AddParsedSubObject(ctrl0)
        Dim ctrl1 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl1 = Me.__BuildControl__control41
        parser.AddParsedSubObject(ctrl1)
        ' These CR LF plus indentation literals reproduce the whitespace between tags so the
        ' rendered HTML keeps its layout. They carry no data, and removing them changes only the
        ' whitespace in the output.
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl2 = Me.__BuildControl__control42
        parser.AddParsedSubObject(ctrl2)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl3 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl3 = Me.__BuildControl__control43
        parser.AddParsedSubObject(ctrl3)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl4 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl4 = Me.__BuildControl__control44
        parser.AddParsedSubObject(ctrl4)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl5 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl5 = Me.__BuildControl__control45
        parser.AddParsedSubObject(ctrl5)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl6 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl6 = Me.__BuildControl__control46
        parser.AddParsedSubObject(ctrl6)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl7 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl7 = Me.__BuildControl__control47
        parser.AddParsedSubObject(ctrl7)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl8 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl8 = Me.__BuildControl__control48
        parser.AddParsedSubObject(ctrl8)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl9 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl9 = Me.__BuildControl__control49
        parser.AddParsedSubObject(ctrl9)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl10 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl10 = Me.__BuildControl__control50
        parser.AddParsedSubObject(ctrl10)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl11 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl11 = Me.__BuildControl__control51
        parser.AddParsedSubObject(ctrl11)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl12 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl12 = Me.__BuildControl__control52
        parser.AddParsedSubObject(ctrl12)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl13 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl13 = Me.__BuildControl__control53
        parser.AddParsedSubObject(ctrl13)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl14 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl14 = Me.__BuildControl__control54
        parser.AddParsedSubObject(ctrl14)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl15 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl15 = Me.__BuildControl__control55
        parser.AddParsedSubObject(ctrl15)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl16 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl16 = Me.__BuildControl__control56
        parser.AddParsedSubObject(ctrl16)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl17 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl17 = Me.__BuildControl__control57
        parser.AddParsedSubObject(ctrl17)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl18 As System.Web.UI.HtmlControls.HtmlInputHidden
        ' The two data-bound hidden inputs defined at the top of this class are added here as the
        ' last two of the nineteen hidden children. They follow the seventeen built by
        ' __BuildControl__control41 through __BuildControl__control57.
        ctrl18 = Me.__BuildControl__control58
        parser.AddParsedSubObject(ctrl18)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl19 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl19 = Me.__BuildControl__control59
        parser.AddParsedSubObject(ctrl19)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        ' The returned cell is added by __BuildControl__control22 as the ninth cell of the row.
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds a row's edit button. Properties set after ApplyStyleSheetSkin(Me) override the page's
    ''' stylesheet-theme skin for this control. The call must therefore stay first for the ImageUrl,
    ''' CssClass and ToolTip set here to take effect.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control61() As System.Web.UI.WebControls.ImageButton
        Dim ctrl As New System.Web.UI.WebControls.ImageButton
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ImageButton1"
        ctrl.ImageUrl = "../Img/Edit.png"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 0px;margin-top:1px")
        ' A click bubbles up CommandName EditRow together with the CommandArgument bound below. An
        ' ImageButton inside a Repeater raises the repeater's ItemCommand with these two values,
        ' so a handler can tell edit from delete and identify the row by its ItemSlno.
        ctrl.CommandName = "EditRow"
        ctrl.CssClass = "NewButton nd"
        ctrl.ToolTip = "Edit Item"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control61
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies the row's ItemSlno into CommandArgument so the value travels with the button's click.
    ''' CommandArgument is kept in view state, so when view state is enabled the value is still
    ''' available on postback without re-binding the repeater.
    ''' </summary>
    Public Sub __DataBinding__control61(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim target As System.Web.UI.WebControls.ImageButton
        target = CType(sender, System.Web.UI.WebControls.ImageButton)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        ' For example, a row whose ItemSlno is 3 gives a CommandArgument of "3". A DBNull ItemSlno
        ' gives an empty string, which an ItemCommand handler receives as is.
        target.CommandArgument = Global.System.Convert.ToString(Container.DataItem("ItemSlno"), Global.System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Wraps the edit button in a centered cell 3% wide, surrounded by whitespace literals. The
    ''' empty class value is emitted as class="" on the td.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control60() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
        Dim parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-align: center;width:3%;")
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl1 As System.Web.UI.WebControls.ImageButton
        ctrl1 = Me.__BuildControl__control61
        parser.AddParsedSubObject(ctrl1)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the delete button. It follows the edit button's order of skin application, styling
    ''' and ItemSlno binding, and differs only in ID, image, tooltip and CommandName.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control63() As System.Web.UI.WebControls.ImageButton
        Dim ctrl As New System.Web.UI.WebControls.ImageButton
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "imgDelete"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Clear")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 1px; cursor: pointer;margin-top:1px")
        ctrl.CssClass = "NewButton nd"
        ctrl.ImageUrl = "../Img/Clear.png"
        ctrl.ToolTip = "Delete Row"
        ' DeleteRow versus EditRow is the only value that separates the two commands on the
        ' server. Renaming either one must be matched wherever ItemCommand compares CommandName.
        ctrl.CommandName = "DeleteRow"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control63
        Return ctrl
    End Function

    ''' <summary>
    ''' Binds exactly as the edit button does, so both buttons of one row carry the same ItemSlno.
    ''' The row key is shared and only the command name differs.
    ''' </summary>
    Public Sub __DataBinding__control63(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim target As System.Web.UI.WebControls.ImageButton
        target = CType(sender, System.Web.UI.WebControls.ImageButton)

        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

        target.CommandArgument = Global.System.Convert.ToString(Container.DataItem("ItemSlno"), Global.System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Wraps the delete button in a centered cell 1% wide. This becomes the last cell of the row.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control62() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
        Dim parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-align: center;width:1%;")
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl1 As System.Web.UI.WebControls.ImageButton
        ctrl1 = Me.__BuildControl__control63
        parser.AddParsedSubObject(ctrl1)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the row's cell collection with eleven cells in a fixed order, which is their
    ''' left-to-right column order in the rendered row. The collection is passed in, so cells are
    ''' added straight to the row's Cells rather than through AddParsedSubObject, and no whitespace
    ''' literals sit between them.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control22(ByVal __ctrl As System.Web.UI.HtmlControls.HtmlTableCellCollection)

        Dim ctrl0 As System.Web.UI.HtmlControls.HtmlTableCell
        ctrl0 = Me.__BuildControl__control23
        __ctrl.Add(ctrl0)

        Dim ctrl1 As System.Web.UI.HtmlControls.HtmlTableCell
        ctrl1 = Me.__BuildControl__control25
        __ctrl.Add(ctrl1)

        Dim ctrl2 As System.Web.UI.HtmlControls.HtmlTableCell
        ctrl2 = Me.__BuildControl__control27
        __ctrl.Add(ctrl2)

        Dim ctrl3 As System.Web.UI.HtmlControls.HtmlTableCell
        ctrl3 = Me.__BuildControl__control29
        __ctrl.Add(ctrl3)

        Dim ctrl4 As System.Web.UI.HtmlControls.HtmlTableCell
        ctrl4 = Me.__BuildControl__control31
        __ctrl.Add(ctrl4)

        Dim ctrl5 As System.Web.UI.HtmlControls.HtmlTableCell
        ctrl5 = Me.__BuildControl__control33
        __ctrl.Add(ctrl5)

        Dim ctrl6 As System.Web.UI.HtmlControls.HtmlTableCell
        ctrl6 = Me.__BuildControl__control35
        __ctrl.Add(ctrl6)

        Dim ctrl7 As System.Web.UI.HtmlControls.HtmlTableCell
        ctrl7 = Me.__BuildControl__control37
        __ctrl.Add(ctrl7)

        Dim ctrl8 As System.Web.UI.HtmlControls.HtmlTableCell
        ' The ninth cell is the hidden-field cell, followed by the edit cell and then the delete
        ' cell. Reordering these Add calls moves the columns in the output.
        ctrl8 = Me.__BuildControl__control39
        __ctrl.Add(ctrl8)

        Dim ctrl9 As System.Web.UI.HtmlControls.HtmlTableCell
        ctrl9 = Me.__BuildControl__control60
        __ctrl.Add(ctrl9)

        Dim ctrl10 As System.Web.UI.HtmlControls.HtmlTableCell
        ctrl10 = Me.__BuildControl__control62
        __ctrl.Add(ctrl10)
    End Sub

    ''' <summary>
    ''' Builds the per-item table row and its eleven cells. Setting TemplateControl to the page
    ''' before adding children lets controls inside the row resolve relative URLs such as the button
    ''' images through the page.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control21() As System.Web.UI.HtmlControls.HtmlTableRow
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlTableRow
        ctrl.TemplateControl = Me
        ' Every item gives its row the same ID, rwSeleceted. Because each RepeaterItem is a naming
        ' container, the rendered client IDs still differ per item, and FindControl("rwSeleceted")
        ' on an item returns that item's own row.
        ctrl.ID = "rwSeleceted"
        Me.__BuildControl__control22(ctrl.Cells)
        Return ctrl
    End Function

    ''' <summary>
    ''' Populates a container passed in by the caller with whitespace, the row, and whitespace
    ''' again. The data-binding handlers inside the row cast BindingContainer to RepeaterItem, so
    ''' this container must be a RepeaterItem or binding throws.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control20(ByVal __ctrl As System.Web.UI.Control)

        Dim parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableRow
        ctrl = Me.__BuildControl__control21
        parser.AddParsedSubObject(ctrl)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                "))
    End Sub

    ''' <summary>
    ''' Creates a centered td 2% wide with no children or binding, so it always renders as an empty
    ''' cell.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control67() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:2%;text-align:center")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the doctor text box. Its class list is emitted verbatim, so any stylesheet or script
    ''' that selects on clsDictList, Mandatory or clsUpdateCntrl depends on this exact spelling.
    ''' Unlike the row fields it has no DataBinding handler, so its value comes only from posted
    ''' data or from code that sets it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control69() As System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtDoctor"
        ' Setting autocomplete to off stops the browser from offering its own saved entries for
        ' this field.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "clsDictList input_allocate4 Mandatory nd clsUpdateCntrl")
        ' The tabindex values here are 29, 30 and 31 for the doctor, session and consulting-room
        ' boxes, then 101 for the fee box and 102 for the time/token box. Browsers tab through
        ' positive indexes in ascending order, so the fee box is reached before the time/token box
        ' even though it is built after it.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "29")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 95%;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden companion to the doctor box. Like the other footer hidden inputs it has no binding
    ''' and carries whatever the client or server code writes into it across a postback.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control70() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdfFootDoctor"
        Return ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control71() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootDoCode"
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds a left-aligned cell 19% wide holding the doctor box and its two hidden companions.
    ''' The order is the text box, then hdfFootDoctor, then hidFootDoCode.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control68() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
        Dim parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:19%;text-align: left;")
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl1 As System.Web.UI.HtmlControls.HtmlInputText
        ctrl1 = Me.__BuildControl__control69
        parser.AddParsedSubObject(ctrl1)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl2 = Me.__BuildControl__control70
        parser.AddParsedSubObject(ctrl2)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl3 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl3 = Me.__BuildControl__control71
        parser.AddParsedSubObject(ctrl3)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the session text box. It carries the same class list as the doctor box, with tabindex
    ''' 30 and a narrower 92% width.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control73() As System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtSession"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "clsDictList input_allocate4 Mandatory nd clsUpdateCntrl")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "30")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 92%;")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return ctrl
    End Function

    ''' <summary>
    ''' First of four hidden inputs that travel with the session box. None of them binds to data.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control74() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdfSession"
        Return ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control75() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootSession"
        Return ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control76() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdffootSessionCode"
        Return ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control77() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidfootpd_code"
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds a cell 15% wide with the session box followed by four hidden inputs: hdfSession,
    ''' hidFootSession, hdffootSessionCode and hidfootpd_code. hidfootpd_code shares its stem with
    ''' the per-row hidpd_code, but the two are separate controls in different naming scopes.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control72() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
        Dim parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:15%;text-align: left")
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl1 As System.Web.UI.HtmlControls.HtmlInputText
        ctrl1 = Me.__BuildControl__control73
        parser.AddParsedSubObject(ctrl1)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl2 = Me.__BuildControl__control74
        parser.AddParsedSubObject(ctrl2)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl3 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl3 = Me.__BuildControl__control75
        parser.AddParsedSubObject(ctrl3)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl4 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl4 = Me.__BuildControl__control76
        parser.AddParsedSubObject(ctrl4)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl5 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl5 = Me.__BuildControl__control77
        parser.AddParsedSubObject(ctrl5)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the consulting-room box. Its class list omits Mandatory, the only one of the three
    ''' entry boxes with tabindex 29 to 31 to do so.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control79() As System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtConsultingRoom"
        ' With an empty initial value, the box shows nothing until posted data or server code
        ' supplies a value.
        ctrl.Value = ""
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "clsDictList input_allocate4 nd clsUpdateCntrl")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "31")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 90%;")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control80() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdfFootConsultingRoom"
        Return ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control81() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootConRoomCode"
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds a cell 10% wide with the consulting-room box and its two hidden companions.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control78() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
        Dim parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:10%;text-align: left")
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl1 As System.Web.UI.HtmlControls.HtmlInputText
        ctrl1 = Me.__BuildControl__control79
        parser.AddParsedSubObject(ctrl1)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl2 = Me.__BuildControl__control80
        parser.AddParsedSubObject(ctrl2)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl3 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl3 = Me.__BuildControl__control81
        parser.AddParsedSubObject(ctrl3)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the time-or-token box, which is readonly, right-aligned, flagged Mandatory and given
    ''' tabindex 102. A readonly input is still submitted by the browser, unlike a disabled one, so
    ''' whatever script or server code writes here is posted back.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control83() As System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtTimeOrToken"
        ctrl.Value = ""
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "input_allocate3 Mandatory nd clsUpdateCntrl")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "102")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right;")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control84() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootTimeOrToken"
        Return ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control85() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFoottoken"
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds a centered cell 10% wide with the time/token box, then hidFootTimeOrToken, then
    ''' hidFoottoken.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control82() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
        Dim parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width:10%;text-align: center;")
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl1 As System.Web.UI.HtmlControls.HtmlInputText
        ctrl1 = Me.__BuildControl__control83
        parser.AddParsedSubObject(ctrl1)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl2 = Me.__BuildControl__control84
        parser.AddParsedSubObject(ctrl2)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
        Dim ctrl3 As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl3 = Me.__BuildControl__control85
        parser.AddParsedSubObject(ctrl3)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        Return ctrl
    End Function

    ''' <summary>
    ''' The fee box starts at "0.00" and is readonly like the time/token box, so users cannot type
    ''' into it but its value is still posted. The initial text is a literal string, not formatted
    ''' by culture, so it stays "0.00" even under a culture that uses a comma as the decimal
    ''' separator.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control87() As System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtConsultFee"
        ctrl.Value = "0.00"
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "input_allocate3 Mandatory nd clsUpdateCntrl")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "101")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right;")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden companion to the fee box. It has no binding and posts back whatever value it holds.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control88() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootConsultFee"
        Return ctrl
    End Function

End Class
End Namespace
