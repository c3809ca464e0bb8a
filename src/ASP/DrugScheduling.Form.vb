Option Strict On
Option Explicit On

Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class ns_drugscheduling_aspx
    Inherits Global.NS_DrugScheduling

    ''' <summary>
    ''' Builds the hidden message button. It is stored in the MsgButton field before anything else
    ''' is set, because the render method later reads MsgButton.ClientID and writes it into the page
    ''' script. The inline display:none keeps the button out of view, so it only acts when something
    ''' triggers it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlMsgButton() As Button
        Dim msgButtonControl As Button = New Button()
        Me.MsgButton = msgButtonControl
        msgButtonControl.TemplateControl = Me
        ' The theme skin is applied before the explicit ID, Text and attributes are set, so the
        ' values below override anything the skin sets for the same properties.
        msgButtonControl.ApplyStyleSheetSkin(Me)
        msgButtonControl.ID = "MsgButton"
        msgButtonControl.Text = ""
        ' IAttributeAccessor writes these attributes into the rendered tag as given, so the class
        ' name and inline style reach the browser exactly as written here.
        CType(msgButtonControl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(msgButtonControl, IAttributeAccessor).SetAttribute("Style", "height: 30px; width: 100px;  display: none")
        Return msgButtonControl
    End Function

    ''' <summary>
    ''' Fills the update panel's content container passed in as __ctrl. Static markup literals and
    ''' server controls are added in document order, and that order is the render order. Many
    ''' literals open a table cell or list item that a later literal closes. Moving or dropping a
    ''' call therefore shifts elements and can leave the surrounding markup unbalanced. Each control
    ''' builder also stores its control in the matching page field, so those fields are only set
    ''' once the panel instantiates this template.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control10(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        ' Opens SummaryDiv, which wraps everything in the panel. It is closed by markup in a later
        ' literal, not here.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""SummaryDiv"" style=""width:100%;box-sizing:border-box;margin-top:35px;padding:2px;"">" & vbCrLf & "                "))
        Dim hidDrugScheduleColumnControl As HtmlInputHidden = Me.__BuildControlhidDrugScheduleColumn()
        parser.AddParsedSubObject(hidDrugScheduleColumnControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim hidEnablePharmReqControl As HtmlInputHidden = Me.__BuildControlhidEnablePharmReq()
        parser.AddParsedSubObject(hidEnablePharmReqControl)
        ' Takes its text from the page string resource at the given offset and length, using the
        ' pointer set in FrameworkInitialize. Unlike the inline literals, this text is not visible
        ' in this method.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9134, 470, True))
        Dim divLblPIdControl As HtmlGenericControl = Me.__BuildControldivLbl_pId()
        parser.AddParsedSubObject(divLblPIdControl)
        ' The literals between the label divs close one table cell and open the next. The caption
        ' text, such as the patient name heading, is written inline here rather than coming from a
        ' control.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                 </td>" & vbCrLf & "                                 <td>" & vbCrLf & "                                       Patient Name" & vbCrLf & "                                 </td>" & vbCrLf & "                                 <td>" & vbCrLf & "                                       "))
        Dim divLblPatientNameControl As HtmlGenericControl = Me.__BuildControldivLbl_PatientName()
        parser.AddParsedSubObject(divLblPatientNameControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                 </td>" & vbCrLf & "                                 <td>" & vbCrLf & "                                     Doctor" & vbCrLf & "                                 </td>" & vbCrLf & "                              <td>" & vbCrLf & "                                   "))
        Dim divDoctorNameControl As HtmlGenericControl = Me.__BuildControldiv_DoctorName()
        parser.AddParsedSubObject(divDoctorNameControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        ' The doctor drop-down goes in the same cell as div_DoctorName, right after it, with only
        ' whitespace between them.
        Dim cmbDoctorControl As DropDownList = Me.__BuildControlcmbDoctor()
        parser.AddParsedSubObject(cmbDoctorControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9604, 337, True))
        Dim divLblIpNoControl As HtmlGenericControl = Me.__BuildControldivLbl_IpNo()
        parser.AddParsedSubObject(divLblIpNoControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9941, 301, True))
        Dim divLblAdmitDateControl As HtmlGenericControl = Me.__BuildControldivLbl_AdmitDate()
        parser.AddParsedSubObject(divLblAdmitDateControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10242, 315, True))
        Dim divLblNursingStationControl As HtmlGenericControl = Me.__BuildControldivLbl_NursingStation()
        parser.AddParsedSubObject(divLblNursingStationControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10557, 355, True))
        Dim divLblRoomTypeControl As HtmlGenericControl = Me.__BuildControldivLbl_RoomType()
        parser.AddParsedSubObject(divLblRoomTypeControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10912, 275, True))
        Dim divRoomControl As HtmlGenericControl = Me.__BuildControlDiv_Room()
        parser.AddParsedSubObject(divRoomControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11187, 264, True))
        Dim divLblBedNoControl As HtmlGenericControl = Me.__BuildControldivLbl_BedNo()
        parser.AddParsedSubObject(divLblBedNoControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11451, 328, True))
        Dim hidSaveControl As HtmlInputHidden = Me.__BuildControlhidSave()
        parser.AddParsedSubObject(hidSaveControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11779, 289, True))
        ' The label that follows points at this checkbox through for="chkDispAllGeneric". The
        ' render method's script also reads this element's checked state by that id, so the ID set
        ' by the builder has to stay the same.
        Dim chkDispAllGenericControl As HtmlInputCheckBox = Me.__BuildControlchkDispAllGeneric()
        parser.AddParsedSubObject(chkDispAllGenericControl)
        parser.AddParsedSubObject(New LiteralControl("<label" & vbCrLf & "                                    for=""chkDispAllGeneric"" style=""padding-left: 5px;"">Show All Generic</label>"))
        Dim hdnGenSearchControl As HtmlInputHidden = Me.__BuildControlhdn_GenSearch()
        parser.AddParsedSubObject(hdnGenSearchControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </li>" & vbCrLf & "                            <li style=""display: inline; padding-left: 20px;"">" & vbCrLf & "                                "))
        ' Matches the generic checkbox above. Its checked state is sent as the Favourite value in
        ' the brand (MEDICINE) search request built by the render method's script.
        Dim chkDispAllMedicineControl As HtmlInputCheckBox = Me.__BuildControlchkDispAllMedicine()
        parser.AddParsedSubObject(chkDispAllMedicineControl)
        parser.AddParsedSubObject(New LiteralControl("<label" & vbCrLf & "                                    for=""chkDispAllMedicine"" style=""padding-left: 5px;"">Show All Brand</label>"))
        Dim hdnMedSearchControl As HtmlInputHidden = Me.__BuildControlhdn_MedSearch()
        parser.AddParsedSubObject(hdnMedSearchControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12068, 296, True))
        ' The pharmacy list div is followed by the hdn_PharCode hidden field in the same list
        ' item.
        Dim divPharListControl As HtmlGenericControl = Me.__BuildControldiv_PharList()
        parser.AddParsedSubObject(divPharListControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim hdnPharCodeControl As HtmlInputHidden = Me.__BuildControlhdn_PharCode()
        parser.AddParsedSubObject(hdnPharCodeControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </li>" & vbCrLf & "                            <li style=""display: inline; padding-left: 10px;"">" & vbCrLf & "                                "))
        Dim btnMedSearchControl As HtmlInputButton = Me.__BuildControlbtn_MedSearch()
        parser.AddParsedSubObject(btnMedSearchControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </li>" & vbCrLf & "                             <li style=""display: inline;padding-left: 10px;"">" & vbCrLf & "                             "))
        Dim lblSendRequestControl As HtmlGenericControl = Me.__BuildControllblSendRequest()
        parser.AddParsedSubObject(lblSendRequestControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </li>" & vbCrLf & "                        </ul>" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div>" & vbCrLf & "                        "))
        ' These three hidden inputs sit inside the update panel, so their values go back to the
        ' server with partial postbacks from the panel.
        Dim hdnStateDoCodeControl As HtmlInputHidden = Me.__BuildControlhdnStateDoCode()
        parser.AddParsedSubObject(hdnStateDoCodeControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim hdnActionStateControl As HtmlInputHidden = Me.__BuildControlhdnActionState()
        parser.AddParsedSubObject(hdnActionStateControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim hdnPageStateControl As HtmlInputHidden = Me.__BuildControlhdnPageState()
        parser.AddParsedSubObject(hdnPageStateControl)
        ' Opens div_stopMed. The five hidden inputs below are nested inside it, and a later
        ' resource literal continues that markup before the schedule repeater.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                        <div id=""div_stopMed"">" & vbCrLf & "                            "))
        Dim hdnPdcSlnoControl As HtmlInputHidden = Me.__BuildControlhdn_PDC_SLNO()
        parser.AddParsedSubObject(hdnPdcSlnoControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim hdnItCodeControl As HtmlInputHidden = Me.__BuildControlhdn_IT_CODE()
        parser.AddParsedSubObject(hdnItCodeControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim hdnPddDateControl As HtmlInputHidden = Me.__BuildControlhdn_PDD_DATE()
        parser.AddParsedSubObject(hdnPddDateControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim hdnExtMedicineControl As HtmlInputHidden = Me.__BuildControlhdn_ExtMedicine()
        parser.AddParsedSubObject(hdnExtMedicineControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Dim hdnDisconReasonControl As HtmlInputHidden = Me.__BuildControlhdnDisconReason()
        parser.AddParsedSubObject(hdnDisconReasonControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12364, 892, True))
        ' The drug schedule repeater comes after a resource literal, which supplies the markup
        ' around its rows.
        Dim rptrDrugScheduleControl As Repeater = Me.__BuildControlRptr_DrugSchedule()
        parser.AddParsedSubObject(rptrDrugScheduleControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    "))
        Dim divDosageTimeTableControl As HtmlGenericControl = Me.__BuildControlDiv_DosageTimeTable()
        parser.AddParsedSubObject(divDosageTimeTableControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "               " & vbCrLf & "                    "))
        Dim btnAppendInsulDropFreqDataControl As HtmlInputButton = Me.__BuildControlbtnAppendInsulDropFreqData()
        parser.AddParsedSubObject(btnAppendInsulDropFreqDataControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13256, 1495, True))
        Dim txtInsulDropDosageControl As HtmlTextArea = Me.__BuildControltxtinsulDropDosage()
        parser.AddParsedSubObject(txtInsulDropDosageControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14751, 813, True))
        ' The frequency-time, history and scheduled-today repeaters are each placed between
        ' resource literals, which supply the table markup around their items.
        Dim rptrInsulineDropFreqTimeControl As Repeater = Me.__BuildControlrptr_InsulineDropFreqTime()
        parser.AddParsedSubObject(rptrInsulineDropFreqTimeControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15564, 2222, True))
        Dim rptrHistoryControl As Repeater = Me.__BuildControlrptr_History()
        parser.AddParsedSubObject(rptrHistoryControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17786, 257, True))
        Dim rptrTableScheduledTodayControl As Repeater = Me.__BuildControlrptr_TableScheduledToday()
        parser.AddParsedSubObject(rptrTableScheduledTodayControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18043, 362, True))
        Dim divOtherAdviceDataControl As HtmlGenericControl = Me.__BuildControldivOtherAdviceData()
        parser.AddParsedSubObject(divOtherAdviceDataControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18405, 4021, True))
        Dim viewButtonControl As HtmlInputButton = Me.__BuildControlViewButton()
        parser.AddParsedSubObject(viewButtonControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                          "))
        ' btSave is a server Button, unlike the HtmlInputButton controls above, and it sits in the
        ' table cell opened by the preceding literal.
        Dim btSaveControl As Button = Me.__BuildControlbtSave()
        parser.AddParsedSubObject(btSaveControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(22426, 408, True))
        ' MsgButton is the last control added. Its field is only assigned at this point, which
        ' happens when the panel's template is instantiated.
        Dim msgButtonControl As Button = Me.__BuildControlMsgButton()
        parser.AddParsedSubObject(msgButtonControl)
        ' The final resource literal closes the markup still open in the panel content.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(22834, 268, True))
    End Sub

    ''' <summary>
    ''' Creates the update panel. Its content is not built here: CompiledTemplateBuilder wraps
    ''' __BuildControl__control10, which runs only when the panel instantiates its content template.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDrugSchedulingAspx_UpdatePanel() As UpdatePanel
        Dim updatePanelControl As UpdatePanel = New UpdatePanel()
        Me.DrugSchedulingAspx_UpdatePanel = updatePanelControl
        updatePanelControl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
        updatePanelControl.ID = "DrugSchedulingAspx_UpdatePanel"
        Return updatePanelControl
    End Function

    ''' <summary>
    ''' Builds the server form. The ScriptManager is added first because an UpdatePanel needs a
    ''' ScriptManager on the page. After it come the discontinue-reason text area, the progress
    ''' indicator, a group of hidden inputs, the confirmation div and finally the update panel. The
    ''' hidden inputs added here sit outside the panel.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlform_DrugScheduling() As HtmlForm
        Dim formControl As HtmlForm = New HtmlForm()
        Me.form_DrugScheduling = formControl
        formControl.ID = "form_DrugScheduling"
        ' overflow:hidden is set on the form tag, so content that overflows the form is clipped
        ' rather than scrolled.
        CType(formControl, IAttributeAccessor).SetAttribute("style", "overflow:hidden;")
        Dim parser As IParserAccessor = formControl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    " & vbCrLf & "        " & vbCrLf & "        "))
        Dim scriptManagerControl As ScriptManager = Me.__BuildControlDrugSchedulingAspx_ScriptManager()
        parser.AddParsedSubObject(scriptManagerControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(23102, 624, True))
        Dim txtDiscontReasonControl As HtmlTextArea = Me.__BuildControltxtDiscontReason()
        parser.AddParsedSubObject(txtDiscontReasonControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & "                </tr>" & vbCrLf & "            </table>" & vbCrLf & "        </div>" & vbCrLf & vbCrLf & "        "))
        Dim updateProgressControl As UpdateProgress = Me.__BuildControlUpdateProgress1()
        parser.AddParsedSubObject(updateProgressControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(23726, 271, True))
        ' hdn_pageState is a separate control from the hdnPageState built inside the update panel.
        ' The two names differ only in letter case and are stored in different fields.
        Dim hdnPageStateControl As HtmlInputHidden = Me.__BuildControlhdn_pageState()
        parser.AddParsedSubObject(hdnPageStateControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim hdnFilterOptionControl As HtmlInputHidden = Me.__BuildControlhdnFilterOption()
        parser.AddParsedSubObject(hdnFilterOptionControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                 "))
        Dim hdnFreqTypeControl As HtmlInputHidden = Me.__BuildControlhdnfreqType()
        parser.AddParsedSubObject(hdnFreqTypeControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                 "))
        Dim hdnBrouhtDrugSchControl As HtmlInputHidden = Me.__BuildControlhdnBrouhtDrugSch()
        parser.AddParsedSubObject(hdnBrouhtDrugSchControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                  "))
        Dim hdnFreqSelectionControl As HtmlInputHidden = Me.__BuildControlhdnFreqSelection()
        parser.AddParsedSubObject(hdnFreqSelectionControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim hdnScheduleAlertControl As HtmlInputHidden = Me.__BuildControlhdnScheduleAlert()
        parser.AddParsedSubObject(hdnScheduleAlertControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            "))
        Dim divConfirmationControl As HtmlGenericControl = Me.__BuildControldivconfirmation()
        parser.AddParsedSubObject(divConfirmationControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        ' The update panel is the last child of the form. Its template content is built when the
        ' panel instantiates it, not during this call.
        Dim updatePanelControl As UpdatePanel = Me.__BuildControlDrugSchedulingAspx_UpdatePanel()
        parser.AddParsedSubObject(updatePanelControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "     " & vbCrLf & "    "))
        Return formControl
    End Function

    ''' <summary>
    ''' Builds the page's root tree. The head is added first and the form second, and
    ''' __Render__control1 relies on that order when it renders Controls(0) and Controls(1).
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As ns_drugscheduling_aspx)
        ' Culture is initialized before any child control is built, so the builders run under the
        ' page's culture settings.
        Me.InitializeCulture()
        Dim headControl As HtmlHead = Me.__BuildControlHead1()
        Dim formControl As HtmlForm
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(headControl)
        formControl = Me.__BuildControlform_DrugScheduling()
        parser.AddParsedSubObject(formControl)
        ' Replaces the default child rendering with __Render__control1, which writes the
        ' surrounding markup and scripts around the two child controls.
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    ''' <summary>
    ''' Writes the whole page. It emits the doctype and html tag, renders the head, then streams
    ''' long script blocks from the UTF-8 string resource. Request values, today's date and the
    ''' MsgButton client id are spliced between those blocks. Finally it renders the form and writes
    ''' the closing tags. The fragments split JavaScript string literals across writes, so each
    ''' inserted value lands inside quotes opened by the text before it.
    ''' </summary>
    Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf)
        ' Controls(0) is the head added first in __BuildControlTree.
        parameterContainer.Controls(0).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 23997, 5808, True)
        ' The DoCode query value is encoded with JavaScriptStringEncode and written between single
        ' quotes opened by the resource text. If the parameter is absent, the encoder returns an
        ' empty string, so the script gets an empty literal.
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        ' Continues the generic search URL. The typed word goes through escape(sCurWord), Mode is
        ' GENERIC, and Favourite takes the chkDispAllGeneric checked state, followed by the
        ' encoded patient number.
        __w.Write("' + ""&Filter="" + escape(sCurWord) + ""&Mode=GENERIC&Favourite="" + $(""#chkDispAllGeneric"").prop('checked') + ""&Pt_no="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("Pt_no")))
        __w.Write("' + ""&OraConn="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("OraConn")))
        ' Closes the generic branch of the script's if-else. The else branch builds a request to
        ' AjaxRequest.aspx with ReqType EMR-GetMedicine, starting again with the encoded DoCode.
        __w.Write("' + ""&Insured=false"";" & vbCrLf & "                } else {" & vbCrLf & "                    RequestUrl = ""../AjaxRequest.aspx?ReqType=EMR-GetMedicine&DoCode="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        Me.WriteUTF8ResourceString(__w, 29805, 370, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        ' The brand search uses Mode MEDICINE and reads chkDispAllMedicine for Favourite.
        ' Otherwise its URL is built the same way as the generic one.
        __w.Write("' + ""&Filter="" + escape(sCurWord) + ""&Mode=MEDICINE&Favourite="" + $(""#chkDispAllMedicine"").prop('checked') + ""&Pt_no="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("Pt_no")))
        __w.Write("' + ""&OraConn="" + '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("OraConn")))
        Me.WriteUTF8ResourceString(__w, 30175, 566, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        Me.WriteUTF8ResourceString(__w, 30741, 12510, True)
        ' Today's date is formatted with the invariant culture and a fixed dd/MM/yyyy pattern.
        ' This gives the script a two-digit day and month and a four-digit year with slashes,
        ' whatever culture InitializeCulture set.
        __w.Write(DateTime.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))
        Me.WriteUTF8ResourceString(__w, 43251, 6525, True)
        ' Writes MsgButton's rendered client id into the script so the script can find the button.
        ' This requires the MsgButton field to have been set when the update panel instantiated
        ' its template.
        __w.Write(Me.MsgButton.ClientID)
        Me.WriteUTF8ResourceString(__w, 49776, 837, True)
        __w.Write(Me.MsgButton.ClientID)
        Me.WriteUTF8ResourceString(__w, 50613, 11053, True)
        ' Controls(1) is the form, so all server controls render after the script blocks above
        ' them.
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
    End Sub

    ''' <summary>
    ''' The order matters. The base setup runs first, and the string resource pointer is set before
    ''' the tree is built, because CreateResourceBasedLiteralControl reads from it during building.
    ''' File dependencies are registered after building.
    ''' </summary>
    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation for the form, query string and cookie collections. They are
        ' checked when they are next read, which includes the Request(...) reads in the render
        ' method.
        Me.Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 982493384
    End Function

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

End Class
End Namespace
