<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="mobileaccess.aspx.vb" Inherits="admin_passwords_mobileaccess" ViewStateEncryptionMode="Always" ValidateRequest="true" %>

<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head id="Head1" runat="server">
<style type="text/css">
.loadingImage
{
    float: left;
    padding-top: 5px;
    padding-left: 5px;
}
.style1
    {
        height: 25px;
        width: 25px;
    }
        
.RadListBox span.rlbText em
{
    background-color: #E5E5E5;
    font-weight: bold;
    font-style: normal;
}
         
.rbClear
{
    background-image: url(/images/black-delete-16.png);
    background-position: center;
    background-repeat: no-repeat;
}
</style>
<link href="~/App_Themes/stylesheet-8000.css" type="text/css" rel="stylesheet" />
<script type="text/javascript" src="/App_JScript/jquery-1.9.1.min.js"></script>
<script type="text/javascript" src="/App_JScript/cs_library-8000.min.js"></script>
<title></title>
<asp:Literal ID="litHead" runat="server" />
<telerik:RadCodeBlock ID="RadCodeBlock2" runat="server">
   <script type="text/javascript">

       var passwordListCount = 0;

       function confirmSave() {

           var alertMessage = "Are you sure you want to save the changes for Mobile Access?";
           var proceed = confirm(alertMessage);
           if (!proceed) {
               return false;
           }
           else {
               document.getElementById('loadingImage1').style.display = 'block';
               document.getElementById('StatusLabel').innerText = 'Status: Please Wait...';
               $(".popupmessage", top.document).html('Permission change in progress. Please wait....').fadeIn('slow');
               return true;
           }
       }

       function processComplete() {

            document.getElementById('loadingImage1').style.display = 'none';
            document.getElementById('StatusLabel').innerText = 'Status:';

            $(".popupmessage", top.document).html('Mobile Access Permissions Successfully Saved.');
            top.showPopupMessage();  //Now display the message

       }
    
           
    function OnClientSelectedIndexChanged() {
        document.getElementById('loadingImage1').style.display = 'block';
        document.getElementById('StatusLabel').innerText = 'Status: Please Wait...';
    }

    //Once all the passwords are displayed, we will hide the loading animation - called from code-behind
    function clearLoadingAnimation() {
        document.getElementById('loadingImage1').style.display = 'none';
        document.getElementById('StatusLabel').innerText = 'Status:';
    }
   </script>
   </telerik:RadCodeBlock>
</head>
<body>
    <form id="form1" runat="server">
    <telerik:RadScriptManager 
         ID="RadScriptManager1" 
         AsyncPostBackTimeout="3600"
         runat="server">        
        </telerik:RadScriptManager>
        <telerik:RadAjaxManager ID="RadAjaxManager1" 
            runat="server" 
            AsyncPostBackTimeout="3600">
               <AjaxSettings>
                <telerik:AjaxSetting AjaxControlID="SaveButton">
                    <UpdatedControls>
                        <telerik:AjaxUpdatedControl ControlID="SaveButton" UpdatePanelRenderMode="Inline" />
                    </UpdatedControls>
                </telerik:AjaxSetting>
                <telerik:AjaxSetting AjaxControlID="SourcePasswordLists">
                    <UpdatedControls>
                        <telerik:AjaxUpdatedControl ControlID="SourcePasswordLists" 
                            UpdatePanelRenderMode="Inline" />    
                        <telerik:AjaxUpdatedControl ControlID="Permissions" UpdatePanelRenderMode="Inline" />
                        <telerik:AjaxUpdatedControl ControlID="PermissionsCount" 
                            UpdatePanelRenderMode="Inline" />
                    </UpdatedControls>
                </telerik:AjaxSetting>
               
               </AjaxSettings>
            </telerik:RadAjaxManager>
    <div id="outerPageContainer" class="outerPageContainer">
        <telerik:RadAjaxPanel ID="MainPanel" runat="server" Width="100%" Height="100%" CssClass="mainPanel">
        <div id="innerPageContainer" class="innerPageContainer" style="overflow: visible;">
<div id="paddingContainer" class="paddingContainer">
    <div class="title"><asp:Image ID="Image2" runat="server" ImageUrl="~/images/black-mobile-16.png" ImageAlign="Baseline" />&nbsp;Mobile Access Bulk Permissions</div> 
    <div class="line" style="width: 290px; margin-top: 2px;"></div>  

    The page allows you to query all the permissions for one or more Password Lists, and then either enable or disable Mobile Access as required.<br /><br />

    <table border="0">
        <tr>
                <td>
                <telerik:RadTabStrip ID="RadTabStrip1" 
                        runat="server" 
                        Orientation="HorizontalTop" 
                        SelectedIndex="0" 
                        MultiPageID="RadMultiPage1"
                        Skin="Metro" 
                        Width="1018px" 
                        CausesValidation="false">
                    <Tabs>
                        <telerik:RadTab Text="Mobile Access Bulk Permissions">
                        </telerik:RadTab> 
                    </Tabs>
                </telerik:RadTabStrip>
		    
		    <telerik:RadMultiPage ID="RadMultiPage1" runat="server" SelectedIndex="0" Width="1016px" Height="505px" CssClass="multiPage">

            <!-- Start of AccessPermissionsPage -->
                <telerik:RadPageView ID="AccessPermissionsPage" runat="server">

                    <div style="padding: 10px; padding-top: 25px;">
                        <table cellpadding="0" cellspacing="0" style="position: relative;">
                            <tr>
                                <td>
                                    <table cellpadding="0" cellspacing="0">
                                    <tr>
                                        <td style="color: Black;">
                                            I would like to
                                        </td>
                                        <td>
                                            <asp:RadioButtonList ID="EnableDisableRadioButton" runat="server" 
                                                RepeatDirection="Horizontal" AutoPostBack="false">
                                                <asp:ListItem Value="True" Text="<span style=&quot;vertical-align: baseline; color: #CC0033;&quot;>Enable</span>"></asp:ListItem>
                                                <asp:ListItem Value="False" Text="<span style=&quot;vertical-align: baseline; color: #CC0033;&quot;>Disable</span>"></asp:ListItem>
                                            </asp:RadioButtonList>
                                        </td>
                                        <td style="color: Black; padding-top: 2px;">&nbsp;Mobile Access for the Permissions I select below.
                                        </td>
                                    </tr>
                                </table>
                                    <br />
                                    <table>
                                        <tr>
                                            <td style="width: 350px; vertical-align: top;"><b>Password List(s)</b><asp:Image ID="VertSpacingImage1" ImageUrl="~/images/spacer.gif" Width="0px"  Height="16px" runat="server" ImageAlign="TextTop" />
                                                <telerik:RadAjaxPanel ID="RadAjaxPanel1" 
                                                        runat="server" Width="350px" 
                                                        Style="padding-top: 3px;">
                                                    <table style="position:relative;left:-3px;margin-bottom:2px;">
                                                        <tr>
                                                            <td>
                                                                <telerik:RadTextBox ID="tbAvailableFilter" runat="server" 
                                                                    Width="320px" Height="22px" EmptyMessage="Filter ..." 
                                                                    autocomplete="off" AutoPostBack="true">
                                                                </telerik:RadTextBox>
                                                            </td>
                                                            <td>
                                                                <telerik:RadButton ID="rbtnClear" runat="server" Width="24px" 
                                                                    AutoPostBack="true">
                                                                    <Icon PrimaryIconCssClass="rbClear" />
                                                                </telerik:RadButton>
                                                            </td>
                                                        </tr>
                                                    </table>
                                                    <telerik:RadListBox ID="SourcePasswordLists" runat="server" Height="350px" 
                                                        Width="350px" Skin="Metro" 
                                                        SelectionMode="Multiple" Sort="Ascending" 
                                                        OnClientSelectedIndexChanged="OnClientSelectedIndexChanged" 
                                                        AutoPostBack="True" style="margin-bottom: 5px;"/>

                                                    <asp:Label ID="SourcePasswordListsCount" runat="server" 
                                                        Text="Count: 0" />
                                                </telerik:RadAjaxPanel>
                                                
                                            </td>
                                            <td><asp:Image ID="Image3" ImageUrl="~/images/spacer.gif" Width="10px" 
                                                    Height="10px" runat="server" ImageAlign="TextTop" /></td>
                                            <td style="width: 250px; vertical-align: top; padding-left: 5px;">
                                                <div style="float: left"><b>Permissions</b></div>
                                                <div style="float: right">(<asp:LinkButton ID="SelectAllButton" runat="server" CssClass="stLink2" 
                                                        CausesValidation="false" style="padding: 0px;">Select All</asp:LinkButton>)</div>
                                                <asp:Image ID="Image1" ImageUrl="~/images/spacer.gif" Width="0px"  
                                                    Height="16px" runat="server" ImageAlign="TextTop" />
                                                <telerik:RadAjaxPanel ID="RadAjaxPanel5" runat="server" 
                                                    Width="600px" 
                                                        Style="padding-top: 3px;">
                                                    <telerik:RadListBox ID="Permissions" runat="server" Height="380px" 
                                                        Width="600px" Skin="Metro" 
                                                        SelectionMode="Multiple" Sort="Ascending" style="margin-bottom: 5px;"/>

                                                     <asp:Label ID="PermissionsCount" runat="server" 
                                                        Text="Count: 0" />
                                                </telerik:RadAjaxPanel>                                               
                                            </td>

                                            <td><asp:Image ID="Image4" ImageUrl="~/images/spacer.gif" Width="10px" 
                                                        Height="10px" runat="server" ImageAlign="TextTop" /></td>
                                        </tr>

                                    </table>
                                </td>
                            </tr>
                        </table>
                    </div>
                </telerik:RadPageView>
		    <!-- End of AccessPermissionsPage -->

             </telerik:RadMultiPage>
	        </td>
        </tr>
        <tr><td>
                <table style="width: 1021px; margin-top: 3px;">
                   <tr>
                       <td><asp:Label ID="StatusLabel" runat="server" 
                               Text="Status:&nbsp;" style="float: left;"></asp:Label><asp:Image ID="loadingImage1" ImageUrl="~/images/loading.gif" CssClass="" style="display: none; padding-left: 10px;" runat="server" /></td>
                       <td><div style="text-align: right">
                            <asp:LinkButton ID="SaveButton" runat="Server" CssClass="stLink2" CausesValidation="false" OnClientClick="return confirmSave();">Save</asp:LinkButton>
                           <asp:LinkButton ID="CancelButton" runat="Server" CssClass="stLink2" CausesValidation="false">Cancel</asp:LinkButton>
                            </div>
                       </td>
                   </tr>
                </table>
                </td>
        </tr>
</table>
       </div>
            </div>
      </telerik:RadAjaxPanel>
            
    </div>
    </form>
</body>
</html>
