Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class casualty_canewregistration_aspx
    Inherits Global.Casualty_CANewRegistration

    ''' <summary>
    ''' Builds the years box of the three-part age entry and stores it in the page field
    ''' txtAgeYears. The years, months and days builders follow one pattern and differ only in ID,
    ''' tab index, placeholder and length limit. DebuggerNonUserCode makes the debugger step over
    ''' the method.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtAgeYears() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        ' The field is assigned before any property is set, so page code that reads txtAgeYears
        ' gets this same instance, which is also the one returned.
        txtAgeYears = ctrl
        ' TemplateControl ties the control to this page as the template it resolves against.
        ctrl.TemplateControl = Me
        ' SetAttribute writes into the control's Attributes collection, which renders as HTML
        ' attributes exactly as given, so these strings reach the browser unchanged.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAgeYears"
        ' The handler returns NumbersOnly's result, so when that function returns false the
        ' browser drops the keystroke. The check runs only on typing, so pasted or script-set text
        ' can still contain non-digits, and server code reading this box must parse defensively.
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        ' Tab order across the form follows these tabindex strings: years 5, months 6, days 7,
        ' then the address lines from 8.
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "5")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "YY")
        ' Renders as maxlength, so the browser stops input at 3 characters and years can run from
        ' 0 to 999. Months and days are held to 2 characters, so up to 99, and no range check such
        ' as months below 12 happens here.
        ctrl.MaxLength = 3
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25px; padding-left: 3px;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the months box, set up like the years box but with placeholder MM and a two-character
    ''' limit.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtAgeMonths() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtAgeMonths = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAgeMonths"
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "6")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "MM")
        ctrl.MaxLength = 2
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25px; padding-left: 3px;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the days box, the last of the age trio, with placeholder DD and a two-character
    ''' limit.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtAgeDays() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtAgeDays = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAgeDays"
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "7")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD")
        ctrl.MaxLength = 2
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25px; padding-left: 3px;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the first address line. The street and location builders after it differ only in ID,
    ''' placeholder, tab index and the order in which they set attributes, which does not change the
    ''' rendered element.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtAdd1() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtAdd1 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAdd1"
        ' HtmlInputControl takes its rendered name from UniqueID, so this assignment does not set
        ' the posted field name. Reads from Request.Form should use the control's UniqueID rather
        ' than this string.
        ctrl.Name = "txtAdd1"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Address")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "8")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText")
        ' text-transform changes only how the text is displayed. The posted value keeps the case
        ' the user typed, so any uppercase rule has to be applied on the server.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-transform: uppercase;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ' The browser caps each address line at 40 characters; nothing here enforces that length
        ' on the posted value.
        ctrl.MaxLength = 40
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the street line, tab index 9, with the same 40-character cap and uppercase display as
    ''' the address line.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtAdd3() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtAdd3 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAdd3"
        ctrl.Name = "txtAdd3"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Street")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "9")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-transform: uppercase;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 40
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the location line, tab index 10, the last of the three uppercase-display address
    ''' lines.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtAdd4() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtAdd4 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAdd4"
        ctrl.Name = "txtAdd4"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Location")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "10")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-transform: uppercase;")
        ctrl.MaxLength = 40
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the city box. It carries the clsDictList class alongside NewText, as the scheme,
    ''' district and nationality boxes do, and it is paired with the hidCity hidden field built
    ''' next.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtCity() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtCity = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtCity"
        ctrl.Name = "txtCity"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "City")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "11")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ' City is held to 30 characters, shorter than the 40 allowed on each address line.
        ctrl.MaxLength = 30
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList NewText")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds hidCity, a hidden input with no initial value. Whatever value the browser holds for
    ''' it is posted back and loaded into the control, so it carries data next to the city box
    ''' without being displayed.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidCity() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidCity = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidCity"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the pincode box, which is filtered to digits on keypress and limited to 6 characters,
    ''' so a six-digit code fills it exactly. It is paired with the hidPin hidden field.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtPin() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtPin = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtPin"
        ctrl.Name = "txtPin"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Pincode")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "11")
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 6
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidPin() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidPin = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidPin"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds chkUnknown as a server CheckBox web control rather than an HTML input, so the server
    ''' reads its state through the CheckBox Checked property after postback.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkUnknown() As CheckBox
        Dim result As CheckBox
        Dim ctrl As CheckBox = New CheckBox()
        chkUnknown = ctrl
        ctrl.TemplateControl = Me
        ' The page's style sheet theme skin is applied first, so properties assigned after it,
        ' such as TabIndex, override any matching skin value.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkUnknown"
        ' WebControl.TabIndex is a Short, which is why the literal is converted with CShort.
        ctrl.TabIndex = CShort(13)
        ' A CheckBox renders the entries in Attributes on the span that wraps its input and label,
        ' so this margin spaces the whole box rather than the input alone.
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left: 5px;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds chkMLC, a server CheckBox set up exactly like chkUnknown apart from its ID.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkMLC() As CheckBox
        Dim result As CheckBox
        Dim ctrl As CheckBox = New CheckBox()
        chkMLC = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkMLC"
        ctrl.TabIndex = CShort(13)
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left: 5px;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the first triage radio button. It is the only one of the five set to Checked, so it
    ''' is the default selection when the page first renders.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlOPtImedte() As HtmlInputRadioButton
        Dim result As HtmlInputRadioButton
        Dim ctrl As HtmlInputRadioButton = New HtmlInputRadioButton()
        OPtImedte = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
        ' All five triage radios share the name OPtTriage. HtmlInputRadioButton renders Name as
        ' the group name, so the browser keeps only one checked at a time and posts a single
        ' OPtTriage value.
        ctrl.Name = "OPtTriage"
        ctrl.ID = "OPtImedte"
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "14")
        ctrl.Checked = True
        ' The group posts the Value of the checked radio: I, O, W, D or E. On postback, each radio
        ' marks itself checked only when the posted group value equals its own Value.
        ctrl.Value = "I"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the second triage radio, with value O, unchecked by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlOPtObser() As HtmlInputRadioButton
        Dim result As HtmlInputRadioButton
        Dim ctrl As HtmlInputRadioButton = New HtmlInputRadioButton()
        OPtObser = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
        ctrl.Name = "OPtTriage"
        ctrl.ID = "OPtObser"
        ctrl.Value = "O"
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "15")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the third triage radio, with value W, unchecked by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlOPtWait() As HtmlInputRadioButton
        Dim result As HtmlInputRadioButton
        Dim ctrl As HtmlInputRadioButton = New HtmlInputRadioButton()
        OPtWait = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
        ctrl.Name = "OPtTriage"
        ctrl.ID = "OPtWait"
        ctrl.Value = "W"
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "16")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the fourth triage radio, with value D, unchecked by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlOPtDismis() As HtmlInputRadioButton
        Dim result As HtmlInputRadioButton
        Dim ctrl As HtmlInputRadioButton = New HtmlInputRadioButton()
        OPtDismis = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
        ctrl.Name = "OPtTriage"
        ctrl.ID = "OPtDismis"
        ctrl.Value = "D"
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "17")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the fifth triage radio, with value E and tab index 19, unchecked by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlOPtExptnt() As HtmlInputRadioButton
        Dim result As HtmlInputRadioButton
        Dim ctrl As HtmlInputRadioButton = New HtmlInputRadioButton()
        OPtExptnt = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
        ctrl.Name = "OPtTriage"
        ctrl.ID = "OPtExptnt"
        ctrl.Value = "E"
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "19")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the divtriage container and fills it with the five triage radios interleaved with
    ''' literal markup. Children render in the order they are added, so moving a call moves that
    ''' radio on the page.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivtriage() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        divtriage = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divtriage"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:100%")
        ' These locals hold each radio only long enough to add it to the div; the page fields
        ' assigned inside each builder keep the lasting references.
        Dim radioImedte, radioObser, radioWait, radioDismis, radioExptnt As HtmlInputRadioButton
        ' AddParsedSubObject appends a child exactly as parsed markup would, so the div renders
        ' its children in the sequence added below.
        Dim parser As IParserAccessor = ctrl
        ' Opens a table, row and cell before the first radio. The markup between and after the
        ' radios comes from the resource-based literals rather than from inline strings.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                <table style=""width:100%"">" & vbCrLf & "                                                <tr>" & vbCrLf & "                                                <td>" & vbCrLf & "                                                    "))
        radioImedte = __BuildControlOPtImedte()
        parser.AddParsedSubObject(radioImedte)
        ' CreateResourceBasedLiteralControl reads a stretch of literal markup from the page's
        ' resource block by offset and length. Each pair must match that block exactly, or the
        ' wrong markup renders.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(43020, 691, True))
        radioObser = __BuildControlOPtObser()
        parser.AddParsedSubObject(radioObser)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(43711, 729, True))
        radioWait = __BuildControlOPtWait()
        parser.AddParsedSubObject(radioWait)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(44440, 756, True))
        radioDismis = __BuildControlOPtDismis()
        parser.AddParsedSubObject(radioDismis)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(45196, 734, True))
        radioExptnt = __BuildControlOPtExptnt()
        parser.AddParsedSubObject(radioExptnt)
        ' The last literal follows the fifth radio and completes the markup around the group.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(45930, 810, True))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds rdbTriage as a skinned RadioButtonList with only an ID. No items are added here, so
    ''' it renders no options unless items are bound or added before rendering.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrdbTriage() As RadioButtonList
        Dim result As RadioButtonList
        Dim ctrl As RadioButtonList = New RadioButtonList()
        rdbTriage = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "rdbTriage"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the divtriagemaster container, which floats left at full width and holds only
    ''' rdbTriage between whitespace literals.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivtriagemaster() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        divtriagemaster = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divtriagemaster"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "float: left;width:100%")
        Dim triageList As RadioButtonList
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                " & vbCrLf & "                                                    "))
        ' The list is added between two whitespace literals, so it is the div's only rendering
        ' content.
        triageList = __BuildControlrdbTriage()
        parser.AddParsedSubObject(triageList)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the scheme box, which is paired with the hdnschemecode hidden field. It has no
    ''' tabindex, so browsers reach it after all the elements with positive tab indexes. It also has
    ''' no length limit.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtschemval() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtschemval = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtschemval"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Scheme")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList NewText")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 92%;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds hdnschemecode, a hidden input with no initial value, posted back alongside the scheme
    ''' box.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnschemecode() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnschemecode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnschemecode"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the district/emirate box, with a 50-character limit and tab index 20, paired with
    ''' hidDistEmirates.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtDistEmirates() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtDistEmirates = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtDistEmirates"
        ctrl.Name = "txtDistEmirates"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "District/Emirate")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "20")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 92%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 50
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList NewText")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds hidDistEmirates, a hidden input with no value set here.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidDistEmirates() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidDistEmirates = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidDistEmirates"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the nationality box at 30% width, with a 40-character limit and tab index 21, paired
    ''' with hidNationality.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtNationality() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtNationality = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtNationality"
        ctrl.Name = "txtNationality"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Nationality")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "21")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 30%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 40
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList NewText")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds hidNationality, a hidden input with no value set here.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidNationality() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidNationality = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidNationality"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds hdgrowscount, a hidden input with no value set here. Unlike the other hidden fields
    ''' in this class, no visible box is paired with it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdgrowscount() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdgrowscount = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdgrowscount"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds chkMLCForPatient as an HTML checkbox input, separate from the chkMLC server CheckBox.
    ''' Its Checked state on postback depends on whether the browser posted the field.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkMLCForPatient() As HtmlInputCheckBox
        Dim result As HtmlInputCheckBox
        Dim ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
        chkMLCForPatient = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "chkMLCForPatient"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        ' As with the text inputs, HtmlInputControl renders UniqueID as the name, so this string
        ' does not become the posted name of the checkbox.
        ctrl.Name = "chkMLC"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "22")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the MLC amount box: right-aligned, up to 10 characters (for example 1234567.89), with
    ''' 0.00 shown as a placeholder while it is empty.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtMLCAmount() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtMLCAmount = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtMLCAmount"
        ctrl.Name = "txtMLCAmount"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "0.00")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "23")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 13%; text-align: right")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 10
        ' The registration renewal amount box carries the same four classes, so styles or script
        ' that select any of them, including chkMLCForPatient used as a class name, reach both
        ' boxes together.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText chkMLCForPatient clsUpdateCntrl NumTxt")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds a label element whose only child is the text Registration after a line break and
    ''' indentation, which HTML collapses to a single space. The ID lets server code reach the
    ''' label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlregistrationlablId() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
        registrationlablId = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "registrationlablId"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Registration"))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the registration renewal amount box, set up like the MLC amount box but with tab
    ''' index 24.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtRegRenewalAmt() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtRegRenewalAmt = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtRegRenewalAmt"
        ctrl.Name = "txtRegRenewalAmt"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "0.00")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "24")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 13%; text-align: right")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 10
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText chkMLCForPatient clsUpdateCntrl NumTxt")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the mobile number box, filtered to digits on keypress, with tab index 25 and a limit
    ''' of 25 characters.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtMobile() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtMobile = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtMobile"
        ctrl.Name = "txtMobile"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "MobileNumber")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "25")
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 92%")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 25
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the home phone box, which uses the same digits-only keypress filter as the mobile
    ''' box, with tab index 26 and a 20-character limit.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtHomePhone() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtHomePhone = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtHomePhone"
        ctrl.Name = "txtHomePhone"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Home Phone")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "26")
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 92%")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 20
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText")
        result = ctrl
        Return result
    End Function
End Class
End Namespace
