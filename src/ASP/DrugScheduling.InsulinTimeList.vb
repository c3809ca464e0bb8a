Option Explicit On

Namespace ASP
Partial Public Class ns_drugscheduling_aspx
    Inherits Global.NS_DrugScheduling

    ''' <summary>
    ''' Puts the current repeater row's ItemTime value into data-bound slot 0 of the literal that
    ''' raised the event. The sender must sit inside a RepeaterItem, or the cast fails. In a header
    ''' or footer item the DataItem is Nothing and the late-bound lookup throws, so this handler
    ''' works only from an item template.
    ''' </summary>
    Public Sub __DataBind__control130(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Convert.ToString gives an empty string for Nothing or DBNull, so a missing time shows as
        ' blank text. A DateTime value is formatted with the request thread's culture, so the same
        ' value can show day-first or month-first depending on that culture.
        target.SetDataBoundString(0, System.Convert.ToString(container.DataItem("ItemTime"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds the edit button that appears in every row. ApplyStyleSheetSkin runs before the
    ''' explicit assignments below, so the values set here override any theme skin for this control.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control131() As System.Web.UI.WebControls.ImageButton
        Dim __ctrl As System.Web.UI.WebControls.ImageButton = New System.Web.UI.WebControls.ImageButton()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ImageUrl = "../Img/Edit.png"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 0px")
        ' The Repeater's ItemCommand receives this command name. That is how an edit click is told
        ' apart from a delete click, which carries the same row key as its argument.
        __ctrl.CommandName = "EditRow"
        __ctrl.CssClass = "NewButton"
        ' Every row reuses this ID. Each RepeaterItem is a naming container, so the rendered
        ' client IDs still differ from row to row.
        __ctrl.ID = "BtnEdit"
        __ctrl.ToolTip = "Edit Item"
        ' The row key is known only while the Repeater binds this item, so CommandArgument is
        ' filled in by the DataBinding handler rather than here.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control131
        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies the row's ItemSlno into CommandArgument. For example, a row whose ItemSlno is 3 posts
    ''' back command EditRow with argument "3".
    ''' </summary>
    Public Sub __DataBinding__control131(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.WebControls.ImageButton = CType(sender, System.Web.UI.WebControls.ImageButton)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' CommandArgument is kept in view state. While view state is enabled, the key survives the
        ' postback without rebinding the repeater.
        target.CommandArgument = System.Convert.ToString(container.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the delete button for each row. It shares the edit button's styling path and differs
    ''' only in image, tooltip and command name.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control132() As System.Web.UI.WebControls.ImageButton
        Dim __ctrl As System.Web.UI.WebControls.ImageButton = New System.Web.UI.WebControls.ImageButton()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "BtnCancel"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Clear")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 0px; cursor: pointer;")
        __ctrl.CssClass = "NewButton"
        __ctrl.ImageUrl = "../Img/Clear.png"
        __ctrl.ToolTip = "Delete Row"
        ' DeleteRow and EditRow both arrive with the same ItemSlno argument, so a command handler
        ' must branch on CommandName to choose the action.
        __ctrl.CommandName = "DeleteRow"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control132
        Return __ctrl
    End Function

    ''' <summary>
    ''' Gives the delete button the same ItemSlno argument as the edit button in that row, so both
    ''' commands identify the row by one key.
    ''' </summary>
    Public Sub __DataBinding__control132(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.WebControls.ImageButton = CType(sender, System.Web.UI.WebControls.ImageButton)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.CommandArgument = System.Convert.ToString(container.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Fills one repeater row. The Repeater calls this once per data item, each time with a fresh
    ''' RepeaterItem as __ctrl. Children are added in display order, so the literals between
    ''' controls decide the table cell each control lands in. The edit button shares a cell with the
    ''' controls before it, the delete button gets its own last cell, and the final literal closes
    ''' the row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control126(ByVal __ctrl As System.Web.UI.Control)
        ' AddParsedSubObject appends each child to the container's Controls collection in call
        ' order. Reordering these calls reorders the rendered HTML.
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(__BuildControl__control127())
        __parser.AddParsedSubObject(__BuildControl__control128())
        ' Whitespace-only literal. It keeps the rendered HTML indented but adds no markup.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                "))
        __parser.AddParsedSubObject(__BuildControl__control129())
        __parser.AddParsedSubObject(__BuildControl__control130())
        __parser.AddParsedSubObject(__BuildControl__control131())
        ' Closes the cell that holds the edit button and opens a separate cell for the delete
        ' button.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class=''>" & vbCrLf & "                                                "))
        __parser.AddParsedSubObject(__BuildControl__control132())
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    "))
    End Sub

    ''' <summary>
    ''' Builds the footer's hidden field. It has no DataBinding handler, because the footer item has
    ''' no data row to bind from.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control134() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnFooterSlno"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Builds the footer's time entry box. The placeholder is only a browser hint and nothing here
    ''' checks the format, so whatever text is typed arrives on postback as entered.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control135() As System.Web.UI.HtmlControls.HtmlInputText
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputText = New System.Web.UI.HtmlControls.HtmlInputText()
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtInsulDropTime"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("placeholder", "dd/MM/yyyy Hr:Min AM/PM")
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 90%;")
        ' The class attribute is set as a raw attribute rather than through a CssClass property,
        ' because HtmlInputText exposes attributes directly.
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "InsulDoseTime")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Builds the footer's add button. It carries no CommandArgument, so an AddRow command brings
    ''' no row key and any new-row data must come from the footer's own inputs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control136() As System.Web.UI.WebControls.ImageButton
        Dim __ctrl As System.Web.UI.WebControls.ImageButton = New System.Web.UI.WebControls.ImageButton()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ImageUrl = "../Img/OK.png"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 1px")
        __ctrl.CommandName = "AddRow"
        __ctrl.CssClass = "NewButton"
        __ctrl.ID = "ExtrFoodBtnAdd"
        __ctrl.ToolTip = "Add Item"
        ' The S suffix makes the literal a Short, the type of TabIndex. The values 14 and 15 put
        ' Add before Clear in keyboard order.
        __ctrl.TabIndex = 14S
        Return __ctrl
    End Function

    ''' <summary>
    ''' Builds the footer's clear button, which raises ClearTxt with no argument through the same
    ''' ItemCommand path as the other buttons.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control137() As System.Web.UI.WebControls.ImageButton
        Dim __ctrl As System.Web.UI.WebControls.ImageButton = New System.Web.UI.WebControls.ImageButton()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ImageUrl = "../Img/Clear.png"
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 0px")
        __ctrl.CommandName = "ClearTxt"
        __ctrl.CssClass = "NewButton"
        __ctrl.ID = "ExtrFoodBtnClear"
        __ctrl.ToolTip = "Clear"
        __ctrl.TabIndex = 15S
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills the repeater footer with one input row: a hidden field, the time box, and the add and
    ''' clear buttons, each in its own cell. The last literal closes the table, so the table must
    ''' already be open when rows render above it. Moving these controls out of the footer would
    ''' leave that table unclosed.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control133(ByVal __ctrl As System.Web.UI.Control)
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        <tr>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
        __parser.AddParsedSubObject(__BuildControl__control134())
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
        __parser.AddParsedSubObject(__BuildControl__control135())
        ' Opens the third cell with a fixed 10px width, so the add button column stays narrow
        ' beside the 90%-wide time box.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class='' style=""width: 10px"">" & vbCrLf & "                                                "))
        __parser.AddParsedSubObject(__BuildControl__control136())
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class='' style=""width: 10px"">" & vbCrLf & "                                                "))
        __parser.AddParsedSubObject(__BuildControl__control137())
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                        </table>" & vbCrLf & "                                    "))
    End Sub

    ''' <summary>
    ''' Builds the repeater and wires its header, item and footer templates. On binding, the header
    ''' template runs once, the item template once per data row, and the footer template once. The
    ''' header and footer always render, even when the data source is empty.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlrptr_InsulineDropFreqTime() As System.Web.UI.WebControls.Repeater
        Dim __ctrl As System.Web.UI.WebControls.Repeater = New System.Web.UI.WebControls.Repeater()
        ' The page field is assigned before the templates are set. Page code that refers to
        ' rptr_InsulineDropFreqTime therefore gets this same instance.
        Me.rptr_InsulineDropFreqTime = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control125))
        ' CompiledTemplateBuilder wraps the build method. Each InstantiateIn call runs that method
        ' against the container the Repeater passes in, so no controls are shared between rows.
        __ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control126))
        __ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control133))
        __ctrl.ID = "rptr_InsulineDropFreqTime"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills a template with a single literal whose text is read from the page's string resource
    ''' rather than from an inline string.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control138(ByVal __ctrl As System.Web.UI.Control)
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        ' The final argument marks the resource text as ASCII-only, which allows it to be written
        ' without character conversion.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4636, 2261, True))
    End Sub

    ''' <summary>
    ''' Builds a hidden field holding the row number. Its value is set only during data binding, so
    ''' it stays empty until the containing repeater is bound.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control140() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnRowNumber"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control140
        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies RowNo into the hidden field. Because the field posts with the form, server code can
    ''' read the row number back from Value after a postback.
    ''' </summary>
    Public Sub __DataBinding__control140(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("RowNo"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds a hidden field for the row's PDC_SLNO key. Like the other hidden fields below, it
    ''' depends on sitting inside a RepeaterItem.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control141() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnDBSlno"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control141
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores PDC_SLNO as text. A DBNull column becomes an empty string, so code reading the value
    ''' back must handle blank as well as numeric text.
    ''' </summary>
    Public Sub __DataBinding__control141(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("PDC_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds a hidden field for the row's IT_CODE.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control142() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnMedCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control142
        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies IT_CODE into the posted form value, so each row carries its item code through a
    ''' postback.
    ''' </summary>
    Public Sub __DataBinding__control142(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("IT_CODE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds a hidden field for the row's ITC_DESC.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control143() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnMedDesc"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control143
        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies ITC_DESC as plain text into the hidden field's value. Characters such as quotes are
    ''' attribute-encoded when the field renders.
    ''' </summary>
    Public Sub __DataBinding__control143(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("ITC_DESC"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds a hidden field for the row's PDD_DATE_TIME.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control144() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnScheduleDate"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control144
        Return __ctrl
    End Function

    ''' <summary>
    ''' If PDD_DATE_TIME holds a DateTime, the hidden value is its current-culture text. Code that
    ''' parses it back must use the same culture, or day and month can swap.
    ''' </summary>
    Public Sub __DataBinding__control144(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("PDD_DATE_TIME"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds a hidden field for the row's ExternalMedicine column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control145() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnExternalMedicine"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control145
        Return __ctrl
    End Function

    ''' <summary>
    ''' Copies ExternalMedicine into the hidden field. A Boolean column renders as "True" or
    ''' "False", and a DBNull renders as an empty string.
    ''' </summary>
    Public Sub __DataBinding__control145(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("ExternalMedicine"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds one literal that renders a whole run of table cells. Fixed HTML fragments alternate
    ''' with values filled in during data binding.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control146() As System.Web.UI.DataBoundLiteralControl
        ' The literal holds 16 static strings and 15 data-bound slots. It renders them
        ' interleaved: static 0, bound 0, static 1, bound 1, and so on through bound 14, then
        ' static 15. So bound value i always follows static string i.
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(16, 15)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                            ")
        ' Static 1 closes a div and cell, then opens the first description cell and its div. Bound
        ' slot 1 is therefore that cell's content, and static 2 closes it.
        __ctrl.SetStaticString(1, "</div>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""DescColoum"" style=""text-align: left; word-wrap: break-word;white-space:normal;"">" & vbCrLf & "                                            <div>" & vbCrLf & "                                                ")
        __ctrl.SetStaticString(2, vbCrLf & "                                            </div>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""DescColoum"" style=""text-align: left;  word-wrap: break-word;white-space:normal;"">" & vbCrLf & "                                            <div>" & vbCrLf & "                                                ")
        __ctrl.SetStaticString(3, vbCrLf & "                                            </div>" & vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left;"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(4, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left;white-space:normal;"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(5, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left;white-space:normal;"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(6, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left;"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(7, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left;"">" & vbCrLf & "                                            ")
        ' Static 8 adds only whitespace and no cell boundary. Bound slots 7 and 8 therefore render
        ' side by side in the same cell.
        __ctrl.SetStaticString(8, vbCrLf & "                                             ")
        __ctrl.SetStaticString(9, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(10, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(11, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: left;padding-left:1%;"">" & vbCrLf & "                                            ")
        ' Static 12 opens a cell styled display:none. Bound slot 12 is sent in the HTML but not
        ' shown on the page.
        __ctrl.SetStaticString(12, vbCrLf & "                                        </td>" & vbCrLf & "                                         <td style=""text-align: left;display:none"">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(13, vbCrLf & "                                        </td>" & vbCrLf & vbCrLf & "                                        <td style=""text-align: right; "">" & vbCrLf & "                                            ")
        __ctrl.SetStaticString(14, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""text-align: right;"">" & vbCrLf & "                                            ")
        ' Static 15 opens a cell and leaves it open after the last bound slot. The markup that
        ' follows this literal must close that cell.
        __ctrl.SetStaticString(15, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style="""">" & vbCrLf & "                                            ")
        ' Every one of the 15 bound slots gets its value only in this DataBinding handler. Until
        ' the row is data-bound, the literal renders just its static strings.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control146
        Return __ctrl
    End Function

End Class
End Namespace
