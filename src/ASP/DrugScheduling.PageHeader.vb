Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Partial Public Class ns_drugscheduling_aspx
    Inherits Global.NS_DrugScheduling
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Shared across every instance of the page class in the application domain. The constructor
    ''' sets it to True only after filling the two shared fields below, so that setup runs on the
    ''' first construction instead of on every request.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Filled from ReadStringResource on the first construction and kept for all later instances.
    ''' The page's string resource supplies the resource-based literal that closes the head.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Set once from the page's two paths, the markup file and its code file, as wrapped by
    ''' GetWrappedFileDependencies. Nothing in this class reads it afterwards.
    ''' </summary>
    Private Shared __fileDependencies As Object

    ''' <summary>
    ''' Runs for every page instance. The virtual path is assigned each time, but the shared
    ''' resource and dependency fields are filled only on the pass where __initialized is still
    ''' False.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/NS/DrugScheduling.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            ' dependencies(1) declares two slots, indices 0 and 1, one for each path assigned
            ' below.
            Dim dependencies(1) As String
            dependencies(0) = "~/NS/DrugScheduling.aspx"
            dependencies(1) = "~/NS/DrugScheduling.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            ' The flag is set last, so the block counts as done only after both shared fields hold
            ' values.
            __initialized = True
        End If
        ' ScriptTimeout is measured in seconds, so 30000000 allows about 347 days (30000000 /
        ' 86400 ≈ 347.2) before the request may be aborted. It is assigned on every construction,
        ' outside the one-time block.
        Server.ScriptTimeout = 30000000
    End Sub

    ''' <summary>
    ''' Returning False means handlers are not bound to page events by method name, such as
    ''' Page_Load. Any page event handler must be attached explicitly to run.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The title's text is added as a parsed literal child, so the rendered title is exactly "Drug
    ''' Scheduling" with no surrounding whitespace.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control2() As HtmlTitle
        Dim title As New HtmlTitle()
        Dim parser As IParserAccessor = title
        parser.AddParsedSubObject(New LiteralControl("Drug Scheduling"))
        Return title
    End Function

    ''' <summary>
    ''' First of six stylesheet builders that differ only in Href. rel and type go through
    ''' IAttributeAccessor, so they render as plain attributes on the link tag.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As HtmlLink
        Dim link As New HtmlLink()
        link.Href = "../css/EMRPatientRecord.css"
        DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
        Return link
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As HtmlLink
        Dim link As New HtmlLink()
        link.Href = "../css/NSStyle.css"
        DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
        Return link
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control5() As HtmlLink
        Dim link As New HtmlLink()
        link.Href = "../css/EMRStyle.css"
        DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
        Return link
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As HtmlLink
        Dim link As New HtmlLink()
        ' The jQuery UI theme file is named by its full path, including the theme folder, so
        ' changing themes means editing this Href.
        link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
        DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
        Return link
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As HtmlLink
        Dim link As New HtmlLink()
        link.Href = "../CSS/jquery.datetimepicker.css"
        DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
        Return link
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As HtmlLink
        Dim link As New HtmlLink()
        link.Href = "../CSS/jquery-DT-pagination.css"
        DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
        Return link
    End Function

    ''' <summary>
    ''' The head is stored in Head1 before any children are added. The title and six stylesheet
    ''' links are then appended, and the call order here is the render order. For rules of equal
    ''' specificity a later stylesheet overrides an earlier one, so reordering these calls can
    ''' change how the page looks.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlHead1() As HtmlHead
        ' The constructor argument is the tag name that gets rendered.
        Dim head As New HtmlHead("head")
        Head1 = head
        head.ID = "Head1"
        Dim title As HtmlTitle = __BuildControl__control2()
        Dim link1, link2, link3, link4, link5, link6 As HtmlLink
        Dim parser As IParserAccessor = head
        parser.AddParsedSubObject(title)
        link1 = __BuildControl__control3()
        parser.AddParsedSubObject(link1)
        link2 = __BuildControl__control4()
        parser.AddParsedSubObject(link2)
        link3 = __BuildControl__control5()
        parser.AddParsedSubObject(link3)
        link4 = __BuildControl__control6()
        parser.AddParsedSubObject(link4)
        link5 = __BuildControl__control7()
        parser.AddParsedSubObject(link5)
        link6 = __BuildControl__control8()
        parser.AddParsedSubObject(link6)
        ' The last child comes from the page's string resource, starting at offset 0 with a length
        ' of 616, rather than from an inline string. It renders after all six links, and True
        ' marks that slice as ASCII-only.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 616, True))
        Return head
    End Function

    ''' <summary>
    ''' A page may hold only one ScriptManager, and the UpdateProgress built below needs one on the
    ''' page to work.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDrugSchedulingAspx_ScriptManager() As ScriptManager
        Dim manager As New ScriptManager()
        DrugSchedulingAspx_ScriptManager = manager
        manager.ID = "DrugSchedulingAspx_ScriptManager"
        Return manager
    End Function

    ''' <summary>
    ''' The textarea spans 90% of its container's width. Its id is set before the attributes, and
    ''' the attributes render unchanged.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtDiscontReason() As HtmlTextArea
        Dim textArea As New HtmlTextArea()
        txtDiscontReason = textArea
        textArea.ID = "txtDiscontReason"
        DirectCast(textArea, IAttributeAccessor).SetAttribute("style", "width: 90%")
        ' maxlength is only an HTML attribute checked by the browser. Nothing in this builder
        ' limits the posted text to 400 characters on the server.
        DirectCast(textArea, IAttributeAccessor).SetAttribute("maxlength", "400")
        DirectCast(textArea, IAttributeAccessor).SetAttribute("class", "Mandatory")
        Return textArea
    End Function

    ''' <summary>
    ''' Template body for UpdateProgress1, called each time the template is instantiated with the
    ''' container passed as __ctrl. It adds only whitespace (two line breaks and padding), so this
    ''' template shows no visible content.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control9(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "            "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdateProgress1() As UpdateProgress
        ' The control is assigned to UpdateProgress1 first, so the page's member refers to it even
        ' before its template and ID are set.
        Dim progress As New UpdateProgress()
        UpdateProgress1 = progress
        ' CompiledTemplateBuilder wraps __BuildControl__control9 as the ProgressTemplate. The
        ' method is not called here, only when the template is instantiated.
        progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
        progress.ID = "UpdateProgress1"
        Return progress
    End Function

    ''' <summary>
    ''' Hidden inputs start from the Value set in their builder. On postback HtmlInputHidden takes
    ''' the value the browser posted instead, so these defaults hold only for the first render or
    ''' until client script changes them.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdn_pageState() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdn_pageState = hidden
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdn_pageState"
        ' Starts as an empty string. This control has a different ID from hdnPageState, which
        ' starts as "CREATE", so the two are separate fields despite their similar names.
        hidden.Value = ""
        Return hidden
    End Function

    ''' <summary>
    ''' No Value is assigned, so the field renders empty until something sets it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnFilterOption() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnFilterOption = hidden
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnFilterOption"
        Return hidden
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnfreqType() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnfreqType = hidden
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnfreqType"
        ' Starts as the one-letter text "N", not a Boolean, so any comparison against it is a
        ' string comparison.
        hidden.Value = "N"
        Return hidden
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnBrouhtDrugSch() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnBrouhtDrugSch = hidden
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnBrouhtDrugSch"
        ' Starts as "N", like hdnfreqType above.
        hidden.Value = "N"
        Return hidden
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnFreqSelection() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnFreqSelection = hidden
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnFreqSelection"
        Return hidden
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnScheduleAlert() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnScheduleAlert = hidden
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnScheduleAlert"
        Return hidden
    End Function

    ''' <summary>
    ''' The div is hidden by its inline display:none, carries the tooltip/title "Confirmation", and
    ''' its only child here is whitespace.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivconfirmation() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divconfirmation = div
        div.ID = "divconfirmation"
        DirectCast(div, IAttributeAccessor).SetAttribute("title", "Confirmation")
        DirectCast(div, IAttributeAccessor).SetAttribute("style", "width: 20%; text-align: center; padding-top: 3%; padding-bottom: 2%; font-size: 12px; font-weight: bold; display: none;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Return div
    End Function

    ''' <summary>
    ''' From here on most builders also set TemplateControl to the page. Head1, the ScriptManager,
    ''' the text area and the hidden fields above do not, and neither does cmbPharmacy.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidDrugScheduleColumn() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidDrugScheduleColumn = hidden
        hidden.TemplateControl = Me
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidDrugScheduleColumn"
        Return hidden
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidEnablePharmReq() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidEnablePharmReq = hidden
        hidden.TemplateControl = Me
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidEnablePharmReq"
        Return hidden
    End Function

    ''' <summary>
    ''' The patient, doctor, admission and room divs that follow share this shape: a bold inline
    ''' style and a whitespace-only child. None of these builders sets any text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_pId() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divLbl_pId = div
        div.TemplateControl = Me
        div.ID = "divLbl_pId"
        DirectCast(div, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return div
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_PatientName() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divLbl_PatientName = div
        div.TemplateControl = Me
        div.ID = "divLbl_PatientName"
        DirectCast(div, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                  "))
        Return div
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldiv_DoctorName() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        div_DoctorName = div
        div.TemplateControl = Me
        div.ID = "div_DoctorName"
        DirectCast(div, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                               "))
        Return div
    End Function

    ''' <summary>
    ''' The control is stored in cmbDoctor and given the page as its TemplateControl before any skin
    ''' or attribute is applied.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlcmbDoctor() As DropDownList
        Dim list As New DropDownList()
        cmbDoctor = list
        list.TemplateControl = Me
        ' The stylesheet skin is applied before the explicit name, title and Style attributes, so
        ' those attribute settings come after whatever the skin sets.
        list.ApplyStyleSheetSkin(Me)
        DirectCast(list, IAttributeAccessor).SetAttribute("name", "cmbDoctor")
        list.ID = "cmbDoctor"
        DirectCast(list, IAttributeAccessor).SetAttribute("title", "Select Doctor")
        DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 90%; margin-left: 5px;")
        Return list
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_IpNo() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divLbl_IpNo = div
        div.TemplateControl = Me
        div.ID = "divLbl_IpNo"
        DirectCast(div, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Return div
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_AdmitDate() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divLbl_AdmitDate = div
        div.TemplateControl = Me
        div.ID = "divLbl_AdmitDate"
        DirectCast(div, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                          "))
        Return div
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_NursingStation() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divLbl_NursingStation = div
        div.TemplateControl = Me
        div.ID = "divLbl_NursingStation"
        DirectCast(div, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return div
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_RoomType() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divLbl_RoomType = div
        div.TemplateControl = Me
        div.ID = "divLbl_RoomType"
        DirectCast(div, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                  "))
        Return div
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Room() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        Div_Room = div
        div.TemplateControl = Me
        div.ID = "Div_Room"
        DirectCast(div, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Return div
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivLbl_BedNo() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        divLbl_BedNo = div
        div.TemplateControl = Me
        div.ID = "divLbl_BedNo"
        DirectCast(div, IAttributeAccessor).SetAttribute("style", "font-weight:bold;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                      "))
        Return div
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidSave() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidSave = hidden
        hidden.TemplateControl = Me
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidSave"
        hidden.Value = ""
        Return hidden
    End Function

    ''' <summary>
    ''' The checkbox is given a "checkbox" type attribute and a vertical-align style. Its checked
    ''' state is not set here, so it starts unchecked.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlchkDispAllGeneric() As HtmlInputCheckBox
        Dim checkBox As New HtmlInputCheckBox()
        chkDispAllGeneric = checkBox
        checkBox.TemplateControl = Me
        DirectCast(checkBox, IAttributeAccessor).SetAttribute("type", "checkbox")
        checkBox.ID = "chkDispAllGeneric"
        DirectCast(checkBox, IAttributeAccessor).SetAttribute("style", "vertical-align: middle")
        Return checkBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdn_GenSearch() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdn_GenSearch = hidden
        hidden.TemplateControl = Me
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdn_GenSearch"
        ' Holds the text "false" rather than a Boolean, and is replaced by the posted value on
        ' postback.
        hidden.Value = "false"
        Return hidden
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlchkDispAllMedicine() As HtmlInputCheckBox
        Dim checkBox As New HtmlInputCheckBox()
        chkDispAllMedicine = checkBox
        checkBox.TemplateControl = Me
        DirectCast(checkBox, IAttributeAccessor).SetAttribute("type", "checkbox")
        checkBox.ID = "chkDispAllMedicine"
        DirectCast(checkBox, IAttributeAccessor).SetAttribute("style", "vertical-align: middle")
        Return checkBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdn_MedSearch() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdn_MedSearch = hidden
        hidden.TemplateControl = Me
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdn_MedSearch"
        ' Starts as the text "false", matching hdn_GenSearch.
        hidden.Value = "false"
        Return hidden
    End Function

    ''' <summary>
    ''' Unlike cmbDoctor, this dropdown is given no TemplateControl. It is built inside
    ''' __BuildControldiv_PharList, so the cmbPharmacy member is assigned when that div is built.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlcmbPharmacy() As DropDownList
        Dim list As New DropDownList()
        cmbPharmacy = list
        list.ApplyStyleSheetSkin(Me)
        DirectCast(list, IAttributeAccessor).SetAttribute("name", "cmbPharmacy")
        list.ID = "cmbPharmacy"
        DirectCast(list, IAttributeAccessor).SetAttribute("title", "Select Pharmacy")
        ' The dropdown takes 15% of its container's width, narrower than cmbDoctor's 90%.
        DirectCast(list, IAttributeAccessor).SetAttribute("Style", "width: 15%; margin-left: 5px;")
        Return list
    End Function

    ''' <summary>
    ''' The div renders inline and wraps the pharmacy dropdown between two whitespace literals. The
    ''' order of the three AddParsedSubObject calls is the render order.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldiv_PharList() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        div_PharList = div
        div.TemplateControl = Me
        div.ID = "div_PharList"
        DirectCast(div, IAttributeAccessor).SetAttribute("style", "display: inline;")
        Dim pharmacyList As DropDownList
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        ' The dropdown is created here rather than beforehand, so it exists only as a child of
        ' this div.
        pharmacyList = __BuildControlcmbPharmacy()
        parser.AddParsedSubObject(pharmacyList)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return div
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdn_PharCode() As HtmlInputHidden
        ' Starts empty and, like the other hidden fields, takes the posted value on postback.
        Dim hidden As New HtmlInputHidden()
        hdn_PharCode = hidden
        hidden.TemplateControl = Me
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdn_PharCode"
        hidden.Value = ""
        Return hidden
    End Function

    ''' <summary>
    ''' A "button" type does not submit the form on click by itself. The control starts hidden by
    ''' its inline display:none, and its caption is the text "Search[F6]".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtn_MedSearch() As HtmlInputButton
        Dim button As New HtmlInputButton()
        btn_MedSearch = button
        button.TemplateControl = Me
        DirectCast(button, IAttributeAccessor).SetAttribute("type", "button")
        button.ID = "btn_MedSearch"
        button.Value = "Search[F6]"
        DirectCast(button, IAttributeAccessor).SetAttribute("class", "NewButton")
        DirectCast(button, IAttributeAccessor).SetAttribute("style", "display: none")
        Return button
    End Function

    ''' <summary>
    ''' Renders as a label tag with inline colour, padding and font settings. No text is set here,
    ''' so it is empty until assigned.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblSendRequest() As HtmlGenericControl
        Dim label As New HtmlGenericControl("label")
        lblSendRequest = label
        label.TemplateControl = Me
        label.ID = "lblSendRequest"
        DirectCast(label, IAttributeAccessor).SetAttribute("style", "color: rgb(236, 82, 22); padding-right:5px;padding-top:5px;font-weight:bold;font-size: 11px;")
        Return label
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnStateDoCode() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnStateDoCode = hidden
        hidden.TemplateControl = Me
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnStateDoCode"
        Return hidden
    End Function

    ''' <summary>
    ''' No Value is assigned, so the field starts empty, like hdnStateDoCode.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnActionState() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnActionState = hidden
        hidden.TemplateControl = Me
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnActionState"
        Return hidden
    End Function

    ''' <summary>
    ''' Starts as "CREATE", and on postback the posted value replaces it as with the other hidden
    ''' inputs. This is a different control from hdn_pageState despite the similar ID.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPageState() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnPageState = hidden
        hidden.TemplateControl = Me
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnPageState"
        hidden.Value = "CREATE"
        Return hidden
    End Function

End Class
End Namespace
