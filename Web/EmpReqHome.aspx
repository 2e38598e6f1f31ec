<%@ Page Title="" Language="C#" MasterPageFile="~/MasterPg.master" AutoEventWireup="true" CodeFile="EmpReqHome.aspx.cs" Inherits="Leave_EmpReqHome" ViewStateEncryptionMode="Always" MaintainScrollPositionOnPostback="true" ValidateRequest="false" %>

<asp:Content ID="Content1" ContentPlaceHolderID="HeadContentPlaceHolder" runat="Server">
</asp:Content>

<asp:Content ID="Content2" ContentPlaceHolderID="BodyContentPlaceHolder" runat="Server">
    <div class="container">
        <div class="navigation">
            <div class="linkTitle">
                <div class="LinkBox PadTop10">
                    <h3>
                        <asp:Label ID="lblHeader" runat="server"></asp:Label></h3>
                    <div class="subLink">
                        <div class="link" runat="server" id="divLnkApply">
                            <i class="iconMenuBlue apply"></i><a href="#" runat="server" id="navApply">Apply</a>
                        </div>
                        
                        <div class="link" runat="server" id="divLnkSubmitExp" style="display:none;">
                            <i class="iconMenuBlue apply"></i><a href="#" runat="server" id="navSubmitExp">Add Voucher</a>
                        </div>
                        <div class="link" runat="server" id="divLnkRecent">
                            <i class="iconMenuBlue rec"></i><a href="#" runat="server" id="navRecent">Recent Applications
                                <span id="spnRecentCount" class="blue"></span></a>
                        </div>
                        <div class="link" runat="server" id="divLnkApproved">
                            <i class="iconMenuBlue AppApproved"></i><a href="#" runat="server" id="navApproved">Approved Applications <span id="spnApprovedCount" class="blue"></span></a>
                        </div>
                        <div class="link" runat="server" id="divLnkRejected">
                            <i class="iconMenuBlue rejected"></i><a href="#" runat="server" id="navRejected">Rejected
                                Applications <span id="spnRejectedCount" class="blue"></span></a>
                        </div>
                        <div class="link" runat="server" id="divLnkLapsed">
                            <i class="iconMenuBlue lapes"></i><a href="#" runat="server" id="navLapsed">Lapsed Applications
                                <span id="spnLapsedCount" class="blue"></span></a>
                        </div>
                        <div class="link" runat="server" id="divLnkTourMaster">
                            <i class="iconMenuBlue tourmast"></i><a href="#" runat="server" id="navTourMaster">Tour Master
                                <span id="spnTourMaster" class="blue"></span></a>
                        </div>
                        <div class="link" runat="server" id="divTrainingList">
                            <i class="iconMenuBlue" style="text-align: center;padding-top: 6px;"><img src="images/navIcon/tr.png" alt="Icon Description" style="width: 30px;height: 30px;"></i>
                            <a href="#" runat="server" id="navTrainingList">My Training List
                                <span id="spnTrainingList" class="blue"></span></a>
                        </div>
                        <div class="link" runat="server" id="divLnkMarkIn" style="display: " >
                            
                            <i class="fas fa-sign-in-alt custMarkIn"></i>

                            <a href="#" runat="server" id="navMarkIn">Mark In
                                <span id="spnMarkInCount" class="blue"></span></a>
                        </div>
                        <div class="link" runat="server" id="divLnkMarkOut" style="display: ">
                            
                            <i class="fas fa-sign-in-alt custMarkOut"></i>
                            <a href="#" runat="server" id="navMarkOut">Mark
                                Out <span id="spnMarkOutCount" class="blue"></span></a>
                        </div>
                        <div class="link" runat="server" id="divClockList" visible="false">
                            <i class="iconMenuBlue apply custApply" style="float: left"></i><a href="#" runat="server" id="navList">List View
                                 <span id="spnClockList" class="blue"></span></a>
                        </div>
                        <div class="link" runat="server" id="divLnkFenceReq">
                            
                            <i class="fas fa-street-view custFence"></i>
                            <a href="#" runat="server" id="navFenceReq">Apply Fence Request <span id="Span1" class="blue"></span></a>
                        </div>
                        
                        <div class="link" runat="server" id="divLnkMarkInManager" style="display: " >
                            
                            <i class="fas fa-sign-in-alt custMarkIn"></i>

                            <a href="#" runat="server" id="navMarkInManager">Mark In - Manager
                                <span id="spnMarkInCountManager" class="blue"></span></a>
                        </div>
                        <div class="link" runat="server" id="divLnkMarkOutManager" style="display: ">
                            
                            <i class="fas fa-sign-in-alt custMarkOut"></i>
                            <a href="#" runat="server" id="navMarkOutManager">Mark
                                Out - Manager<span id="spnMarkOutCountManager" class="blue"></span></a>
                        </div>
                        <div class="link" runat="server" id="divClockListManager" visible="false">
                            <i class="iconMenuBlue apply custApply" style="float: left"></i><a href="#" runat="server" id="navListManager">List View - Manager
                                 <span id="spnClockListManager" class="blue"></span></a>
                        </div>

                        
                        <div class="link" runat="server" id="divLnkMarkInHR" style="display: " >
                            
                            <i class="fas fa-sign-in-alt custMarkIn"></i>

                            <a href="#" runat="server" id="navMarkInHR">Mark In - HR
                                <span id="spnMarkInCountHR" class="blue"></span></a>
                        </div>
                        <div class="link" runat="server" id="divLnkMarkOutHR" style="display: ">
                            
                            <i class="fas fa-sign-in-alt custMarkOut"></i>
                            <a href="#" runat="server" id="navMarkOutHR">Mark
                                Out - HR<span id="spnMarkOutCountHR" class="blue"></span></a>
                        </div>
                        <div class="link" runat="server" id="divClockListHR" visible="false">
                            <i class="iconMenuBlue apply custApply" style="float: left"></i><a href="#" runat="server" id="navListHR">List View - HR
                                 <span id="spnClockListHR" class="blue"></span></a>
                        </div>

                        

                        <div class="card card-style" id="divBackToHome" runat="server">
                            <div class="content mb-0">
                                <div class="row mb-0">
                                    <div class="col-12 pl-1 pr-1 ">
                                        <a href="#" runat="server" id="QuickMarkIn" class="btnColor btn btn-m btn-full mb-3 rounded-xs text-uppercase font-900 shadow-s bg-pink1-dark">Mark In</a>
                                    </div>
                                </div>

                                <div class="row mb-0">
                                    <div class="col-12 pl-1 pr-1">
                                        <a href="#" runat="server" id="QuickMarkOut" class="btnColor btn btn-m btn-full mb-3 rounded-xs text-uppercase font-900 shadow-s bg-yellow1-light">Mark Out</a>
                                    </div>
                                </div>

                                <div class="row mb-0">
                                    <div class="col-12 pl-1 pr-1 ">
                                        <a href="#" runat="server" id="QuickBackToHome" class="btnColor btn btn-m btn-full mb-3 rounded-xs text-uppercase font-900 shadow-s bg-yellow1-light">Back To Home</a>
                                    </div>
                                </div>

                            </div>

                        </div>

                        
                    </div>
                </div>
            </div>
        </div>

        <asp:HiddenField runat="server" ID="hdnMarkin" />
        <asp:HiddenField runat="server" ID="hdnMarkout" />

        <asp:HiddenField runat="server" ID="hdnMngMarkin" />
        <asp:HiddenField runat="server" ID="hdnMngMarkout" />

        <asp:HiddenField runat="server" ID="hdnHrMarkin" />
        <asp:HiddenField runat="server" ID="hdnHrMarkout" />

        <asp:HiddenField runat="server" ID="hdnAllowEmpfence" />
        <asp:HiddenField runat="server" ID="hdnNoConMarkInOut" />
        <asp:HiddenField runat="server" ID="hdnShowFenceFor" />

        <asp:HiddenField runat="server" ID="hdnDomain" />
        <asp:HiddenField runat="server" ID="hdnNomenclatureOT" />
    </div>
</asp:Content>
