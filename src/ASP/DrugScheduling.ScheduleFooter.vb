Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class ns_drugscheduling_aspx
    Inherits Global.NS_DrugScheduling

    ''' <summary>
    ''' Builds a hidden footer field whose Value starts as "I". It is the only footer hidden field
    ''' given a non-empty starting value: the order field next starts as an empty string, and every
    ''' other footer hidden field sets no value at all.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control71() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ' Pointing TemplateControl at the page ties the control to this page's template, which
        ' ASP.NET uses when it resolves relative paths for the control.
        ctrl.TemplateControl = Me
        ' SetAttribute writes into the control's Attributes collection, which is rendered as
        ' written; here it repeats the input type the control already carries.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_FooterItemCancel"
        ctrl.Value = "I"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control72() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_FooterItemOrder"
        ' The empty string is assigned explicitly, so Value is an empty string from the start
        ' rather than left unset like the hidden fields that follow.
        ctrl.Value = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control73() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnFootExternalMedicine"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control75() As HtmlInputText
        ' Text box for the generic name. The hidden field built next holds the matching code, and
        ' the cell builder below places both in one td.
        Dim ctrl As New HtmlInputText()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txt_FooterGenericType"
        ' The class value is a space-separated list, so Mandatory, clsDictList and jumpFocusToNext
        ' are three separate classes. Other footer inputs reuse the same names, so editing this
        ' list changes which groups the page's styles or scripts treat this box as part of.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clsDictList jumpFocusToNext")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 93%; padding-left: 1px;")
        ' tabindex goes out as a string attribute. The browser moves focus in ascending tabindex
        ' order, and fields that share a number are visited in document order.
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "1")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control76() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_FooterGenericCode"
        Return ctrl
    End Function

    ''' <summary>
    ''' Assembles the generic name cell by appending children in call order: whitespace literal,
    ''' text box, literal, hidden code field, literal. The text box ends up at child index 1 and the
    ''' hidden field at index 3, so reordering these calls changes both where they render and their
    ''' positions in Controls.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control74() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        ctrl.TemplateControl = Me
        ctrl.ID = "tdFooterGenericName"
        Dim textInput As HtmlInputText
        Dim hiddenInput As HtmlInputHidden
        ' IParserAccessor exposes the same child-adding path the page parser uses; for a table
        ' cell it appends to the cell's Controls collection.
        Dim parser As IParserAccessor = ctrl
        ' The literal holds a line break plus indentation so the rendered HTML keeps the markup's
        ' layout; removing it changes only whitespace in the output.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        textInput = __BuildControl__control75()
        parser.AddParsedSubObject(textInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        hiddenInput = __BuildControl__control76()
        parser.AddParsedSubObject(hiddenInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Brand name text box with tabindex 2, so keyboard focus reaches it right after the generic
    ''' name box.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control78() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txt_FooterMedName"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clsDictList jumpFocusToNext")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 94%; padding-left: 1px;")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "2")
        Return ctrl
    End Function

    ''' <summary>
    ''' Holds the medicine code that goes with the brand name text; no value is preset.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control79() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_FooterMedCode"
        Return ctrl
    End Function

    ''' <summary>
    ''' Holds the category for the chosen brand; like the code field, it starts with no value.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control80() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_FooterCateg"
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the brand name cell so that one td carries the visible name and both hidden values
    ''' tied to it. With the whitespace literals, the cell ends up with seven children: literal,
    ''' text, literal, code, literal, category, literal.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control77() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        ctrl.TemplateControl = Me
        ctrl.ID = "tdFooterBrandName"
        Dim textInput As HtmlInputText
        Dim codeInput, categoryInput As HtmlInputHidden
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        textInput = __BuildControl__control78()
        parser.AddParsedSubObject(textInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        codeInput = __BuildControl__control79()
        parser.AddParsedSubObject(codeInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        categoryInput = __BuildControl__control80()
        parser.AddParsedSubObject(categoryInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' MaxLength 10 renders a maxlength attribute, so the browser stops input after ten characters.
    ''' Right alignment lines the value up with the cell's right edge. Unlike the name boxes, this
    ''' box carries no Mandatory class.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control82() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txt_FooterStrength"
        ctrl.MaxLength = 10
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "jumpFocusToNext")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 93%; padding-left: 1px; text-align: right")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "3")
        Return ctrl
    End Function

    ''' <summary>
    ''' Wraps the strength box alone in its td, between two whitespace literals, so the box is child
    ''' index 1.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control81() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        ctrl.TemplateControl = Me
        ctrl.ID = "tdFooterStrength"
        Dim textInput As HtmlInputText
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        textInput = __BuildControl__control82()
        parser.AddParsedSubObject(textInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Quantity box: MaxLength 3 caps it at three characters, so "2.5" fits while typing "12.5"
    ''' stops at "12.".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control84() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txt_FooterQty"
        ctrl.MaxLength = 3
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory jumpFocusToNext")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%; padding-left: 1px; text-align: right")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "3")
        ' The keypress handler returns whatever numDotOnly returns. When that is false, the
        ' browser discards the keystroke, so that function decides which characters reach the box.
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numDotOnly(event);")
        Return ctrl
    End Function

    ''' <summary>
    ''' The cell's ID is tdFooterDosage although its only input is txt_FooterQty; lookups by either
    ''' ID must use the names exactly as they stand.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control83() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        ctrl.TemplateControl = Me
        ctrl.ID = "tdFooterDosage"
        Dim textInput As HtmlInputText
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        textInput = __BuildControl__control84()
        parser.AddParsedSubObject(textInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' UOM text box. Its matching code lives in the hidden field built next, and the cell below
    ''' pairs them the same way the generic name cell does.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control86() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txt_FooterUom"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clsDictList jumpFocusToNext")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%; padding-left: 1px;")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "4")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control87() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_FooterUomCode"
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the UOM cell in the same child order as the generic name cell: literal, text box,
    ''' literal, hidden code, literal.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control85() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        ctrl.TemplateControl = Me
        ctrl.ID = "tdFooterUom"
        Dim textInput As HtmlInputText
        Dim hiddenInput As HtmlInputHidden
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        textInput = __BuildControl__control86()
        parser.AddParsedSubObject(textInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        hiddenInput = __BuildControl__control87()
        parser.AddParsedSubObject(hiddenInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Dosage text box. Its style sets a 90% width and a 1px top margin instead of the left padding
    ''' the other boxes use.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control88() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txt_FooterDosage"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clsDictList jumpFocusToNext")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; padding-top: -1px; margin-top: 1px")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "4")
        Return ctrl
    End Function

    ''' <summary>
    ''' This builder and the next three make the dosage-related hidden fields: dosage code, dosage
    ''' DS code, dose quantity and dose time. None has a preset value, so each renders empty until
    ''' something assigns it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control89() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_FooterDosageCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control90() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_FooterDosageDSCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control91() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_FooterDoseQty"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control92() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_FooterDoseTime"
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the small clock image button with the "Frequency" tooltip. It is a WebControls
    ''' button, unlike the Html controls around it, so a click posts the page back.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control93() As ImageButton
        Dim ctrl As New ImageButton()
        ctrl.TemplateControl = Me
        ' ApplyStyleSheetSkin runs before any property is set, so ImageUrl, CssClass and the other
        ' values assigned below override whatever the page's stylesheet theme supplies for
        ' ImageButton.
        ctrl.ApplyStyleSheetSkin(Me)
        ' The relative ImageUrl is resolved against the template source directory of the
        ' TemplateControl set above, so "../Img" climbs one folder up from this page's folder.
        ctrl.ImageUrl = "../Img/alarm_clock.png"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 9px; margin-left: -21px;margin-top: 2px;position: absolute;border-radius: 0px;")
        ' A click raises Command with CommandName "btnDosage". The event bubbles to the containing
        ' controls, whose handler can tell this button apart by that name.
        ctrl.CommandName = "btnDosage"
        ctrl.CssClass = "NewButton"
        ctrl.ID = "ImageButton2"
        ctrl.ToolTip = "Frequency"
        Return ctrl
    End Function

    ''' <summary>
    ''' Route text box; its code goes in the hidden field built next.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control94() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txt_FooterRoute"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory clsDictList jumpFocusToNext")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 92%; padding-left: 1px;")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "4")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control95() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_FooterRouteCode"
        Return ctrl
    End Function

    ''' <summary>
    ''' Time text box. It is mandatory but lacks the clsDictList class that the route and UOM boxes
    ''' carry.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control96() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txt_FooterTime"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory jumpFocusToNext")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%; padding-left: 1px;")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "6")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control97() As HtmlTextArea
        Dim ctrl As New HtmlTextArea()
        ctrl.TemplateControl = Me
        ctrl.ID = "txtArea_FooterRemarks"
        ' Rows 1 renders rows="1", so the remarks area starts one line tall.
        ctrl.Rows = 1
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList resizeNoneText")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 93%; padding-left: 1px;")
        ' maxlength is written as a raw attribute, so the browser limits typing in the area to 60
        ' characters.
        CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "60")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "7")
        Dim parser As IParserAccessor = ctrl
        ' The single space literal becomes the text between the textarea tags, so the area starts
        ' holding one space rather than being empty; a test for empty remarks on its raw value
        ' sees " ".
        parser.AddParsedSubObject(New LiteralControl(" "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden code that goes with the remarks text; no value is preset.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control98() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_FooterRemarksCode"
        Return ctrl
    End Function

    ''' <summary>
    ''' Period count box, capped at three characters and filtered by the same numDotOnly keypress
    ''' handler as the quantity box. It shares its cell with the period unit select built below.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control100() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txt_FooterDay"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory jumpFocusToNext")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 20%; padding-left: 1px; text-align: right")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "8")
        ctrl.MaxLength = 3
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numDotOnly(event);")
        Return ctrl
    End Function

    ''' <summary>
    ''' Period unit options have a single letter as Value and the shown word as Text, so the select
    ''' posts H, D, W or M, never the word.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control102() As ListItem
        Dim item As New ListItem()
        item.Value = "H"
        item.Text = "Hours"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control103() As ListItem
        Dim item As New ListItem()
        ' Days is the only option marked Selected, so a fresh footer shows Days until the user
        ' picks another unit.
        item.Selected = True
        item.Value = "D"
        item.Text = "Days"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control104() As ListItem
        Dim item As New ListItem()
        item.Value = "W"
        item.Text = "Weeks"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control105() As ListItem
        Dim item As New ListItem()
        item.Value = "M"
        item.Text = "Months"
        Return item
    End Function

    ''' <summary>
    ''' Options are appended in call order, so the list reads Hours, Days, Weeks, Months whichever
    ''' one is selected.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control101() As HtmlSelect
        Dim ctrl As New HtmlSelect()
        ctrl.ID = "cmdPeriodType"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 67%;")
        Dim hoursItem As ListItem = __BuildControl__control102()
        Dim daysItem, weeksItem, monthsItem As ListItem
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(hoursItem)
        daysItem = __BuildControl__control103()
        parser.AddParsedSubObject(daysItem)
        weeksItem = __BuildControl__control104()
        parser.AddParsedSubObject(weeksItem)
        monthsItem = __BuildControl__control105()
        parser.AddParsedSubObject(monthsItem)
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the period cell, with the count box at child index 1 and the unit select at index 3
    ''' and whitespace literals around them.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control99() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        ctrl.TemplateControl = Me
        ctrl.ID = "tdFooterPeriod"
        Dim dayInput As HtmlInputText
        Dim periodSelect As HtmlSelect
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        dayInput = __BuildControl__control100()
        parser.AddParsedSubObject(dayInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        periodSelect = __BuildControl__control101()
        parser.AddParsedSubObject(periodSelect)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control106() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txt_FooterTotal"
        ' Disabled renders the disabled attribute, so the user cannot type here and the browser
        ' leaves the box out of the posted form; its value has to come from server code or script.
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; padding-left: 1px;text-align:right;")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "9")
        Return ctrl
    End Function

    ''' <summary>
    ''' Status options use the same string for Value and Text, so the posted value is the full
    ''' label, for example "Stop After Course" with its spaces.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control108() As ListItem
        Dim item As New ListItem()
        item.Value = "Continue"
        item.Text = "Continue"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control109() As ListItem
        Dim item As New ListItem()
        item.Value = "Stop"
        item.Text = "Stop"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control110() As ListItem
        Dim item As New ListItem()
        item.Value = "Stop After Course"
        item.Text = "Stop After Course"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control107() As HtmlSelect
        Dim ctrl As New HtmlSelect()
        ctrl.TemplateControl = Me
        ctrl.ID = "sel_FooterStatus"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 95%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "10")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "jumpFocusToNext")
        ' No option is marked Selected, so the browser shows the first one appended, Continue, by
        ' default.
        Dim continueItem As ListItem = __BuildControl__control108()
        Dim stopItem, stopAfterCourseItem As ListItem
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(continueItem)
        stopItem = __BuildControl__control109()
        parser.AddParsedSubObject(stopItem)
        stopAfterCourseItem = __BuildControl__control110()
        parser.AddParsedSubObject(stopAfterCourseItem)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control111() As HtmlInputCheckBox
        Dim ctrl As New HtmlInputCheckBox()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        ctrl.ID = "chk_FooterMark"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "jumpFocusToNext")
        ' Checked and Disabled together show a tick the user cannot change. Because browsers omit
        ' disabled fields from a form post, the tick itself is not sent back.
        ctrl.Checked = True
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "11")
        Return ctrl
    End Function

    ''' <summary>
    ''' Unlike the mark box, this one starts unticked and enabled, and with tabindex 12 it comes
    ''' last in the footer's tab order.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control112() As HtmlInputCheckBox
        Dim ctrl As New HtmlInputCheckBox()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        ctrl.ID = "chk_FooterExtrMed"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "jumpFocusToNext")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "12")
        Return ctrl
    End Function

End Class
End Namespace
