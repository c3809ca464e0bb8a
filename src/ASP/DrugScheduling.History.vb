' Builds the control trees for two repeater tables of drug schedules (a history table and a
' today's-schedule table), plus a scrollable advice panel, a script-driven view button and a save
' button. Each repeater gets header, item and footer templates as compiled builder delegates, and
' the item builder runs once per data row. For each row it calls small builder functions, each of
' which returns a fresh control with a DataBinding handler attached. When the repeater binds, each
' handler casts its binding container to the RepeaterItem and reads named columns from its
' DataItem into hidden-field values, text slots, icons, button arguments and visibility. Those
' column lookups are late-bound, which Option Strict Off permits, and both repeaters share one
' footer that closes the table.
Option Strict Off
Option Explicit On
Imports System.Web.UI

Namespace ASP
Partial Public Class ns_drugscheduling_aspx
    Inherits Global.NS_DrugScheduling

    ''' <summary>
    ''' Item template for the history repeater, run once per data row. Children are appended in
    ''' render order, so the sequence of AddParsedSubObject calls is the HTML order of the row.
    ''' Hidden fields, the text literal and the continue button come before the literal that closes
    ''' a cell; the stop button, approval icons and approval codes sit in the narrow cell after it.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control139(ByVal __ctrl As Control)
        ' The container arrives as a plain Control; the parser interface is what lets child
        ' controls and literal markup be appended one after another.
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        ' Opens the row and its first cell; the matching closing tags come from later literals, so
        ' dropping or reordering a literal unbalances the row's HTML.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td>" & vbCrLf & "                                            "))
        
        ' Each builder call constructs a new control, so every repeater item owns its instances.
        ' RepeaterItem is a naming container, so a child ID may repeat across rows and still be
        ' unique on the page.
        Dim hdnRowNumber As System.Web.UI.HtmlControls.HtmlInputHidden
        hdnRowNumber = __BuildControl__control140
        __parser.AddParsedSubObject(hdnRowNumber)
        
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        
        Dim hdnDBSlno As System.Web.UI.HtmlControls.HtmlInputHidden
        hdnDBSlno = __BuildControl__control141
        __parser.AddParsedSubObject(hdnDBSlno)
        
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        
        Dim hdnMedCode As System.Web.UI.HtmlControls.HtmlInputHidden
        hdnMedCode = __BuildControl__control142
        __parser.AddParsedSubObject(hdnMedCode)
        
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        
        Dim hdnMedDesc As System.Web.UI.HtmlControls.HtmlInputHidden
        hdnMedDesc = __BuildControl__control143
        __parser.AddParsedSubObject(hdnMedDesc)
        
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        
        Dim hdnScheduleDate As System.Web.UI.HtmlControls.HtmlInputHidden
        hdnScheduleDate = __BuildControl__control144
        __parser.AddParsedSubObject(hdnScheduleDate)
        
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        
        Dim hdnExternalMedicine As System.Web.UI.HtmlControls.HtmlInputHidden
        hdnExternalMedicine = __BuildControl__control145
        __parser.AddParsedSubObject(hdnExternalMedicine)
        
        Dim ltrlSchHistoryResult As System.Web.UI.DataBoundLiteralControl
        ltrlSchHistoryResult = __BuildControl__control146
        __parser.AddParsedSubObject(ltrlSchHistoryResult)
        
        ' Continue button; __DataBinding__control147 sets its command argument from RowNo and its
        ' visibility from PDC_COMPLETED.
        Dim ExtrFoodBtnEdit As System.Web.UI.WebControls.ImageButton
        ExtrFoodBtnEdit = __BuildControl__control147
        __parser.AddParsedSubObject(ExtrFoodBtnEdit)
        
        ' Closes the current cell and opens a 1px-wide centred cell, so the cell is only as wide
        ' as the icons it holds.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""padding-left: 2px; width: " & _
                "1px;text-align: center;"">" & vbCrLf & "                                            "))
        
        ' Stop button, first in the narrow cell; it is bound under the same condition as the
        ' continue button.
        Dim ExtrFoodBtnCancel As System.Web.UI.WebControls.ImageButton
        ExtrFoodBtnCancel = __BuildControl__control148
        __parser.AddParsedSubObject(ExtrFoodBtnCancel)
        
        ' Approval icons, then the raw Approved and Rejected codes in hidden inputs, so each row's
        ' codes are posted back with the form.
        Dim ltrlApproved As System.Web.UI.DataBoundLiteralControl
        ltrlApproved = __BuildControl__control149
        __parser.AddParsedSubObject(ltrlApproved)
        
        Dim hdnApproved As System.Web.UI.HtmlControls.HtmlInputHidden
        hdnApproved = __BuildControl__control150
        __parser.AddParsedSubObject(hdnApproved)
        
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        
        Dim hdnRejected As System.Web.UI.HtmlControls.HtmlInputHidden
        hdnRejected = __BuildControl__control151
        __parser.AddParsedSubObject(hdnRejected)
        
        ' Closes the narrow cell and the row; the trailing whitespace sits before the next item or
        ' the footer.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                "))
        
    End Sub
    
    ''' <summary>
    ''' Footer template shared by both repeaters. It only emits the closing &lt;/table&gt;, so each
    ''' repeater's header must have opened a table for the markup to balance.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control152(ByVal __ctrl As Control)
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </table>" & vbCrLf & "                                "))
        
    End Sub
    
    ''' <summary>
    ''' Header template of today's-schedule repeater. Its markup comes from
    ''' CreateResourceBasedLiteralControl reading the page's resource data rather than from a string
    ''' written out here.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control153(ByVal __ctrl As Control)
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6897, 2237, True))
        
    End Sub
    
    ''' <summary>
    ''' Today's hidden field for the row number. Every call returns a new input and attaches the
    ''' handler that fills its value.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control155() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnRowNumber"
        ' The value is assigned only when the item data binds, not when the control is built.
        AddHandler __ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control155)
        Return __ctrl
    End Function
    
    ''' <summary>
    ''' Fills hdnRowNumber from RowNo. Convert.ToString with CurrentCulture formats numbers and
    ''' dates by the request thread's culture, and a DBNull column becomes an empty string.
    ''' </summary>
    Public Sub __DataBinding__control155(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        ' The cast assumes this control sits directly in a repeater item, as in today's schedule's
        ' item template.
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' DataItem(...) is a late-bound lookup by column name, so a misspelt or renamed column is
        ' only found at run time.
        __ctrl.Value = System.Convert.ToString(Container.DataItem("RowNo"), System.Globalization.CultureInfo.CurrentCulture)
        
    End Sub
    
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control156() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnDBSlno"
        AddHandler __ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control156)
        Return __ctrl
    End Function
    
    ''' <summary>
    ''' Same pattern as the row-number field, copying PDC_SLNO into hdnDBSlno.
    ''' </summary>
    Public Sub __DataBinding__control156(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        __ctrl.Value = System.Convert.ToString(Container.DataItem("PDC_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
        
    End Sub
    
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control157() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnMedCode"
        AddHandler __ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control157)
        Return __ctrl
    End Function
    
    ''' <summary>
    ''' Copies IT_CODE into hdnMedCode for the row.
    ''' </summary>
    Public Sub __DataBinding__control157(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        __ctrl.Value = System.Convert.ToString(Container.DataItem("IT_CODE"), System.Globalization.CultureInfo.CurrentCulture)
        
    End Sub
    
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control158() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnMedDesc"
        AddHandler __ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control158)
        Return __ctrl
    End Function
    
    ''' <summary>
    ''' Copies ITC_DESC into hdnMedDesc; the same column also appears as visible text in slot 2 of
    ''' both row literals.
    ''' </summary>
    Public Sub __DataBinding__control158(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        __ctrl.Value = System.Convert.ToString(Container.DataItem("ITC_DESC"), System.Globalization.CultureInfo.CurrentCulture)
        
    End Sub
    
    ''' <summary>
    ''' Fills fifteen bound slots, 0 to 14, for the history row's text. A slot index fixes where its
    ''' value lands between the literal's static strings, so inserting a column means shifting every
    ''' later index. Compared with today's literal, slot 6 adds PDD_DATE_TIME and slot 13 adds a
    ''' status icon.
    ''' </summary>
    Public Sub __DataBind__control146(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        __ctrl.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("RowNo"), System.Globalization.CultureInfo.CurrentCulture))
        __ctrl.SetDataBoundString(1, System.Convert.ToString(Container.DataItem("CMC_DESC"), System.Globalization.CultureInfo.CurrentCulture))
        __ctrl.SetDataBoundString(2, System.Convert.ToString(Container.DataItem("ITC_DESC"), System.Globalization.CultureInfo.CurrentCulture))
        __ctrl.SetDataBoundString(3, System.Convert.ToString(Container.DataItem("OTHER_DESC"), System.Globalization.CultureInfo.CurrentCulture))
        __ctrl.SetDataBoundString(4, System.Convert.ToString(Container.DataItem("ScheduleStartDate"), System.Globalization.CultureInfo.CurrentCulture))
        __ctrl.SetDataBoundString(5, System.Convert.ToString(Container.DataItem("ScheduleEndDate"), System.Globalization.CultureInfo.CurrentCulture))
        __ctrl.SetDataBoundString(6, System.Convert.ToString(Container.DataItem("PDD_DATE_TIME"), System.Globalization.CultureInfo.CurrentCulture))
        __ctrl.SetDataBoundString(7, System.Convert.ToString(Container.DataItem("PDN_DAYS"), System.Globalization.CultureInfo.CurrentCulture))
        __ctrl.SetDataBoundString(8, System.Convert.ToString(Container.DataItem("PeriodTypeDesc"), System.Globalization.CultureInfo.CurrentCulture))
        __ctrl.SetDataBoundString(9, System.Convert.ToString(Container.DataItem("PDN_QTY"), System.Globalization.CultureInfo.CurrentCulture))
        __ctrl.SetDataBoundString(10, System.Convert.ToString(Container.DataItem("PDN_GIVQTY"), System.Globalization.CultureInfo.CurrentCulture))
        __ctrl.SetDataBoundString(11, System.Convert.ToString(Container.DataItem("ScheduledBy"), System.Globalization.CultureInfo.CurrentCulture))
        __ctrl.SetDataBoundString(12, System.Convert.ToString(Container.DataItem("PTC_GIVENBY"), System.Globalization.CultureInfo.CurrentCulture))
        ' IIf evaluates both image strings and returns one. PDC_COMPLETED "N" gives the Continue
        ' image; any other value, for example "Y", gives the Stopped image. The = comparison is
        ' late-bound under Option Strict Off.
        __ctrl.SetDataBoundString(13, System.Convert.ToString(IIf(Container.DataItem("PDC_COMPLETED") = "N", "<img src='../Img/Cute-Ball-Go-icon.png' alt='' title='Continue'  style='padding: 2px;width:16px;Height:16px;'>", "<img src='../Img/Stop_Hand_Octagon.png' alt='' title='Stopped'  style='padding: 0px;cursor: pointer;width:16px;Height:16px;'>"), System.Globalization.CultureInfo.CurrentCulture))
        ' Brought-drug badge: PDC_BROUGHTDRUG "Y" renders an orange BD span, and anything else
        ' leaves the slot empty. Bound strings are written without HTML encoding, so this markup
        ' must stay well-formed.
        __ctrl.SetDataBoundString(14, System.Convert.ToString(IIf(Container.DataItem("PDC_BROUGHTDRUG") = "Y", "<span class='Legend LGShadow Priority' title='Brought Drug' style='float:none;background-color:rgba(243,101,5,1);color:white;width:16px;height:16px;font-size:8px;font-weight:bold;padding:2px;'>BD</span>", ""), System.Globalization.CultureInfo.CurrentCulture))
        
    End Sub
    
    ''' <summary>
    ''' Continue button builder, called by both item templates. ApplyStyleSheetSkin applies the
    ''' page's stylesheet theme first, and the properties set after it override any skin values.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control147() As System.Web.UI.WebControls.ImageButton
        Dim __ctrl As New System.Web.UI.WebControls.ImageButton
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ImageUrl = "../Img/Reschedule.jpg"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 2px; width: 16px; height: 16px;")
        ' The ImageButton's command bubbles up as a repeater item command; CommandName ReSchedule
        ' plus RowNo as argument is how a click identifies its action and row.
        __ctrl.CommandName = "ReSchedule"
        __ctrl.CssClass = "NewButton"
        __ctrl.ID = "ExtrFoodBtnEdit"
        __ctrl.ToolTip = "Continue Schedule"
        AddHandler __ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control147)
        Return __ctrl
    End Function
    
    ''' <summary>
    ''' Binds the continue button: RowNo becomes the command argument, and the button shows only for
    ''' rows whose PDC_COMPLETED is "N".
    ''' </summary>
    Public Sub __DataBinding__control147(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.WebControls.ImageButton
        __ctrl = CType(sender, System.Web.UI.WebControls.ImageButton)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        __ctrl.CommandArgument = System.Convert.ToString(Container.DataItem("RowNo"), System.Globalization.CultureInfo.CurrentCulture)
        ' IIf yields the string "True" or "False", which CType converts to Boolean. For example,
        ' "Y" gives "False". Invisible controls are not rendered, so a stopped row offers neither
        ' continue nor stop.
        __ctrl.Visible = CType(IIf(Container.DataItem("PDC_COMPLETED") = "N", "True", "False"), Boolean)
        
    End Sub
    
    ''' <summary>
    ''' Stop button builder, also called by both item templates; the same skin-then-override order
    ''' applies.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control148() As System.Web.UI.WebControls.ImageButton
        Dim __ctrl As New System.Web.UI.WebControls.ImageButton
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "ExtrFoodBtnCancel"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Stop")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 0px; cursor: pointer;")
        __ctrl.CssClass = "NewButton"
        __ctrl.ImageUrl = "../Img/Stop_Hand_Octagon.png"
        __ctrl.ToolTip = "Stop"
        ' CommandName StopItem tells this button apart from ReSchedule in the repeater's item
        ' command; both buttons send RowNo as the argument.
        __ctrl.CommandName = "StopItem"
        AddHandler __ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control148)
        Return __ctrl
    End Function
    
    ''' <summary>
    ''' Mirrors the continue button's binding, so the two buttons always appear or disappear
    ''' together for a row.
    ''' </summary>
    Public Sub __DataBinding__control148(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.WebControls.ImageButton
        __ctrl = CType(sender, System.Web.UI.WebControls.ImageButton)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        __ctrl.CommandArgument = System.Convert.ToString(Container.DataItem("RowNo"), System.Globalization.CultureInfo.CurrentCulture)
        __ctrl.Visible = CType(IIf(Container.DataItem("PDC_COMPLETED") = "N", "True", "False"), Boolean)
        
    End Sub
    
    ''' <summary>
    ''' Approval icon literal with three static strings and two bound slots. It renders in the order
    ''' static 0, slot 0, static 1, slot 1, static 2.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control149() As System.Web.UI.DataBoundLiteralControl
        Dim __ctrl As New System.Web.UI.DataBoundLiteralControl(3, 2)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                                ")
        __ctrl.SetStaticString(1, vbCrLf & "                                               ")
        __ctrl.SetStaticString(2, vbCrLf & "                                                ")
        AddHandler __ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBind__control149)
        Return __ctrl
    End Function
    
    ''' <summary>
    ''' Chooses approval icons for a brought-in drug; any row whose PDC_BROUGHTDRUG is not "Y" gets
    ''' both slots empty.
    ''' </summary>
    Public Sub __DataBind__control149(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl
        __ctrl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Slot 0: an Approved code of "C" shows the Approved image. VB's And does not
        ' short-circuit, so both column lookups run on every row.
        __ctrl.SetDataBoundString(0, System.Convert.ToString(IIf(Container.DataItem("Approved") = "C" And Container.DataItem("PDC_BROUGHTDRUG") = "Y", "<img src='../Img/Approved.png' alt='' title='Approved'  style='padding: 0px;cursor: pointer;width:14px;Height:14px;float: left;'>", ""), System.Globalization.CultureInfo.CurrentCulture))
        ' Slot 1 tests Rejected "Y" first and shows the Rejected image; otherwise an Approved code
        ' of "Y" shows Approval Pending. For example, Approved "Y", Rejected "N" and drug "Y"
        ' leave slot 0 empty and show Approval Pending. Approved "C" with Rejected "Y" shows both
        ' the Approved and the Rejected images.
        __ctrl.SetDataBoundString(1, System.Convert.ToString(IIf(Container.DataItem("Rejected") = "Y" And Container.DataItem("PDC_BROUGHTDRUG") = "Y", "<img src='../Img/Rejected.png' alt='' title='Rejected by Pharmacist'  style='padding: 0px;cursor: pointer;width:16px;Height:16px;'>", IIf(Container.DataItem("Approved") = "Y" And Container.DataItem("PDC_BROUGHTDRUG") = "Y", "<img src='../Img/ApprovalReq.png' alt='' title='Approval Pending'  style='padding: 0px;cursor: pointer;width:16px;Height:16px;'>", "")), System.Globalization.CultureInfo.CurrentCulture))
        
    End Sub
    
    ''' <summary>
    ''' hdnApproved keeps the raw Approved code beside its icon, so the code is posted with the
    ''' form.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control150() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnApproved"
        AddHandler __ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control150)
        Return __ctrl
    End Function
    
    Public Sub __DataBinding__control150(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        __ctrl.Value = System.Convert.ToString(Container.DataItem("Approved"), System.Globalization.CultureInfo.CurrentCulture)
        
    End Sub
    
    ''' <summary>
    ''' hdnRejected likewise holds the raw Rejected code for the row.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control151() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnRejected"
        AddHandler __ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control151)
        Return __ctrl
    End Function
    
    Public Sub __DataBinding__control151(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        __ctrl.Value = System.Convert.ToString(Container.DataItem("Rejected"), System.Globalization.CultureInfo.CurrentCulture)
        
    End Sub
    
    ''' <summary>
    ''' Creates the history repeater and stores it in rptr_History before setting templates, so page
    ''' code reaches this instance. Templates are CompiledTemplateBuilder delegates, so nothing
    ''' inside them is built until the repeater instantiates a header, item or footer.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlrptr_History() As System.Web.UI.WebControls.Repeater
        Dim __ctrl As New System.Web.UI.WebControls.Repeater
        Me.rptr_History = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control138)
        __ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control139)
        __ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control152)
        __ctrl.ID = "rptr_History"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Builds one row of today's schedule: the row's keys in hidden fields, its text, the continue button,
    ''' then the stop button, the approval icons and the approval codes in the last cell. The history row's
    ''' buttons, icons and fields serve here as well: their bindings read the same columns.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control154(ByVal __ctrl As Control)
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        ' Opens the row and a left-aligned first cell. That cell holds the hidden fields and the
        ' literal's first slot, RowNo; the literal's next static string closes it.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td style=""text-align: left;"">"))
        __parser.AddParsedSubObject(__BuildControl__control155)
        __parser.AddParsedSubObject(__BuildControl__control156)
        __parser.AddParsedSubObject(__BuildControl__control157)
        __parser.AddParsedSubObject(__BuildControl__control158)
        ' Builders 144 and 145 are also called by the history item template; each call still
        ' yields a new control.
        __parser.AddParsedSubObject(__BuildControl__control144)
        __parser.AddParsedSubObject(__BuildControl__control145)
        ' Today's text literal opens the remaining cells itself and ends with an opened cell,
        ' which the continue button added next falls into.
        __parser.AddParsedSubObject(__BuildControl__control159)
        __parser.AddParsedSubObject(__BuildControl__control147)
        ' Closes the continue button's cell and opens the cell for the stop button, icons and
        ' codes; unlike the history row, this cell has no fixed width or centring.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""padding-left: 2px;"">"))
        __parser.AddParsedSubObject(__BuildControl__control148)
        __parser.AddParsedSubObject(__BuildControl__control149)
        __parser.AddParsedSubObject(__BuildControl__control150)
        __parser.AddParsedSubObject(__BuildControl__control151)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>"))

    End Sub

    ''' <summary>
    ''' Today's row literal interleaves 14 static strings and 13 bound slots in the order static 0,
    ''' slot 0, static 1, up to slot 12 and then static 13. Every static string from index 1 closes
    ''' a cell and opens the next, except static 7.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control159() As System.Web.UI.DataBoundLiteralControl
        Dim __ctrl As New System.Web.UI.DataBoundLiteralControl(14, 13)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                            ")
        __ctrl.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""DescColoum"" style=""text-align: left;white-space:normal;"">")
        __ctrl.SetStaticString(2, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""DescColoum"" style=""text-align: left;white-space:normal;"">")
        __ctrl.SetStaticString(3, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left;"">")
        __ctrl.SetStaticString(4, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left;"">")
        __ctrl.SetStaticString(5, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left;"">")
        __ctrl.SetStaticString(6, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left;"">")
        ' Static 7 is a lone space, so days and period type share one cell. For example, PDN_DAYS
        ' 5 and PeriodTypeDesc "Days" render as "5 Days".
        __ctrl.SetStaticString(7, " ")
        __ctrl.SetStaticString(8, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;"">")
        ' The cells opened by statics 9 and 11 are display:none, so PDN_GIVQTY and PTC_GIVENBY
        ' reach the HTML but are not shown.
        __ctrl.SetStaticString(9, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;display:none;"">")
        __ctrl.SetStaticString(10, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left;padding-left:1%;"">")
        __ctrl.SetStaticString(11, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;display:none"">")
        __ctrl.SetStaticString(12, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;"">")
        ' The final static string opens the cell that receives the continue button.
        __ctrl.SetStaticString(13, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""padding-left: 2px;"">")
        AddHandler __ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBind__control159)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills the 13 slots: indexes 0 to 11 come from the column array in order, and slot 12 takes
    ''' the BD badge. Unlike the history literal, this one has no PDD_DATE_TIME and no status icon.
    ''' </summary>
    Public Sub __DataBind__control159(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Dim Container As System.Web.UI.WebControls.RepeaterItem = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Array order is slot order. Adding a column here also needs a new static string and
        ' higher counts in the literal's constructor, or the slot index goes out of range.
        Dim columns() As String = {"RowNo", "CMC_DESC", "ITC_DESC", "OTHER_DESC", "ScheduleStartDate", "ScheduleEndDate", "PDN_DAYS", "PeriodTypeDesc", "PDN_QTY", "PDN_GIVQTY", "ScheduledBy", "PTC_GIVENBY"}
        For index As Integer = 0 To columns.Length - 1
            __ctrl.SetDataBoundString(index, System.Convert.ToString(Container.DataItem(columns(index)), System.Globalization.CultureInfo.CurrentCulture))
        Next
        ' columns.Length is 12, the last slot index; the badge carries the same content as the
        ' history badge.
        __ctrl.SetDataBoundString(columns.Length, System.Convert.ToString(IIf(Container.DataItem("PDC_BROUGHTDRUG") = "Y", "<span class='Legend LGShadow Priority' title='Brought Drug' style='float:none;background-color:rgba(243,101,5,1);color:white;padding: 2px; width: 16px; height: 16px;font-size:8px;font-weight:bold;'>BD</span>", ""), System.Globalization.CultureInfo.CurrentCulture))

    End Sub

    ''' <summary>
    ''' Creates today's repeater and stores it in rptr_TableScheduledToday. It shares the footer
    ''' builder with the history repeater but has its own header and item templates.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlrptr_TableScheduledToday() As System.Web.UI.WebControls.Repeater
        Dim __ctrl As New System.Web.UI.WebControls.Repeater
        Me.rptr_TableScheduledToday = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control153)
        __ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control154)
        __ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control152)
        __ctrl.ID = "rptr_TableScheduledToday"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Scrollable panel that holds only whitespace as built. Its 140px max-height with overflow-y
    ''' auto adds a vertical scrollbar once its content grows past that height.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControldivOtherAdviceData() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divOtherAdviceData = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "divOtherAdviceData"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100%; max-height: 140px; overflow-y: auto;")
        CType(__ctrl, System.Web.UI.IParserAccessor).AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' HTML input button stored in ViewButton. Its onclick runs the DisplayPreviousEntryView
    ''' script, and it starts hidden by display:none.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlViewButton() As System.Web.UI.HtmlControls.HtmlInputButton
        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputButton
        Me.ViewButton = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
        __ctrl.ID = "ViewButton"
        __ctrl.Value = "View Previous"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onclick", "DisplayPreviousEntryView()")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", " height: 30px; width: 100px; display: none")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Save button stored in btSave; as a WebControls Button it renders a submit input by default.
    ''' Its class and style are set as raw attributes after the skin is applied.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtSave() As System.Web.UI.WebControls.Button
        Dim __ctrl As New System.Web.UI.WebControls.Button
        Me.btSave = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "btSave"
        __ctrl.Text = "Save[Alt+S]"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", " height: 30px; width: 100px;")
        Return __ctrl
    End Function

End Class
End Namespace
