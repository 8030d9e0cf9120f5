<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="PriorAuthorizationStatus.aspx.vb" Inherits="Pharmacy_PriorAuthorizationStatus" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">

<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <meta http-equiv="Content-Type" content="text/html; charset=utf-8" />
    <title></title>
    <link rel="shortcut icon" href="../Img/favicon.ico" />
    <link href="../css/FDStyle.css" rel="stylesheet" type="text/css" />
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" />
    <link href="../CSS/LaundryStyle.css" rel="stylesheet" type="text/css" />
    <link href="../CSS/jquery-DT-pagination.css" rel="stylesheet" type="text/css" />
    <link href="../node_modules/jquery-ui/dist/themes/cupertino/jquery-ui.min.css" rel="stylesheet" type="text/css" />
    <script src="../node_modules/jquery/dist/jquery.min.js"></script>
    <script src="../node_modules/jquery-ui/dist/jquery-ui.min.js"></script>
    <script src="../node_modules/datatables.net/js/jquery.dataTables.min.js"></script>
    <script src="PriorAuthorizationStatus.js"></script>
    <script>
        $(document).ready(function () {
            var HCP = '<%= Session("HoCode")%>' + ':' + '<%= Session("PHCode")%>';
                var countercode = '<%=Session("PHCounter")%>';
            var counterParams = '<%= Session("PHCode")%>' + '&counterCode=' + '<%= Session("PHCounter")%>';
        });
    </script>
</head>
<body>
    <form id="form1" runat="server">
  <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>
    <asp:UpdatePanel ID="up1" runat="server">
        <ContentTemplate>


        <input id="hiddecimalcount" type="hidden" runat="server" value="2" />
           <input type="hidden" id="hiddrslno" runat="server" />        

        <div class="LGBorder LGShadow" style="margin-top:30px; padding:1%" id="divtop">
        <table style="width:100%; color:Black">
        <tr>
        <td style="width:15%">Patient ID</td>
        <td style="width:25%"> <label id="patidLBL" class="lblstyle" runat="server"></label> </td>
        <td style="width:10%">Patient Name</td>
        <td style="width:25%"><label id="patnameLBL" class="lblstyle" runat="server"></label></td>
        <td style="width:5%">Payer</td>
        <td style="width:20%"><select id="cmbinsr" runat="server" class="lblstyle" style="border:none; background-color:White;" disabled="true"></select></td>
        </tr>


          <tr>        
        <td>eRx Ref No.</td>
        <td><label id="erxrefnoLBL" class="lblstyle" runat="server"></label></td>
         <td>Approval Code</td>
        <td colspan="3"> <label id="apprvlCodeLBL" class="lblstyle" runat="server"></label> </td>       
        </tr>
        
                
        <tr>
        <td>Payers/TPA Comments</td>
        <td colspan="5"> <label id="commntsLBL" class="lblstyle" runat="server"></label> </td>       
        </tr>
        </table>
        </div>

             
           <div id="rptDiv" class="LGShadow LGBorder" style="padding-top:10px; margin-top:10px;">
                                <asp:Repeater ID="rptErx" runat="server">
                            <HeaderTemplate>
                                <table style="width: 100%">
                                    <tr class="gridheader" style="height: 25px;">                                        
                                        <td style="width: 10%;">
                                            S.No
                                        </td>
                                        <td style="width: 10%;">
                                            Itemcode
                                        </td>                                        
                                        <td style="width: 30%;">
                                            Medicine Name
                                        </td>
                                        <td style="width: 10%; text-align:right">
                                            Qty
                                        </td>
                                        <td style="width: 10%; text-align:right">
                                           Rate
                                        </td>                                        
                                         <td style="width: 10%; text-align:right">
                                            Copay
                                        </td>                                        
                                         <td style="width: 10%; text-align:center">
                                            Approved
                                        </td>                                        
                                         <td style="width: 10%; text-align:center">
                                            Canceled
                                        </td>
                                    </tr>
                            </HeaderTemplate>
                            <ItemTemplate>
                                <body>
                                    <tr>
                                          <td style="width: 10%;">
                                     <label id="rptErxtblSLNO"><%#Container.ItemIndex + 1%></label>                                      
                                        </td>
                                        <td style="width: 10%; ">
                                        <label id="rptErxtbldrugcode"> <%#Convert.ToString(Eval("ITC_DRGCODE"))%></label>
                                        </td>                                  
                                        <td style="width: 30%;">
                                          <label id="rptErxtblmedicine"><%# Convert.ToString(Eval("ITC_DESC"))%></label>
                                        </td>
                                        <td style="width: 10%; text-align:right">
                                         <label id="rptErxtblquantity" class="deciml"><%# Convert.ToString(Eval("QTY"))%></label>
                                        </td>
                                        <td style="width: 10%; text-align:right">
                                    <label id="rptErxtblrate" class="deciml"><%# Convert.ToString(Eval("ITN_RATE"))%></label>
                                        </td>     
                                         <td style="width: 10%; text-align:right">
                                    <label id="rptErxtblcopay" class="deciml"><%#Convert.ToString(Eval("PATIENTSHARE"))%></label>
                                        </td>     
                                         <td style="width: 10%; text-align:center">        
                                 <%# Convert.ToString(IIF(Eval("INSURED").ToString()="Y", "<input type='checkbox' runat='server' id='removechk' disabled='disabled' checked='checked'  />", "<input type='checkbox' disabled='disabled' runat='server' id='removechk'/>"))%>
                                 </td>     
                                         <td style="width: 10%; text-align:center">
                                   <%# Convert.ToString(IIF(Eval("PTN_ERXREJQTY_CANCLD").ToString()="Y", "<input type='checkbox' runat='server' id='removechk' checked='checked'  />", "<input type='checkbox' runat='server' id='removechk'/>"))%>                                 
                                   </td>                                     
                                    </tr>
                                </body>
                            </ItemTemplate>
                            <FooterTemplate>
                                </table>
                            </FooterTemplate>
                        </asp:Repeater>                       
                        </div>


                          <div> <asp:Label runat="server" ID="lblAllergyMedicine" Style="width: 93%; text-align: left;" font-bold="True" Text="Allergic Medicine details -> Press F10"
                                    ForeColor="Red" visible="false"></asp:Label>
                     <input type="button" id="EditBtn" value="Edit Prior Req." style="width:100px" class="NewButton" runat="server" />
                                </td>
                                <td>
                                    <input type="button" id="ProceedBtn" value="Proceed" style="width:100px" class="NewButton" runat="server" />
                                </td>
                                 <td>
                                    <input type="button" id="CloseBtn" value="Close" style="width:100px" class="NewButton" runat="server" />
                                </td>
                            </tr>
                        </table>
                    </div>
                    <div class="clear"> </div>
                </div>
                
       <div id="divAllergicMedicine" title="Allergy Details" runat="server" style="display: none">
            <asp:UpdatePanel ID="UpdatePanel4" runat="server">
                <ContentTemplate>                
                    <div style="max-height: 125px; min-height: 125px; overflow-y: auto;">
                        <asp:Repeater ID="rptAllergicMed" runat="server">
                            <HeaderTemplate>
                                <table style="width: 100%">
                                    <tr class="gridheader" style="height: 25px;">
                                        <td style="width: 5%;">
                                            S.No
                                        </td>
                                        <td style="width: 25%;">
                                            Medicine Type
                                        </td>
                                        <td style="width: 30%;">
                                            Medicine
                                        </td>
                                        <td style="width: 20%;">
                                            Generic
                                        </td>
                                        <td style="width: 20%;">
                                            Other Medicine
                                        </td>
                                      
                                    </tr>
                            </HeaderTemplate>
                            <ItemTemplate>
                                <body>
                                    <tr>
                                        <td class="TAL">
                                            <%#Container.ItemIndex + 1%>
                                        </td>                                       
                                        <td class="TAL">
                                            <label id="lblMedDesc"><%# Convert.ToString(Eval("meddesc"))%></label>
                                        </td>
                                        <td class="TAL">
                                            <label id="lblGenDesc"><%# Convert.ToString(Eval("gen_desc"))%></label>
                                        </td>
                                        <td class="TAL">
                                            <label id="lblotherallergy"><%#Convert.ToString(Eval("otherallergy"))%></label>
                                        </td>                                       
                                    </tr>
                                </body>
                            </ItemTemplate>
                            <FooterTemplate>
                                </table>
                            </FooterTemplate>
                        </asp:Repeater>
                    </div>    
                     <input type="button" id="btAllergicMed" runat="server" style="display: none;"
                        value="button" />              
                </ContentTemplate>
                <Triggers>
                    <asp:AsyncPostBackTrigger ControlID="btAllergicMed" EventName="ServerClick" />
                </Triggers>
            </asp:UpdatePanel>
        </div>
       
    </ContentTemplate>
    </asp:UpdatePanel>
         <iframe id="CallingPageDiv1" runat="server" style="display:none">
    
    </iframe>

     <iframe id="MedicineReqframe" runat="server" style="display:none">
    
    </iframe>
         <iframe id="CallingPageDiv"  style="width:700px;Height:600px; border:0px;display:none">

        </iframe>
    </form>
</body>
</html>
