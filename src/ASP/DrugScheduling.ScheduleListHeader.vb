Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
Partial Public Class ns_drugscheduling_aspx
    Inherits Global.NS_DrugScheduling

    ''' <summary>
    ''' This builder and the next four assign the new control to a page member of the same name
    ''' before returning it, so page code can use hdn_PDC_SLNO and the others directly. The
    ''' row-level hidden fields further down get no such member and must be found by ID.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdn_PDC_SLNO() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ' The member is set before ID and the other properties, so it already points at the same
        ' instance that is configured below and returned.
        hdn_PDC_SLNO = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_PDC_SLNO"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdn_IT_CODE() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdn_IT_CODE = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_IT_CODE"
        Return ctrl
    End Function

    ''' <summary>
    ''' Like hdn_PDC_SLNO, hdn_PDD_DATE is reachable through its member but is given no value here,
    ''' so it renders empty until page code sets it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdn_PDD_DATE() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdn_PDD_DATE = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_PDD_DATE"
        Return ctrl
    End Function

    ''' <summary>
    ''' hdn_ExtMedicine is separate from the footer's hdnFootExternalMedicine, which has no page
    ''' member and can be reached only by ID.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdn_ExtMedicine() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdn_ExtMedicine = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_ExtMedicine"
        Return ctrl
    End Function

    ''' <summary>
    ''' hdnDisconReason follows the same pattern, but its ID drops the underscore the other four
    ''' use, so lookups must match it exactly.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnDisconReason() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnDisconReason = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDisconReason"
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds a th header cell, not td, for the Generic Name column. The six header cells built
    ''' here declare widths of 10, 14, 9, 5, 5 and 10 percent, 53 percent in all.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control12() As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("th")
        cell.TemplateControl = Me
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 10%; text-align: left")
        cell.ID = "thGenericName"
        Dim parser As IParserAccessor = cell
        ' The heading text and the trailing line break share one literal, so this literal is the
        ' cell's only child.
        parser.AddParsedSubObject(New LiteralControl("Generic Name" & vbCrLf & "                                        "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control13() As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("th")
        cell.TemplateControl = Me
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 14%; text-align: left")
        cell.ID = "thBrandName"
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl("Brand Name" & vbCrLf & "                                        "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("th")
        cell.TemplateControl = Me
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 9%; text-align: left")
        cell.ID = "thStrength"
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl("Strength" & vbCrLf & "                                        "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("th")
        cell.TemplateControl = Me
        ' border-box makes the 4px right padding count inside the 5% width instead of adding to
        ' it.
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 5%; text-align: left; padding-right: 4px;box-sizing: border-box;")
        cell.ID = "thDosage"
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl("Dosage" & vbCrLf & "                                        "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control16() As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("th")
        cell.TemplateControl = Me
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 5%; text-align: left")
        cell.ID = "thUOM"
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl("UOM" & vbCrLf & "                                        "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As HtmlTableCell
        Dim cell As HtmlTableCell = New HtmlTableCell("th")
        cell.TemplateControl = Me
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 10%; text-align: left")
        cell.ID = "thPeriod"
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl("Period" & vbCrLf & "                                        "))
        Return cell
    End Function

    ''' <summary>
    ''' Fills the container passed in rather than returning a control. It appends a resource
    ''' literal, five header cells separated by whitespace literals, a second resource literal, the
    ''' Period cell and a final resource literal. Appending order is rendering order, so moving a
    ''' header call moves its column relative to the literal markup around it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control11(ByVal container As Control)
        Dim cellGenericName, cellBrandName, cellStrength, cellDosage, cellUom, cellPeriod As HtmlTableCell
        ' Any Control can be cast here, since Control implements IParserAccessor, and children are
        ' then added the same way the page parser adds them.
        Dim parser As IParserAccessor = container
        ' CreateResourceBasedLiteralControl takes a block of literal markup from the page's string
        ' resource instead of an inline string. The numeric arguments select that block, so they
        ' change only together with that resource.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(616, 529, True))
        cellGenericName = __BuildControl__control12()
        parser.AddParsedSubObject(cellGenericName)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        cellBrandName = __BuildControl__control13()
        parser.AddParsedSubObject(cellBrandName)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        cellStrength = __BuildControl__control14()
        parser.AddParsedSubObject(cellStrength)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        cellDosage = __BuildControl__control15()
        parser.AddParsedSubObject(cellDosage)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        cellUom = __BuildControl__control16()
        parser.AddParsedSubObject(cellUom)
        ' The Period heading is set apart from the five headings before it by this resource
        ' literal rather than by plain whitespace.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1145, 652, True))
        cellPeriod = __BuildControl__control17()
        parser.AddParsedSubObject(cellPeriod)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1797, 1140, True))
    End Sub

    ''' <summary>
    ''' Row-level hidden field whose value is filled at data-binding time, not when it is built; the
    ''' handler below copies the current row's ItemSlno into it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control19() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnItemId"
        ' The handler runs only when DataBind reaches this control, for example through the
        ' Repeater's DataBind. On a postback with no rebind, the field takes its value from the
        ' posted form instead.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control19
        Return ctrl
    End Function

    Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        ' Casting BindingContainer to RepeaterItem requires the field to sit inside a Repeater
        ' item; anywhere else this CType throws InvalidCastException.
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' DataItem is typed Object, so indexing it by column name binds late at run time, which
        ' needs Option Strict off here; the footer file turns it on. Convert.ToString maps DBNull
        ' and Nothing to an empty string, so a row with a null ItemSlno renders an empty field
        ' rather than failing.
        target.Value = Convert.ToString(Container.DataItem("ItemSlno"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Binds the DbSerialNo column, while the ID spells it hdnDBSerialNo; the casing differs
    ''' between ID and column, and each must be used as it stands.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDBSerialNo"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control20
        Return ctrl
    End Function

    ''' <summary>
    ''' The lookup is by name, so it depends on the bound row exposing a field spelled exactly
    ''' DbSerialNo.
    ''' </summary>
    Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("DbSerialNo"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' hdnItemCancel takes ItemCancel from the row, whereas the footer's hdn_FooterItemCancel is
    ''' preset to "I" and bound to nothing.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control21() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnItemCancel"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control21
        Return ctrl
    End Function

    Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("ItemCancel"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' hdnItemOrder takes ItemOrder from the row; its footer counterpart hdn_FooterItemOrder starts
    ''' as an empty string instead.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control22() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnItemOrder"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control22
        Return ctrl
    End Function

    Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("ItemOrder"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Each row keeps its generic name and generic code in separate hidden fields, in the same way
    ''' the footer pairs its generic name text box with a hidden code.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control23() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnGenName"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control23
        Return ctrl
    End Function

    Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("GenericName"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control24() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnGenCode"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control24
        Return ctrl
    End Function

    Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("GenericCode"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' hdnMedName and hdnMedCode carry the name and code that the footer holds in txt_FooterMedName
    ''' and hdn_FooterMedCode.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control25() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnMedName"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control25
        Return ctrl
    End Function

    Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("MedName"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control26() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnMedCode"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control26
        Return ctrl
    End Function

    Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("MedCode"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Category of the row's medicine, read from MedCateg; the footer keeps the same kind of value
    ''' in hdn_FooterCateg.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control27() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnMedCateg"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control27
        Return ctrl
    End Function

    Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("MedCateg"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' The ID is hdnStrength but the column read is MedStrength; because the names differ, renaming
    ''' either side means checking the other.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control28() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnStrength"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control28
        Return ctrl
    End Function

    Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("MedStrength"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control29() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnQty"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control29
        Return ctrl
    End Function

    Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' CurrentCulture affects numeric values: a Qty of 2.5 renders "2.5" under a culture with a
        ' dot decimal separator and "2,5" under one with a comma, and the field posts back in that
        ' form.
        target.Value = Convert.ToString(Container.DataItem("Qty"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' hdnUomCode binds QtyUomCode and hdnUom binds QtyUom, so both unit fields come from the
    ''' quantity's unit columns rather than from dosage columns.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control30() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnUomCode"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control30
        Return ctrl
    End Function

    Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("QtyUomCode"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control31() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnUom"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control31
        Return ctrl
    End Function

    Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("QtyUom"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Dosage text and its code are the last pair of row fields; every handler here repeats the
    ''' same cast, lookup and culture-based conversion, differing only in the column name.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control32() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDosage"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
        Return ctrl
    End Function

    Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(Container.DataItem("Dosage"), Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control33() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDosageCode"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control33
        Return ctrl
    End Function

    Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim Container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' As with the other handlers, a null DosageCode leaves the field empty, since
        ' Convert.ToString returns an empty string for DBNull.
        target.Value = Convert.ToString(Container.DataItem("DosageCode"), Globalization.CultureInfo.CurrentCulture)
    End Sub

End Class
End Namespace
