<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="WorkAnniversaryList.aspx.cs" Inherits="WorkAnniversaryList" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostBack="true" ValidateRequestMode="Disabled" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="server">
    <script language="javascript" type="text/javascript">
        $(document).ready(function () {
            if ('Notification' in window) {
                console.log('Notification exists on current window object.');
                var permission = Notification.permission;
                if (permission === 'granted') {
                    SubscribeNotification();
                } else if (permission === "denied") {
                    console.log('User declined notifications for THIS site or blocked notifications globally.');
                    swal({
                        title: 'Enable Notifications',
                        text: 'You have previously turned off Notifications from this site. To avoid getting missed out on office news, You can enable it by clicking on camper icon in the address bar and follow browser guidance or adjust Notifications setting in browser. To know more, Click on the “Msg Centre” tab on the homepage and then “i” (info) icon on the top.',
                        type: 'warning'
                    });
                } else {
                    console.log('User may not have decided yet or not allowed globally.');
                    swal({
                        title: 'Enable Notifications',
                        text: 'To avoid getting missed out on office news, You can enable Notifications by clicking on the lock icon in the address bar. To know more, Click on the “Msg Centre” tab on the homepage and then “i” (info) icon on the top.',
                        type: 'warning'
                    });
                }
            } else {
                console.log("Notification doesn't exist on current window object, browser too old or desktop app (wrapped in web view).");
            }
        });
    </script>
</asp:Content>


<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="server">
    <div class="container">
        <div class="titleLeaveList">
            <h3>
                <asp:Label ID="lblTopHeader" runat="server" Text=""></asp:Label>
            <asp:Label ID="lblHeader" runat="server" CssClass="lblHeader" Text=""></asp:Label></h3>
        </div>
        <div class="backbutton padTop">
            <asp:HyperLink ID="btnBack" runat="server" CssClass="backArrow">
                Back
            </asp:HyperLink>
        </div>
        <asp:Literal ID="Literal1" runat="server"></asp:Literal>
    </div>
</asp:Content>
