Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class ns_drugscheduling_aspx
    Inherits Global.NS_DrugScheduling

    ''' <summary>
    ''' Builds the footer's "once only" checkbox. HtmlInputCheckBox has no TabIndex property, so the
    ''' tab order is written as a raw "tabindex" attribute, while the two image buttons after it use
    ''' the TabIndex property. Keyboard order across these three footer controls runs 13 on this
    ''' box, then 15 and 16 on the add and clear buttons.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control113() As HtmlInputCheckBox
        Dim ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        ctrl.ID = "chk_FooterOneTime"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "jumpFocusToNext")
        ' The onclick text is emitted verbatim into the HTML, so CheckOnceOnly must exist as a
        ' global function in the page's script or the browser reports a script error on click. No
        ' server event is raised by this attribute.
        CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "CheckOnceOnly()")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "13")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the footer's add button. A click posts back and bubbles the "AddRow" command to
    ''' Rptr_DrugSchedule's ItemCommand, with the footer item as the source item.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control114() As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        ctrl.TemplateControl = Me
        ' The skin is applied before the explicit properties below, so ImageUrl, CssClass and the
        ' rest override whatever the theme sets.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/OK.png"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
        ' The command name string is what a command handler matches on. Renaming it here breaks
        ' that link without any compile error.
        ctrl.CommandName = "AddRow"
        ctrl.CssClass = "NewButton"
        ctrl.ID = "ExtrFoodBtnAdd"
        ctrl.ToolTip = "Add Item"
        ' WebControl.TabIndex is a Short, hence the 15S literal. The time-table add button also
        ' uses 15, and the browser then orders those two by their position in the document.
        ctrl.TabIndex = 15S
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the footer's clear button. It raises "ClearTxt" through the same repeater command
    ''' path as "AddRow", so the command name is the only thing that tells the two apart.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control115() As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/Clear.png"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
        ctrl.CommandName = "ClearTxt"
        ctrl.CssClass = "NewButton"
        ctrl.ID = "ExtrFoodBtnClear"
        ctrl.ToolTip = "Clear"
        ctrl.TabIndex = 16S
        Return ctrl
    End Function

    ''' <summary>
    ''' Footer template of Rptr_DrugSchedule, run each time the footer is instantiated. It builds
    ''' the new-entry row: each child build method creates a fresh control, and the
    ''' AddParsedSubObject calls fix render order, so literal text and controls interleave exactly
    ''' as added. The footer RepeaterItem is a naming container, so the IDs set in the child
    ''' builders are resolved through that item rather than the page.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control67(ByVal container As Control)
        Dim control68 As HtmlInputCheckBox
        Dim control83 As HtmlTableCell, control85 As HtmlTableCell
        Dim control88 As HtmlInputText
        Dim control89 As HtmlInputHidden, control90 As HtmlInputHidden, control91 As HtmlInputHidden, control92 As HtmlInputHidden
        Dim control93 As ImageButton
        Dim control94 As HtmlInputText
        Dim control95 As HtmlInputHidden, control69 As HtmlInputHidden
        Dim control96 As HtmlInputText
        Dim control97 As HtmlTextArea
        Dim control98 As HtmlInputHidden
        Dim control99 As HtmlTableCell
        Dim control106 As HtmlInputText
        Dim control107 As HtmlSelect
        Dim control111 As HtmlInputCheckBox, control112 As HtmlInputCheckBox, control113 As HtmlInputCheckBox
        Dim control114 As ImageButton
        Dim control70 As HtmlInputHidden
        Dim control115 As ImageButton
        Dim control71 As HtmlInputHidden, control72 As HtmlInputHidden, control73 As HtmlInputHidden
        Dim control74 As HtmlTableCell, control77 As HtmlTableCell, control81 As HtmlTableCell
        ' The container is the footer RepeaterItem. Casting it to IParserAccessor lets the builder
        ' add children the same way the page parser would.
        Dim parser As IParserAccessor = container
        ' Opens the row and its first cell. The checkbox and the five hidden fields added next all
        ' render inside this cell until the closing literal.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <tr>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        control68 = __BuildControl__control68()
        parser.AddParsedSubObject(control68)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        control69 = __BuildControl__control69()
        parser.AddParsedSubObject(control69)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        control70 = __BuildControl__control70()
        parser.AddParsedSubObject(control70)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        control71 = __BuildControl__control71()
        parser.AddParsedSubObject(control71)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        control72 = __BuildControl__control72()
        parser.AddParsedSubObject(control72)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        control73 = __BuildControl__control73()
        parser.AddParsedSubObject(control73)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    "))
        ' control74, control77, control81, control83 and control85 are HtmlTableCell objects, so
        ' each brings its own td tags and the literals between them hold only whitespace.
        control74 = __BuildControl__control74()
        parser.AddParsedSubObject(control74)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        control77 = __BuildControl__control77()
        parser.AddParsedSubObject(control77)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        control81 = __BuildControl__control81()
        parser.AddParsedSubObject(control81)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        control83 = __BuildControl__control83()
        parser.AddParsedSubObject(control83)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        control85 = __BuildControl__control85()
        parser.AddParsedSubObject(control85)
        ' position: relative makes this div the reference box for any absolutely positioned child.
        ' It keeps the text input, four hidden fields and the image button together in one cell.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <td>" & vbCrLf & "                                        <div style=""position: relative; padding-left: 2px;"">" & vbCrLf & "                                            "))
        control88 = __BuildControl__control88()
        parser.AddParsedSubObject(control88)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        control89 = __BuildControl__control89()
        parser.AddParsedSubObject(control89)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        control90 = __BuildControl__control90()
        parser.AddParsedSubObject(control90)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        control91 = __BuildControl__control91()
        parser.AddParsedSubObject(control91)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        control92 = __BuildControl__control92()
        parser.AddParsedSubObject(control92)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        control93 = __BuildControl__control93()
        parser.AddParsedSubObject(control93)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </div>" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        control94 = __BuildControl__control94()
        parser.AddParsedSubObject(control94)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        control95 = __BuildControl__control95()
        parser.AddParsedSubObject(control95)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        control96 = __BuildControl__control96()
        parser.AddParsedSubObject(control96)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        control97 = __BuildControl__control97()
        parser.AddParsedSubObject(control97)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        control98 = __BuildControl__control98()
        parser.AddParsedSubObject(control98)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    "))
        control99 = __BuildControl__control99()
        parser.AddParsedSubObject(control99)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        control106 = __BuildControl__control106()
        parser.AddParsedSubObject(control106)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td class=""EMPPageTable"">" & vbCrLf & "                                        "))
        control107 = __BuildControl__control107()
        parser.AddParsedSubObject(control107)
        ' This cell is hidden with display: none, so control111 still renders into the form and
        ' keeps its state across postbacks but is not seen.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""display: none"">" & vbCrLf & "                                        "))
        control111 = __BuildControl__control111()
        parser.AddParsedSubObject(control111)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: center;"">" & vbCrLf & "                                        "))
        control112 = __BuildControl__control112()
        parser.AddParsedSubObject(control112)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                  " & vbCrLf & "                                       " & vbCrLf & "                                        "))
        control113 = __BuildControl__control113()
        parser.AddParsedSubObject(control113)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td class='' style=""width: 10px"">" & vbCrLf & "                                        "))
        control114 = __BuildControl__control114()
        parser.AddParsedSubObject(control114)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td class='' style=""width: 10px"">" & vbCrLf & "                                        "))
        control115 = __BuildControl__control115()
        parser.AddParsedSubObject(control115)
        ' The footer closes both the row and the table, so the header template must open the table
        ' and item templates must emit only rows. Changing one template's markup without the
        ' others yields unbalanced HTML.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                                </table>" & vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' Creates the drug-schedule repeater and attaches its three templates. The
    ''' CompiledTemplateBuilder wrappers only store the build methods; the repeater calls them
    ''' later, once per header, item and footer, when it creates its items.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRptr_DrugSchedule() As Repeater
        Dim ctrl As Repeater = New Repeater()
        ' The page field is set first, so the page's own code holds the same instance that
        ' renders.
        Rptr_DrugSchedule = ctrl
        ctrl.TemplateControl = Me
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11))
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control18))
        ' When the repeater is data-bound, it instantiates the footer even for an empty data
        ' source. The new-entry row is therefore present with zero schedule rows.
        ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control67))
        ctrl.ID = "Rptr_DrugSchedule"
        Return ctrl
    End Function

    ''' <summary>
    ''' Header template of the time table. The markup comes from the page's compiled string
    ''' resource, located by offset and length, so editing it means changing that resource, not this
    ''' method.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control116(ByVal container As Control)
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2937, 941, True))
    End Sub

    ''' <summary>
    ''' Hidden field that round-trips the row's FreqId. Its value is set only in the DataBinding
    ''' handler below, so it stays empty until the repeater is data-bound.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control118() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnFreqId"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control118
        Return ctrl
    End Function

    ''' <summary>
    ''' Every binding handler here follows one pattern. The sender is the control itself, its
    ''' BindingContainer is the RepeaterItem that owns it, and DataItem is that item's record from
    ''' the data source.
    ''' </summary>
    Public Sub __DataBinding__control118(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        ' The cast throws InvalidCastException if the control ever ends up under a binding
        ' container other than a RepeaterItem.
        item = CType(target.BindingContainer, RepeaterItem)
        ' DataItem is typed Object, so this indexer call compiles only because it is late-bound
        ' and resolved at run time. A missing column therefore fails only during binding.
        ' Convert.ToString turns both DBNull and Nothing into an empty string.
        target.Value = Convert.ToString(item.DataItem("FreqId"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden copy of FreqName. The literal below also writes the name as visible text, but literal
    ''' text is not posted back, while this field's value is.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control119() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnFreqName"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control119
        Return ctrl
    End Function

    Public Sub __DataBinding__control119(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("FreqName"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Holds the bound FreqTime unchanged, while txtFreqTime below shows an editable copy of the
    ''' same column. Both the original and the edited time are therefore posted back.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control120() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnFreqTime"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control120
        Return ctrl
    End Function

    Public Sub __DataBinding__control120(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("FreqTime"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Literal with two static strings and one bound slot, rendered as static 0, bound 0, static 1.
    ''' For a row whose FreqName is "Night", the output is a newline and indent, then Night, then
    ''' the markup that closes the first cell and opens the second 50% cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control121() As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                                        ")
        ctrl.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 50%"">" & vbCrLf & "                                        ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control121
        Return ctrl
    End Function

    ''' <summary>
    ''' Binding fills slot 0 only. The static strings were set when the control was built and stay
    ''' the same for every row.
    ''' </summary>
    Public Sub __DataBind__control121(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        item = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(item.DataItem("FreqName"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Editable time box. Its class is the same on every row, whereas the rendered id differs per
    ''' repeater item, so the class is what selects all time boxes at once.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control122() As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtFreqTime"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "txt_FooterFreqTime")
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control122
        Return ctrl
    End Function

    Public Sub __DataBinding__control122(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        item = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("FreqTime"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Item template of the time table. It emits one row with two 50% cells: the first holds the
    ''' three hidden fields and the frequency name, and the second holds the editable time.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control117(ByVal container As Control)
        Dim freqIdField As HtmlInputHidden, freqNameField As HtmlInputHidden, freqTimeField As HtmlInputHidden
        Dim freqNameLiteral As DataBoundLiteralControl
        Dim freqTimeText As HtmlInputText
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <tr>" & vbCrLf & "                                    <td style=""width: 50%"">" & vbCrLf & "                                        "))
        freqIdField = __BuildControl__control118()
        parser.AddParsedSubObject(freqIdField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        freqNameField = __BuildControl__control119()
        parser.AddParsedSubObject(freqNameField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        freqTimeField = __BuildControl__control120()
        parser.AddParsedSubObject(freqTimeField)
        ' No whitespace literal precedes this control because its static string 0 supplies the
        ' newline and indent. Its static string 1 closes the first cell and opens the second, so
        ' the text box that follows lands in the second cell.
        freqNameLiteral = __BuildControl__control121()
        parser.AddParsedSubObject(freqNameLiteral)
        freqTimeText = __BuildControl__control122()
        parser.AddParsedSubObject(freqTimeText)
        ' Only the row is closed here. The table itself is left to the header and footer.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' Builds the time-table add button. It sends the same "AddRow" command name as the
    ''' drug-schedule footer's add button, so a handler can tell them apart only by which repeater
    ''' raised the command.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control124() As ImageButton
        Dim ctrl As ImageButton = New ImageButton()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/add_fd.png"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
        ctrl.CommandName = "AddRow"
        ctrl.CssClass = "NewButton listingBtn"
        ctrl.ID = "ImagebtnAdd"
        ctrl.ToolTip = "Add Item"
        ctrl.TabIndex = 15S
        Return ctrl
    End Function

    ''' <summary>
    ''' Footer of the time table. It emits a single centered cell spanning two columns, matching the
    ''' two cells of each item row, followed by the table's closing tag.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control123(ByVal container As Control)
        Dim addButton As ImageButton
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <tr>" & vbCrLf & "                                    <td style=""text-align: center"" colspan=""2"">" & vbCrLf & "                                        "))
        addButton = __BuildControl__control124()
        parser.AddParsedSubObject(addButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                                </table>" & vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' Creates the time-table repeater. The page field is assigned first, then the header, item and
    ''' footer builders above are attached; they run only when the repeater creates its items.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRptr_TimeTable() As Repeater
        Dim ctrl As Repeater = New Repeater()
        Rptr_TimeTable = ctrl
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control116))
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control117))
        ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control123))
        ctrl.ID = "Rptr_TimeTable"
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the pop-up panel that holds the time table. It starts with display: none and absolute
    ''' positioning at z-index 10, so it overlays the page only after its style is changed; nothing
    ''' here shows it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlDiv_DosageTimeTable() As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        Div_DosageTimeTable = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div_DosageTimeTable"
        ' top 50% with a -30px top margin places the panel slightly above the vertical middle of
        ' its containing block. left 31% and width 35% fix its horizontal span.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; left: 31%; right: 48%; top: 50%; margin-top: -30px; width: 35%; position: absolute; z-index: 10")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
        Dim timeTable As Repeater
        ' The repeater is added as a child of this div, so it renders inside the hidden panel and
        ' is shown or hidden along with it.
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        timeTable = __BuildControlRptr_TimeTable()
        parser.AddParsedSubObject(timeTable)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' An input of type "button" does not submit the form, and this one starts hidden. Nothing here
    ''' attaches a server click handler, so any action it takes must come from script.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlbtnAppendInsulDropFreqData() As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        btnAppendInsulDropFreqData = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnAppendInsulDropFreqData"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    ''' <summary>
    ''' Free-text dosage box. The placeholder is a plain attribute that the browser shows only while
    ''' the box is empty; it is not posted as the box's value.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtinsulDropDosage() As HtmlTextArea
        Dim ctrl As HtmlTextArea = New HtmlTextArea()
        txtinsulDropDosage = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "txtinsulDropDosage"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "resize: none; width: 98%; height: 90%; margin-left: 5px; margin-right: 5px;")
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Dosage")
        Return ctrl
    End Function

    ''' <summary>
    ''' Header of another repeater. Like the time-table header, it is taken from the compiled string
    ''' resource by offset and length.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control125(ByVal container As Control)
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3878, 758, True))
    End Sub

    ''' <summary>
    ''' Literal that opens a row and its first cell (static 0), writes ItemSlno as visible text
    ''' (bound 0), then adds indent (static 1) before whatever is added next.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control127() As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                                        <tr>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                ")
        ctrl.SetStaticString(1, vbCrLf & "                                                ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control127
        Return ctrl
    End Function

    ''' <summary>
    ''' Writes ItemSlno as cell text. The hidden field below carries the same column, because
    ''' rendered literal text is not part of the postback.
    ''' </summary>
    Public Sub __DataBind__control127(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        item = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(item.DataItem("ItemSlno"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden copy of ItemSlno for postback. It is found by its ID within the owning repeater item.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control128() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnItemSlno"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control128
        Return ctrl
    End Function

    Public Sub __DataBinding__control128(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("ItemSlno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden copy of ItemTime for the row. It stays empty until the owning repeater is data-bound.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control129() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnItemTime"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control129
        Return ctrl
    End Function

    Public Sub __DataBinding__control129(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(item.DataItem("ItemTime"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Literal that closes the current cell and places bound slot 0 in a new cell. It then closes
    ''' that cell and opens another with an empty class, so the bound value always sits in a cell of
    ''' its own.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control130() As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                ")
        ctrl.SetStaticString(1, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class=''>" & vbCrLf & "                                                ")
        ' Slot 0 is filled by __DataBind__control130 when the item is data-bound. Until then only
        ' the static markup is set.
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control130
        Return ctrl
    End Function

End Class
End Namespace
