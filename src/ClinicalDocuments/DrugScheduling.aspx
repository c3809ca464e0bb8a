<%@ Page Language="VB" MasterPageFile="~/Site.Master" AutoEventWireup="true" CodeFile="~/ClinicalDocuments/DrugScheduling.aspx.vb" Inherits="NS_DrugScheduling" %>

<asp:Content ContentPlaceHolderID="CPHTopOfPage" runat="server">
</asp:Content>
<asp:Content ContentPlaceHolderID="CPHDocumentDetail" runat="server">

    <asp:Repeater runat="server" ID="rptr_TableScheduledToday">
                                        <HeaderTemplate>
                                     </HeaderTemplate>
                                        <ItemTemplate>
                                    <tr>
                                        <td style="text-align: left;">
                                            <input id="hdnScheduleDate" runat="server" type="hidden" value='<%#Convert.ToString(Container.DataItem("PDD_DATE_TIME"))%>'/>
                                            <input id="hdnExternalMedicine" runat="server" type="hidden" value='<%#Convert.ToString(Container.DataItem("ExternalMedicine"))%>'/>
                                            <%#Convert.ToString(Container.DataItem("RowNo"))%>
                                        </td>
                                        <td class="DescColoum" style="text-align: left;white-space:normal;">
                                           
                                                <%#Convert.ToString(Container.DataItem("CMC_DESC"))%>
                                          
                                        </td>
                                        <td class="DescColoum" style="text-align: left;white-space:normal;">
                                           
                                                <%#Convert.ToString(Container.DataItem("ITC_DESC"))%>
                                           
                                        </td>
                                        <td style="text-align: left;">
                                            <%#Convert.ToString(Container.DataItem("OTHER_DESC"))%>
                                        </td>
                                        <td style="text-align: left;">
                                            <%#Convert.ToString(Container.DataItem("ScheduleStartDate"))%>
                                        </td>
                                        <td style="text-align: left;">
                                            <%#Convert.ToString(Container.DataItem("ScheduleEndDate"))%>
                                        </td>
                                        <td style="text-align: left;">
                                            <%#Convert.ToString(Container.DataItem("PDN_DAYS"))%>
                                                <%#Convert.ToString(Container.DataItem("PeriodTypeDesc"))%>
                                        </td>
                                        <td style="text-align: right;">
                                            <%#Convert.ToString(Container.DataItem("PDN_QTY"))%>
                                        </td>
                                        <td style="text-align: right;display:none;">
                                            <%#Convert.ToString(Container.DataItem("PDN_GIVQTY"))%>
                                        </td>
                                           <td style="text-align: left;padding-left:1%;">
                                            <%#Convert.ToString(Container.DataItem("ScheduledBy"))%>
                                        </td>
                                        <td style="text-align: right;display:none">
                                            <%#Convert.ToString(Container.DataItem("PTC_GIVENBY"))%>
                                        </td>

                                         <td style="text-align: right;">
                                            <%#Convert.ToString(Iif(Container.DataItem("PDC_BROUGHTDRUG") = "Y",
                             "<span class='Legend LGShadow Priority' title='Brought Drug' style='float:none;background-color:rgba(243,101,5,1);color:white;padding: 2px; width: 16px; height: 16px;font-size:8px;font-weight:bold;'>BD</span>",
                             ""))%>
                                        </td>

                                        <td style="padding-left: 2px;">
                                            <asp:ImageButton ID="ExtrFoodBtnEdit" runat="server" CommandArgument='<%#Convert.ToString(Container.DataItem("RowNo"))%>' ImageUrl="../Img/Reschedule.jpg" Visible='<%#Iif(Container.DataItem("PDC_COMPLETED") = "N","True","False")%>' Style="padding: 2px; width: 16px; height: 16px;" ToolTip="Continue Schedule" CommandName="ReSchedule" CssClass="NewButton" />
                                        </td>
                                        <td style="padding-left: 2px;">
                                            <asp:ImageButton ID="ExtrFoodBtnCancel" ToolTip="Stop" runat="server"  Visible='<%#Iif(Container.DataItem("PDC_COMPLETED") = "N","True","False")%>' CommandArgument='<%#Convert.ToString(Container.DataItem("RowNo"))%>'  ImageUrl="../Img/Stop_Hand_Octagon.png" Style="padding: 2px; width: 16px; height: 16px;cursor: pointer;" CssClass="NewButton" CommandName="StopItem" title="Stop"/>
                                                <%#Convert.ToString(Iif(Container.DataItem("Approved")="C" And Container.DataItem("PDC_BROUGHTDRUG")="Y" ,
                              "<img src='../Img/Approved.png' alt='' title='Approved'  style='padding: 0px;cursor: pointer;width:14px;Height:14px;float: left;'>", 
                              ""))%>
                                                <%#Convert.ToString(iif(Container.DataItem("Rejected") = "Y" And Container.DataItem("PDC_BROUGHTDRUG") = "Y",
                              "<img src='../Img/Rejected.png' alt='' title='Rejected by Pharmacist'  style='padding: 0px;cursor: pointer;width:16px;Height:16px;'>", 
                              Iif(Container.DataItem("Approved")="Y" And Container.DataItem("PDC_BROUGHTDRUG") = "Y",
                              "<img src='../Img/ApprovalReq.png' alt='' title='Approval Pending'  style='padding: 0px;cursor: pointer;width:16px;Height:16px;'>", 
                              "")))%>
                                                <input id="hdnApproved" runat="server" type="hidden" value='<%#Convert.ToString(Container.DataItem("Approved"))%>'/>
                                                <input id="hdnRejected" runat="server" type="hidden" value='<%#Convert.ToString(Container.DataItem("Rejected"))%>'/>
                                        </td>
                                    </tr>
                                </ItemTemplate>
                                        <FooterTemplate>
                                    </table>
                                </FooterTemplate>
                                    </asp:Repeater>

     <div id="divOtherAdviceData" runat="server" style="width: 100%; max-height: 140px; overflow-y: auto;">
                            </div>
                        <input type="button" id="ViewButton" runat="server" value="View Previous" class="NewButton" onclick="DisplayPreviousEntryView()" style=" height: 30px; width: 100px; display: none" />
                        <asp:Button ID="btSave" runat="server" Text="Save[Alt+S]" class="NewButton" style=" height: 30px; width: 100px;"/>
</asp:Content>
