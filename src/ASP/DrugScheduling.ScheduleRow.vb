' Builds the markup for one row of a repeater that lists drug schedule entries, out of server
' controls and literal HTML fragments attached to the row container. Each builder function creates
' one control and sets its ID and attributes. Where a control shows data, the builder also
' registers a DataBinding handler, which runs only when the row is data bound. That handler reads
' columns of the row's data item through the RepeaterItem binding container and fills the
' control's placeholders. __BuildControl__control18 stitches the pieces together in document
' order, so the order of its AddParsedSubObject calls is the column order of the rendered table.
' The edit and delete image buttons carry the row's ItemSlno as CommandArgument, and the last
' three builders produce a checkbox and two hidden inputs that are not data bound.
Namespace ASP

    Partial Public Class ns_drugscheduling_aspx
        Inherits Global.NS_DrugScheduling

        ''' <summary>
        ''' Creates the server-side td with ID tdStrength and nests the literal from control56
        ''' inside it. Because the cell is a server control with an ID, and RepeaterItem is a naming
        ''' container, it can be located per row with FindControl("tdStrength").
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control55() As System.Web.UI.HtmlControls.HtmlTableCell
            Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell
            Dim parser As System.Web.UI.IParserAccessor

            ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")
            ctrl.TemplateControl = Me
            ctrl.ID = "tdStrength"

            parser = ctrl

            ' The child is created now, but its bound text is filled in only later, when DataBind
            ' runs on the row.
            parser.AddParsedSubObject(__BuildControl__control56())

            Return ctrl

        End Function

        ''' <summary>
        ''' Creates the quantity literal: two static whitespace strings around one bound slot.
        ''' Rendering interleaves them as static0, bound0, static1, so a Qty of 2 renders as newline
        ''' plus indent, "2", newline plus indent.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control58() As System.Web.UI.DataBoundLiteralControl
            Dim ctrl As System.Web.UI.DataBoundLiteralControl

            ' The arguments (2, 1) size the control for two static strings and one data-bound
            ' string, so SetStaticString indexes must stay below 2 and SetDataBoundString indexes
            ' below 1.
            ctrl = New System.Web.UI.DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            ' Without this handler the bound slot is never set, and the cell would show only
            ' whitespace.
            AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBind__control58)

            Return ctrl

        End Function

        ''' <summary>
        ''' Runs during the row's DataBind. BindingContainer is the RepeaterItem because this
        ''' literal sits inside an item template, and the CType throws InvalidCastException if the
        ''' control is ever bound under a different container type.
        ''' </summary>
        Sub __DataBind__control58(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim ctrl As System.Web.UI.DataBoundLiteralControl
            ctrl = CType(sender, System.Web.UI.DataBoundLiteralControl)

            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

            ' DataItem is indexed late-bound by column name. Convert.ToString turns DBNull into an
            ' empty string, so a null Qty renders as an empty cell. Because the current culture is
            ' used, 2.5 shows as "2,5" under a culture whose decimal separator is a comma.
            ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("Qty"), System.Globalization.CultureInfo.CurrentCulture)))

        End Sub

        ''' <summary>
        ''' Creates the td with ID tdDosage, right-aligned with 50px of right padding, and fills it
        ''' with the Qty literal built by control58.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control57() As System.Web.UI.HtmlControls.HtmlTableCell
            Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell
            Dim parser As System.Web.UI.IParserAccessor

            ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")
            ctrl.TemplateControl = Me
            ' The inline style is set through IAttributeAccessor because HtmlTableCell has no
            ' typed property for it; it renders as the cell's style attribute.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-align: right; padding-right: 50px")
            ctrl.ID = "tdDosage"

            parser = ctrl

            parser.AddParsedSubObject(__BuildControl__control58())

            Return ctrl

        End Function

        ''' <summary>
        ''' Same two-static, one-bound layout as control58, used for the unit-of-measure text placed
        ''' next to the quantity.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control60() As System.Web.UI.DataBoundLiteralControl
            Dim ctrl As System.Web.UI.DataBoundLiteralControl

            ctrl = New System.Web.UI.DataBoundLiteralControl(2, 1)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBind__control60)

            Return ctrl

        End Function

        ''' <summary>
        ''' Fills the single bound slot of control60 from the current row's item.
        ''' </summary>
        Sub __DataBind__control60(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim ctrl As System.Web.UI.DataBoundLiteralControl
            ctrl = CType(sender, System.Web.UI.DataBoundLiteralControl)

            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

            ' The QtyUom column is HTML-encoded and converted with the current culture, and a
            ' DBNull value yields an empty string, just as for Qty.
            ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("QtyUom"), System.Globalization.CultureInfo.CurrentCulture)))

        End Sub

        ''' <summary>
        ''' Creates the td with ID tdUom that holds the QtyUom literal. Its padding and alignment
        ''' come only from CSS, since no style attribute is set.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control59() As System.Web.UI.HtmlControls.HtmlTableCell
            Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell
            Dim parser As System.Web.UI.IParserAccessor

            ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")
            ctrl.TemplateControl = Me
            ctrl.ID = "tdUom"

            parser = ctrl

            parser.AddParsedSubObject(__BuildControl__control60())

            Return ctrl

        End Function

        ''' <summary>
        ''' Emits four plain td cells as literal markup instead of server controls, for Dosage,
        ''' Route, Time and Remarks. These cells have no IDs and cannot be found with FindControl;
        ''' change them through this literal's fragments.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control61() As System.Web.UI.DataBoundLiteralControl
            Dim ctrl As System.Web.UI.DataBoundLiteralControl

            ' With five static strings and four bound strings, the rendering order is static0,
            ' Dosage, static1, Route, static2, Time, static3, Remarks, static4. Static0 opens the
            ' first td, and each later fragment closes the previous td and opens the next one.
            ctrl = New System.Web.UI.DataBoundLiteralControl(5, 4)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                    <td style=""text-align: left; padding-right: 50px;"">" & vbCrLf & "                                        ")
            ' Route and Remarks cells use white-space: normal and word-break: break-word, so long
            ' unbroken text wraps inside the cell instead of widening the table.
            ctrl.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""white-space: normal;word-break: break-word;"">" & vbCrLf & "                                        ")
            ctrl.SetStaticString(2, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
            ctrl.SetStaticString(3, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""white-space: normal;word-break: break-word;"">" & vbCrLf & "                                        ")
            ' The last fragment only closes the Remarks td. The next cell is opened by control62,
            ' which is added right after this control in control18.
            ctrl.SetStaticString(4, vbCrLf & "                                    </td>" & vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBind__control61)

            Return ctrl

        End Function

        ''' <summary>
        ''' Fills the four bound slots of control61 in index order; each index must match the cell
        ''' position set up by the static fragments.
        ''' </summary>
        Sub __DataBind__control61(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim ctrl As System.Web.UI.DataBoundLiteralControl
            ctrl = CType(sender, System.Web.UI.DataBoundLiteralControl)

            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

            ' As in the other handlers, a DBNull column becomes an empty string rather than
            ' raising an error, so rows with missing dosage data still render.
            ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("Dosage"), System.Globalization.CultureInfo.CurrentCulture)))
            ctrl.SetDataBoundString(1, System.Web.HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("Route"), System.Globalization.CultureInfo.CurrentCulture)))
            ctrl.SetDataBoundString(2, System.Web.HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("Time"), System.Globalization.CultureInfo.CurrentCulture)))
            ' Remarks are free text and are encoded: "<5 mg" is sent as "&lt;5 mg" and shows
            ' literally.
            ctrl.SetDataBoundString(3, System.Web.HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("Remarks"), System.Globalization.CultureInfo.CurrentCulture)))

        End Sub

        ''' <summary>
        ''' Builds the period text: three static whitespace strings around two bound slots. With Day
        ''' 3 and PeriodType "D", the cell renders "3", a line break with indent, then "Days".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control63() As System.Web.UI.DataBoundLiteralControl
            Dim ctrl As System.Web.UI.DataBoundLiteralControl

            ctrl = New System.Web.UI.DataBoundLiteralControl(3, 2)
            ctrl.SetStaticString(0, vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                        ")
            ctrl.SetStaticString(2, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBind__control63)

            Return ctrl

        End Function

        ''' <summary>
        ''' Fills the day count and the period unit word for the tdPeriod cell.
        ''' </summary>
        Sub __DataBind__control63(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim ctrl As System.Web.UI.DataBoundLiteralControl
            ctrl = CType(sender, System.Web.UI.DataBoundLiteralControl)

            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

            ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("Day"), System.Globalization.CultureInfo.CurrentCulture)))
            ' PeriodType codes map as H to Hours, D to Days, W to Weeks, M to Months and Y to
            ' Years; any other letter yields an empty string. IIf evaluates every branch, but each
            ' branch is a fixed literal, so nothing from the data item reaches the markup and no
            ' HTML encoding is applied.
            ctrl.SetDataBoundString(1, Convert.ToString(IIf(Container.DataItem("PeriodType") = "H", "Hours", IIf(Container.DataItem("PeriodType") = "D", "Days", IIf(Container.DataItem("PeriodType") = "W", "Weeks", IIf(Container.DataItem("PeriodType") = "M", "Months", IIf(Container.DataItem("PeriodType") = "Y", "Years", ""))))), System.Globalization.CultureInfo.CurrentCulture))

        End Sub

        ''' <summary>
        ''' Creates the td with ID tdPeriod and fills it with the day-and-unit literal from
        ''' control63.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control62() As System.Web.UI.HtmlControls.HtmlTableCell
            Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell
            Dim parser As System.Web.UI.IParserAccessor

            ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")
            ctrl.TemplateControl = Me
            ctrl.ID = "tdPeriod"

            parser = ctrl

            parser.AddParsedSubObject(__BuildControl__control63())

            Return ctrl

        End Function

        ''' <summary>
        ''' Emits the Total, Status, Mark, External and OnceOnly cells as literal markup. Its last
        ''' fragment opens the td that the edit button goes into, and that td is closed by a literal
        ''' in control18, so this control and control18 must keep their fragments in step.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control64() As System.Web.UI.DataBoundLiteralControl
            Dim ctrl As System.Web.UI.DataBoundLiteralControl

            ' Six static and five bound strings render as static0, Total, static1, Status,
            ' static2, Mark, static3, External, static4, OnceOnly, static5. Static5 ends with an
            ' open td.
            ctrl = New System.Web.UI.DataBoundLiteralControl(6, 5)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                    <td style=""text-align: left; padding-right: 5px"">" & vbCrLf & "                                        ")
            ctrl.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td class=""EMPPageTable"">" & vbCrLf & "                                        ")
            ' The Mark cell is styled display: none, so its checkmark is present in the markup but
            ' not shown in the table.
            ctrl.SetStaticString(2, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""display: none"" >" & vbCrLf & "                                        ")
            ' The External cell is centred and carries class tdBD; the EMPPageTable class on the
            ' Status cell above likewise comes from styles defined elsewhere.
            ctrl.SetStaticString(3, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: center;"" class=""tdBD"">" & vbCrLf & "                                        ")
            ctrl.SetStaticString(4, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        ")
            ctrl.SetStaticString(5, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td class=''>" & vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBind__control64)

            Return ctrl

        End Function

        ''' <summary>
        ''' Fills the five bound slots of control64. Only Total and Status are text; the last three
        ''' are either an image tag or nothing.
        ''' </summary>
        Sub __DataBind__control64(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim ctrl As System.Web.UI.DataBoundLiteralControl
            ctrl = CType(sender, System.Web.UI.DataBoundLiteralControl)

            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

            ctrl.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("Total"), System.Globalization.CultureInfo.CurrentCulture)))
            ' Status is HTML-encoded, so any markup characters in the value show literally instead
            ' of being interpreted.
            ctrl.SetDataBoundString(1, System.Web.HttpUtility.HtmlEncode(Convert.ToString(Container.DataItem("Status"), System.Globalization.CultureInfo.CurrentCulture)))
            ' The flag slots are left unencoded because they hold the checkmark img markup itself.
            ' A flag value equal to "True" produces the image, and any other value, including
            ' False, leaves the cell empty.
            ctrl.SetDataBoundString(2, Convert.ToString(IIf(Container.DataItem("Mark") = "True", "<img src='../Img/checkmark.png' alt='' title='Marked' style='padding: 0px;cursor: pointer;'>", ""), System.Globalization.CultureInfo.CurrentCulture))
            ctrl.SetDataBoundString(3, Convert.ToString(IIf(Container.DataItem("External") = "True", "<img src='../Img/checkmark.png' alt='' title='External Medicine'  style='padding: 0px;cursor: pointer;'>", ""), System.Globalization.CultureInfo.CurrentCulture))
            ' The OnceOnly checkmark lands in the plain td opened by static4, just before the
            ' final fragment opens the edit button's cell.
            ctrl.SetDataBoundString(4, Convert.ToString(IIf(Container.DataItem("OnceOnly") = "True", "<img src='../Img/checkmark.png' alt='' title='Once Only Drug'  style='padding: 0px;cursor: pointer;'>", ""), System.Globalization.CultureInfo.CurrentCulture))

        End Sub

        ''' <summary>
        ''' Creates the edit ImageButton with CommandName EditRow. When it is clicked inside a
        ''' Repeater, the click bubbles up as the repeater's ItemCommand, carrying this CommandName
        ''' and the CommandArgument set at binding time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control65() As System.Web.UI.WebControls.ImageButton

            Dim ctrl As System.Web.UI.WebControls.ImageButton

            ctrl = New System.Web.UI.WebControls.ImageButton()

            ctrl.TemplateControl = Me

            ' The page's stylesheet-theme skin is applied before the explicit properties below, so
            ' ImageUrl, CssClass and ToolTip set here override whatever the skin supplies.
            ctrl.ApplyStyleSheetSkin(Me)

            ctrl.ImageUrl = "../Img/Edit.png"
            ' The Style attribute is written as a raw attribute, which adds 2px of padding around
            ' the edit image.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            ctrl.CommandName = "EditRow"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "ExtrFoodBtnEdit"
            ctrl.ToolTip = "Edit Item"

            ' CommandArgument is not set here because the row's ItemSlno is known only once the
            ' row is data bound.
            AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control65)

            Return ctrl

        End Function

        Sub __DataBinding__control65(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim ctrl As System.Web.UI.WebControls.ImageButton
            ctrl = CType(sender, System.Web.UI.WebControls.ImageButton)

            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

            ' Each edit button carries its row's ItemSlno as CommandArgument, so the command
            ' handler can tell which row was clicked. A null ItemSlno gives an empty argument.
            ctrl.CommandArgument = Convert.ToString(Container.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)

        End Sub

        ''' <summary>
        ''' Creates the delete ImageButton with CommandName DeleteRow, styled like the edit button
        ''' but with the Clear image. Like the edit button, it gets its row key at binding time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control66() As System.Web.UI.WebControls.ImageButton

            Dim ctrl As System.Web.UI.WebControls.ImageButton

            ctrl = New System.Web.UI.WebControls.ImageButton()

            ctrl.TemplateControl = Me

            ctrl.ApplyStyleSheetSkin(Me)

            ctrl.ID = "ExtrFoodBtnCancel"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Clear")
            ' Padding is zero and the cursor is a pointer, so the clear image sits flush in its
            ' cell and looks clickable.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 0px; cursor: pointer;")
            ctrl.CssClass = "NewButton"
            ctrl.ImageUrl = "../Img/Clear.png"
            ctrl.ToolTip = "Delete Row"
            ctrl.CommandName = "DeleteRow"

            AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control66)

            Return ctrl

        End Function

        ''' <summary>
        ''' Uses the same ItemSlno key as the edit button. Handlers tell the two buttons apart only
        ''' by CommandName, EditRow or DeleteRow.
        ''' </summary>
        Sub __DataBinding__control66(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim ctrl As System.Web.UI.WebControls.ImageButton
            ctrl = CType(sender, System.Web.UI.WebControls.ImageButton)

            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)

            ctrl.CommandArgument = Convert.ToString(Container.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)

        End Sub

        ''' <summary>
        ''' Fills the given row container with children in rendering order. Literal fragments supply
        ''' the tr, whitespace and some td tags, while controls such as control61 and control64 open
        ''' and close td tags themselves. Reordering, removing or inserting a call here can leave
        ''' the tags unbalanced.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control18(ByVal __ctrl As System.Web.UI.Control)

            Dim parser As System.Web.UI.IParserAccessor

            parser = __ctrl

            ' Opens the row and its first cell; the builders from control19 onward are added after
            ' this opening markup.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                <tr>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control19())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control20())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control21())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control22())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control23())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control24())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control25())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control26())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control27())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control28())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control29())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control30())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control31())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control32())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control33())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control34())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control35())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control36())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control37())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control38())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control39())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control40())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control41())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control42())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control43())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control44())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control45())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control46())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control47())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control48())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

            ' Control49, control50 and control51 are added with no whitespace literal between
            ' them, so they render back to back.
            parser.AddParsedSubObject(__BuildControl__control49())

            parser.AddParsedSubObject(__BuildControl__control50())

            parser.AddParsedSubObject(__BuildControl__control51())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))

            parser.AddParsedSubObject(__BuildControl__control53())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))

            parser.AddParsedSubObject(__BuildControl__control55())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))

            parser.AddParsedSubObject(__BuildControl__control57())

            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))

            ' From here on, control59, control61, control62, control64 and control65 follow one
            ' another without whitespace literals, because control61 and control64 carry their own
            ' line breaks and td tags.
            parser.AddParsedSubObject(__BuildControl__control59())

            parser.AddParsedSubObject(__BuildControl__control61())

            parser.AddParsedSubObject(__BuildControl__control62())

            parser.AddParsedSubObject(__BuildControl__control64())

            ' The edit button lands inside the td opened by the last static fragment of control64.
            parser.AddParsedSubObject(__BuildControl__control65())

            ' Closes the edit button's cell and opens the cell for the delete button.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td class=''>" & vbCrLf & "                                        "))

            parser.AddParsedSubObject(__BuildControl__control66())

            ' Closes the delete button's cell and the row. The trailing indent comes before
            ' whatever the repeater renders for the next item.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            "))

        End Sub

        ''' <summary>
        ''' Creates the chkExtMed checkbox. It has no DataBinding handler, so its checked state
        ''' comes only from posted form data or from code that sets it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control68() As System.Web.UI.HtmlControls.HtmlInputCheckBox

            Dim ctrl As System.Web.UI.HtmlControls.HtmlInputCheckBox

            ctrl = New System.Web.UI.HtmlControls.HtmlInputCheckBox

            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.ID = "chkExtMed"
            ' The title attribute gives the checkbox a hover hint, since no label is built
            ' alongside it.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "External medicine")

            Return ctrl

        End Function

        ''' <summary>
        ''' Creates the hidden input hdn_FooterItemSlno with no initial value. A hidden input's
        ''' value is posted back with the form, so a value set in the browser or by page code can be
        ''' read on postback.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control69() As System.Web.UI.HtmlControls.HtmlInputHidden

            Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

            ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden

            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdn_FooterItemSlno"

            Return ctrl

        End Function

        ''' <summary>
        ''' Creates the hidden input hdn_FooterDbSerialNo. Unlike hdn_FooterItemSlno, it starts with
        ''' a value instead of being empty.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control70() As System.Web.UI.HtmlControls.HtmlInputHidden

            Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden

            ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden

            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdn_FooterDbSerialNo"
            ' The value starts as the literal "NIL", so code reading this input after a postback
            ' sees "NIL", not an empty string, until something replaces it.
            ctrl.Value = "NIL"

            Return ctrl

        End Function

    End Class

End Namespace
