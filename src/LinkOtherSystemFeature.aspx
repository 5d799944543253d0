<%@ Page Language="C#" AutoEventWireup="false" Inherits="Preferences_LinkOtherSystemFeature" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Link To Other System Feature</title>
</head>
<body>
    <form id="mainForm" runat="server">
        <div id="dvAccessDenied" runat="server"></div>
        <div id="showContent" runat="server">
            <h3><asp:Label ID="lblHeader" runat="server" /></h3>
            <div id="dvUpdateText" runat="server"></div>
            <table>
                <tr>
                    <th><asp:Label ID="lblFeautreName" runat="server" /></th>
                    <th><asp:Label ID="lblValue" runat="server" /></th>
                </tr>
                <tr id="trBuzzeBee" runat="server">
                    <td><asp:Label ID="lblBuzzeBee" runat="server" /></td>
                    <td><asp:RadioButton ID="optBuzzeBeeYes" GroupName="BuzzeBee" Text="Yes" runat="server" />
                        <asp:RadioButton ID="optBuzzeBeeNo" GroupName="BuzzeBee" Text="No" runat="server" /></td>
                </tr>
                <tr id="trValueDesign" runat="server">
                    <td><asp:Label ID="lblValueDesign" runat="server" /></td>
                    <td><asp:RadioButton ID="optValueDesignYes" GroupName="ValueDesign" Text="Yes" runat="server" />
                        <asp:RadioButton ID="optValueDesignNo" GroupName="ValueDesign" Text="No" runat="server" /></td>
                </tr>
                <tr id="triNetLoga" runat="server">
                    <td><asp:Label ID="lbliNetLoga" runat="server" /></td>
                    <td><asp:RadioButton ID="optiNetLogaYes" GroupName="iNetLoga" Text="Yes" runat="server" />
                        <asp:RadioButton ID="optiNetLogaNo" GroupName="iNetLoga" Text="No" runat="server" /></td>
                </tr>
            </table>
            <asp:Button ID="cmdSubmit" runat="server" />
            <div id="dvErrorMsg" runat="server"></div>
        </div>
    </form>
</body>
</html>
