Option Explicit On


Namespace ASP
Partial Public Class ns_drugscheduling_aspx
    Inherits Global.NS_DrugScheduling

    ''' <summary>
    ''' Builds one of the hidden inputs that each Repeater row gets. It only sets the control's
    ''' identity and wires its DataBinding event; the row's value is filled in later by the matching
    ''' handler below. With Just My Code on, DebuggerNonUserCode makes the debugger step over this
    ''' method.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control34() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ' Ties the control to this page as its owning template, so anything resolved through
        ' TemplateControl refers to this page and not to the container that later hosts the
        ' control.
        ctrl.TemplateControl = Me
        ' Sets the type attribute through the generic attribute interface, so the rendered element
        ' is an input of type hidden.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' Each row gets its own instance with this same ID. The RepeaterItem is the naming
        ' container, so server code finds a row's copy with item.FindControl("hdnDosageDSCode"),
        ' and the rendered client id is prefixed per row. Renaming the ID breaks every lookup that
        ' uses this string.
        ctrl.ID = "hdnDosageDSCode"
        ' Value is assigned only when DataBind reaches this control. If the rows are rebuilt
        ' without a DataBind call, the handler does not run and nothing here sets Value.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control34
        Return ctrl
    End Function

    ''' <summary>
    ''' Runs during DataBind for one row. It reaches the row through BindingContainer, reads the
    ''' DosageDSCode column of that row's data item and stores it as the hidden field's value, so
    ''' each rendered row carries its own code.
    ''' </summary>
    Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        ' The sender is the control the builder above attached this handler to, so the cast
        ' matches the type that builder creates.
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        ' BindingContainer is the RepeaterItem the template was instantiated in. If this control
        ' were ever bound inside another kind of container, the cast would throw
        ' InvalidCastException.
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' DataItem is typed Object, so the ("DosageDSCode") lookup is late-bound to the item's
        ' default indexer. Convert.ToString turns Nothing and DBNull into an empty string, and it
        ' formats numbers with the current culture: a decimal 2.5 becomes "2,5" under a culture
        ' whose decimal separator is a comma.
        target.Value = System.Convert.ToString(container.DataItem("DosageDSCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Same pattern as above for the hidden field that carries the row's DosageTime column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control35() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDosageTime"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control35
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies DosageTime from the current row into hdnDosageTime when the row is bound.
    ''' </summary>
    Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' If DosageTime holds a Date, the text follows the current culture's date and time
        ' pattern. Parsing it back under a different culture can fail or swap day and month.
        target.Value = System.Convert.ToString(container.DataItem("DosageTime"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hidden field for the row's DosageQty column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control36() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDosageQty"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control36
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies DosageQty for the current row; the handler is shared by no other control.
    ''' </summary>
    Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The quantity is written with the current culture's decimal separator. Code that reads
        ' hdnDosageQty and converts it back to a number relies on the same culture being in
        ' effect.
        target.Value = System.Convert.ToString(container.DataItem("DosageQty"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds hdnRoute, the first of a pair with hdnRouteCode below.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control37() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' hdnRoute carries the Route column and hdnRouteCode the RouteCode column of the same row.
        ' The two are bound independently, so each can be changed without touching the other.
        ctrl.ID = "hdnRoute"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control37
        Return ctrl
    End Function

    ''' <summary>
    ''' Binds the Route column of the row being bound.
    ''' </summary>
    Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("Route"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds hdnRouteCode, the second field of the route pair.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control38() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnRouteCode"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control38
        Return ctrl
    End Function

    ''' <summary>
    ''' Binds the RouteCode column; an empty or null code renders as an empty value.
    ''' </summary>
    Public Sub __DataBinding__control38(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("RouteCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hidden field for the row's Time column, which is a separate column from
    ''' DosageTime.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control39() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnTime"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control39
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies the Time column into hdnTime; date values follow the current culture, as with
    ''' DosageTime.
    ''' </summary>
    Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("Time"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds hdnRemark, paired with hdnRemarkCode below.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control40() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' The control ID is singular while the column it binds is "Remarks", so a search for one
        ' name will not find the other.
        ctrl.ID = "hdnRemark"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control40
        Return ctrl
    End Function

    ''' <summary>
    ''' Reads the Remarks column, plural, for the current row.
    ''' </summary>
    Public Sub __DataBinding__control40(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("Remarks"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds hdnRemarkCode for the row's RemarksCode column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control41() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnRemarkCode"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control41
        Return ctrl
    End Function

    Public Sub __DataBinding__control41(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' As with hdnRemark, the ID says RemarkCode but the column read is "RemarksCode".
        target.Value = System.Convert.ToString(container.DataItem("RemarksCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hidden field for the row's Day column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control42() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDay"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control42
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies Day from the current row; a numeric Day is formatted with the current culture.
    ''' </summary>
    Public Sub __DataBinding__control42(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("Day"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hidden field for the row's PeriodType column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control43() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPeriodType"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control43
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies PeriodType from the current row into hdnPeriodType.
    ''' </summary>
    Public Sub __DataBinding__control43(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("PeriodType"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hidden field for the row's Total column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control44() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnTotal"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control44
        Return ctrl
    End Function

    Public Sub __DataBinding__control44(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' A numeric Total is converted with the current culture, so its decimal separator depends
        ' on the request's culture.
        target.Value = System.Convert.ToString(container.DataItem("Total"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hidden field for the row's Status column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control45() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnStatus"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control45
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies Status from the current row into hdnStatus.
    ''' </summary>
    Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("Status"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hidden field for the row's Mark column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control46() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnMark"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control46
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies Mark from the current row into hdnMark.
    ''' </summary>
    Public Sub __DataBinding__control46(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("Mark"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds hdnExternal, which binds the External column. It is distinct from hdnExternalMedicine
    ''' further down.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control47() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnExternal"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control47
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies External from the current row.
    ''' </summary>
    Public Sub __DataBinding__control47(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("External"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hidden field for the row's OnceOnly column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control48() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnOnceOnly"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control48
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies OnceOnly from the current row into hdnOnceOnly.
    ''' </summary>
    Public Sub __DataBinding__control48(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("OnceOnly"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds hdnExternalMedicine. The same column also decides the red E marker in the
    ''' serial-number literal below.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control49() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnExternalMedicine"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control49
        Return ctrl
    End Function

    ''' <summary>
    ''' Copies ExternalMedicine into the hidden field. The serial-number literal reads the same
    ''' column, so the field and the visible marker always come from the same row value.
    ''' </summary>
    Public Sub __DataBinding__control49(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("ExternalMedicine"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the literal holding the row's serial number and the end of its table cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control50() As System.Web.UI.DataBoundLiteralControl
        ' The arguments (2, 1) mean two static strings and one data-bound string. They render in
        ' the order static 0, bound 0, static 1.
        Dim ctrl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                                        ")
        ' Static string 1 closes the td, so this literal supplies the end of a cell in the row's
        ' markup. Changing it alters the row's table structure.
        ctrl.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control50
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the single bound slot of the serial-number literal during DataBind, combining two
    ''' columns of the current row.
    ''' </summary>
    Public Sub __DataBind__control50(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Trace: Slno 3 with ExternalMedicine "Y" yields "3<span ...> E </span>", and with "N"
        ' yields "3". The span is emitted as markup, so the marker shows red and bold. Both the &
        ' concatenation and the comparison with "Y" are late-bound because DataItem is Object. IIf
        ' evaluates both branches, which here are constant strings.
        target.SetDataBoundString(0, System.Convert.ToString(container.DataItem("Slno") & IIf(container.DataItem("ExternalMedicine") = "Y", "<span style='color:red;text-align:right;font-weight:bold;'> E </span>", ""), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds the literal for the generic-name cell: leading whitespace, the bound name, then
    ''' trailing whitespace.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control52() As System.Web.UI.DataBoundLiteralControl
        Dim ctrl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(2, 1)
        ctrl.SetStaticString(0, vbCrLf & "                                        ")
        ' Unlike the serial-number literal, these static strings hold no closing tag, because the
        ' enclosing HtmlTableCell renders its own td tags.
        ctrl.SetStaticString(1, vbCrLf & "                                    ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control52
        Return ctrl
    End Function

    ''' <summary>
    ''' Puts the row's GenericName into slot 0, between the two whitespace strings.
    ''' </summary>
    Public Sub __DataBind__control52(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.SetDataBoundString(0, System.Convert.ToString(container.DataItem("GenericName"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds the tdGenericName cell and puts the generic-name literal inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control51() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim cell As System.Web.UI.HtmlControls.HtmlTableCell = New System.Web.UI.HtmlControls.HtmlTableCell("td")
        cell.TemplateControl = Me
        cell.ID = "tdGenericName"
        ' The style lets long names wrap and break inside words rather than widen the column.
        CType(cell, System.Web.UI.IAttributeAccessor).SetAttribute("style", "white-space: normal;word-break: break-word;")
        ' Calling the literal builder here gives every instantiated row its own literal.
        Dim literal As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control52()
        Dim parser As System.Web.UI.IParserAccessor = cell
        ' AddParsedSubObject adds the literal to the cell's Controls. The cell's DataBind then
        ' reaches the literal and fires its handler.
        parser.AddParsedSubObject(literal)
        Return cell
    End Function

    ''' <summary>
    ''' Builds the literal for the brand cell, with the same whitespace-only static strings as the
    ''' generic-name literal.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control54() As System.Web.UI.DataBoundLiteralControl
        Dim ctrl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(2, 1)
        ctrl.SetStaticString(0, vbCrLf & "                                        ")
        ctrl.SetStaticString(1, vbCrLf & "                                    ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control54
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the brand cell's literal with the current row's data.
    ''' </summary>
    Public Sub __DataBind__control54(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The cell is named tdBrandName, but the column bound is MedName.
        target.SetDataBoundString(0, System.Convert.ToString(container.DataItem("MedName"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds tdBrandName the same way as tdGenericName, with the same wrapping style.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control53() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim cell As System.Web.UI.HtmlControls.HtmlTableCell = New System.Web.UI.HtmlControls.HtmlTableCell("td")
        cell.TemplateControl = Me
        cell.ID = "tdBrandName"
        CType(cell, System.Web.UI.IAttributeAccessor).SetAttribute("style", "white-space: normal;word-break: break-word;")
        ' The MedName literal becomes the cell's only child, so binding the cell binds the
        ' literal.
        Dim literal As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control54()
        Dim parser As System.Web.UI.IParserAccessor = cell
        parser.AddParsedSubObject(literal)
        Return cell
    End Function

    ''' <summary>
    ''' Builds the literal for the row's strength text, with whitespace-only static strings.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control56() As System.Web.UI.DataBoundLiteralControl
        Dim ctrl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(2, 1)
        ctrl.SetStaticString(0, vbCrLf & "                                        ")
        ctrl.SetStaticString(1, vbCrLf & "                                    ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control56
        Return ctrl
    End Function

    ''' <summary>
    ''' Puts the current row's MedStrength column into the literal's single bound slot.
    ''' </summary>
    Public Sub __DataBind__control56(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Convert.ToString with the current culture means a numeric strength shows the current
        ' culture's decimal separator, and a null strength renders as an empty string.
        target.SetDataBoundString(0, System.Convert.ToString(container.DataItem("MedStrength"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub
End Class
End Namespace
