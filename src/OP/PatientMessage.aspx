<%@ Page Language="VB" AutoEventWireup="false" Inherits="OP_PatientMessage" Codebehind="PatientMessage.aspx.vb" %>

<!DOCTYPE html>
<html>
<head>
    <title></title>
    <script type="text/javascript" src="../Script/json2.js"></script>
    <script type="text/javascript" src="../Script/Message.js"></script>
</head>
<body>
    <form id="DischargeRequest" runat="server">
    <asp:ScriptManager runat="server" ID="ScriptManager1">
    </asp:ScriptManager>
         <asp:UpdateProgress ID="divLoadMessage" runat="server">
            <ProgressTemplate>
                <div class="divLoadStatus">
                    Processing.. Please Wait...</div>
            </ProgressTemplate>
        </asp:UpdateProgress>
        <div id="divMessage" class="divLoadStatus" style="display: none">
        </div>
    <div id="dialog" style="display: none" title="Warning">
        <p>
            Do you want to delete message ?</p>
    </div>
    <asp:UpdatePanel runat="server" ID="updMessage">
        <ContentTemplate>
            <div style="width: 100%; float: left; clear: both; height: 190px; position: relative;">
                <div class="bedshift_popup_lft" style="width: 55% !important">
                    <div class="bedshift_popup_txt1">
                        Patient ID</div>
                    <input type="text" runat="server" id="txtPid" class="NewText Mandatory" placeholder="Patient ID"
                        style="width: 18%" maxlength="10" />
                    <input type="text" runat="server" id="txtMsgDate" disabled="disabled" style="width: 49.6%" />
                    <div id="div_PtName" runat="server" class="bedshift_popup_txt2">
                    </div>
                    <div class="Clear">
                    </div>
                    <div class="bedshift_popup_txt1">
                        Address</div>
                    <div id="div_PtAddress" runat="server" class="bedshift_popup_txt2">
                    </div>
                </div>
                <div class="bedshift_popup_rht" style="width: 45% !important; margin-right: 0px">
                    <div class="bedshift_popup_txt1">
                        Gender</div>
                    <div id="div_PtGender" runat="server" class="bedshift_popup_txt2">
                    </div>
                    <div class="Clear">
                    </div>
                    <div class="bedshift_popup_txt1">
                        Mobile</div>
                    <div id="div_PtMobile" runat="server" class="bedshift_popup_txt2">
                    </div>
                </div>
                <div>
                    <input type="hidden" id="Desc" runat="server" />
                    <div style="width: 97%; height: auto; float: left;">
                        <textarea id="txtMessage" maxlength="480" style="margin: 0px; width: 100%; height: 125px;"
                            cols="200" rows="5" runat="server" class="NewText Mandatory"></textarea>
                    </div>
                    <div style="float: left; width: 49.7%; margin-top: 5px">
                        <asp:DropDownList ID="drpBlockActive" runat="server" CssClass="bedshift_popup_txt2"
                            Style="width: 49px; float: right; margin-top: -4px;box-sizing:border-box">
                            <asp:ListItem Value="Y">Yes</asp:ListItem>
                            <asp:ListItem Value="N" Selected="True">No</asp:ListItem>
                        </asp:DropDownList>
                    </div>
                    <div style="float: right; width: 47%;box-sizing:border-box;text-align:right;margin-top: -2px;padding-right: 10px;">
                        <input type="button" id="btnDel" runat="server" style="display: none" value="Delete"
                            title="Click Here To Delete Message" class="NewButton BtnStyle" />
                        <input type="button" id="btnDelClint" runat="server" value="Delete [Alt+L]" title="Click Here To Delete Message"
                            class="NewButton BtnStyle" accesskey="L" />
                        <input type="button" id="btnSave" runat="server" disabled="disabled" value="Save [Alt+S]"
                            title="Click Here To Save Message" class="NewButton BtnStyle" accesskey="S" /><input type="button" id="btnclose" runat="server" value="Close [Alt+O]" title="Click here to close window"
                            class="NewButton BtnStyle" accesskey="O" />
                        <input type="button" id="btnPtFill" style="display: none" runat="server" />
                    </div>
                </div>
                <br />
                <asp:Label ID="lblWarningMessage" runat="server" Text="Labell" ForeColor="Red"></asp:Label>
            </div>
        </ContentTemplate>
    </asp:UpdatePanel>
    <!--SummaryDiv"-->
    </form>
</body>
</html>
