<%@ Page AutoEventWireup="false" CodeBehind="products.aspx.vb" Inherits="CashOut_Page_Cashout_Products" %>
<%@ Register Assembly="AjaxControlToolkit" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <meta charset="utf-8" />
    <title>รายการ Cash</title>
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <h2><asp:Label ID="Label12" runat="server" Text="รายการ Cash" /></h2>
        <asp:Label ID="Label5" runat="server" Text="หมวด Cash" />
        <asp:DropDownList ID="DdlDeptSearch" runat="server" AutoPostBack="True" />
        <asp:UpdatePanel ID="UpdatePanel2" runat="server"><ContentTemplate>
            <asp:LinkButton ID="LnkAdd" runat="server" Text="เพิ่ม Cash" />
        </ContentTemplate></asp:UpdatePanel>
        <asp:UpdatePanel ID="UpdatePanel1" runat="server"><ContentTemplate>
            <asp:UpdateProgress ID="UpdateProgress1" runat="server"><ProgressTemplate>กำลังโหลด...</ProgressTemplate></asp:UpdateProgress>
            <asp:GridView ID="GrCash" runat="server" AutoGenerateColumns="False" DataKeyNames="ProductID" EmptyDataText="ไม่มีข้อมูล">
                <Columns>
                    <asp:TemplateField>
                        <ItemTemplate>
                            <asp:ImageButton ID="ImgUpdate" runat="server" ImageUrl="~/images/blank.gif" Width="16" Height="16" BorderWidth="1" AlternateText="แก้ไข" ToolTip="แก้ไข" OnClick="ImgUpdate_Click" />
                            <asp:ImageButton ID="ImgDeleted" runat="server" ImageUrl="~/images/blank.gif" Width="16" Height="16" BorderWidth="1" AlternateText="ลบ" ToolTip="ลบ" OnClick="ImgDeleted_Click" />
                        </ItemTemplate>
                    </asp:TemplateField>
                    <asp:TemplateField HeaderText="รหัส Cash"><ItemTemplate><asp:Label ID="LblCode" runat="server" Text='<%# Eval("ProductCode") %>' /></ItemTemplate></asp:TemplateField>
                    <asp:TemplateField HeaderText="ชื่อ Cash"><ItemTemplate><asp:Label ID="LblName" runat="server" Text='<%# Eval("ProductName") %>' /></ItemTemplate></asp:TemplateField>
                    <asp:TemplateField HeaderText="ลำดับที่ต้องการแสดง"><ItemTemplate><asp:Label ID="LblOrdering" runat="server" Text='<%# Eval("ProductOrdering") %>' /></ItemTemplate></asp:TemplateField>
                    <asp:TemplateField HeaderText="รายละเอียด"><ItemTemplate><asp:Label ID="LblDesp" runat="server" Text='<%# Eval("ProductDesp") %>' /></ItemTemplate></asp:TemplateField>
                    <asp:TemplateField HeaderText="หมวด Cash"><ItemTemplate><asp:Label ID="LblDeptCode" runat="server" Text='<%# Eval("ProductDeptCode") %>' /></ItemTemplate></asp:TemplateField>
                </Columns>
            </asp:GridView>
        </ContentTemplate></asp:UpdatePanel>
        <asp:UpdatePanel ID="UpdatePanel9" runat="server"><ContentTemplate>
            <asp:Panel ID="PnlHide" runat="server" />
            <ajaxToolkit:ModalPopupExtender ID="ModalPopupExtender1" runat="server" TargetControlID="PnlHide" PopupControlID="Pnl1" CancelControlID="BtnCancel" />
            <asp:Panel ID="Pnl1" runat="server">
                <asp:Label ID="Label7" runat="server" Text="หมวด Cash" />
                <asp:DropDownList ID="DdlDeptAdd" runat="server" />
                <ajaxToolkit:ListSearchExtender ID="ListSearchExtender2" runat="server" TargetControlID="DdlDeptAdd" />
                <asp:UpdatePanel ID="UpdatePanel3" runat="server"><ContentTemplate>
                    <asp:LinkButton ID="LnkBtnAddDept" runat="server" Text="เพิ่ม หมวด Cash" /><br />
                    <asp:Label ID="Label8" runat="server" Text="รหัส Cash" />
                    <asp:TextBox ID="TxtCode" runat="server" />
                </ContentTemplate></asp:UpdatePanel>
                <asp:UpdatePanel ID="UpdatePanel4" runat="server"><ContentTemplate>
                    <asp:Label ID="Label9" runat="server" Text="ชื่อ Cash" />
                    <asp:TextBox ID="TxtName" runat="server" />
                </ContentTemplate></asp:UpdatePanel>
                <asp:UpdatePanel ID="UpdatePanel5" runat="server"><ContentTemplate>
                    <asp:Label ID="Label10" runat="server" Text="ลำดับที่ต้องการแสดง" />
                    <asp:TextBox ID="TxtOrdering" runat="server" />
                    <ajaxToolkit:FilteredTextBoxExtender ID="FilteredTextBoxExtender1" runat="server" TargetControlID="TxtOrdering" />
                </ContentTemplate></asp:UpdatePanel>
                <asp:UpdatePanel ID="UpdatePanel6" runat="server"><ContentTemplate>
                    <asp:Label ID="Label11" runat="server" Text="รายละเอียด" />
                    <asp:TextBox ID="TxtDesp" runat="server" />
                </ContentTemplate></asp:UpdatePanel>
                <asp:UpdatePanel ID="UpdatePanel7" runat="server"><ContentTemplate>
                    <asp:Button ID="BtnSave" runat="server" Text="บันทึก" />
                </ContentTemplate></asp:UpdatePanel>
                <asp:UpdatePanel ID="UpdatePanel8" runat="server"><ContentTemplate>
                    <asp:Button ID="BtnCancel" runat="server" Text="ยกเลิก" />
                </ContentTemplate></asp:UpdatePanel>
                <asp:Panel ID="PnlShow" runat="server" />
            </asp:Panel>
        </ContentTemplate></asp:UpdatePanel>
    </form>
</body>
</html>
