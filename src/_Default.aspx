<%@ Page AutoEventWireup="false" CodeBehind="_Default.aspx.vb" Inherits="WebApplication1._Default" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Default</title>
</head>
<body>
    <form id="form1" runat="server">
        <div>
            <bo:DropDownList ID="DropDownList2" runat="server" ListBusinessObjectType="WebApplication1.M01.cTable01" ListPopulationMethod="FillAll"
                DataTextField="t01Col1" DataValueField="t01ID" BusinessObjectName="itable02" BindingField="t01ID" />
            <bo:DropDownList ID="DropDownList3" runat="server" ListBusinessObjectType="WebApplication1.M01.cTable01" ListPopulationMethod="FillAll"
                DataTextField="t01Col1" DataValueField="t01ID" BusinessObjectName="itable03" BindingField="t01ID" />
            <bo:DropDownList ID="DropDownList4" runat="server" ListBusinessObjectType="WebApplication1.M01.cTable01" ListPopulationMethod="FillAll"
                DataTextField="t01Col1" DataValueField="t01ID" BusinessObjectName="itable04" BindingField="t01ID" />
            <bo:Button ID="Button1" runat="server" Text="Button" />
        </div>
    </form>
</body>
</html>
