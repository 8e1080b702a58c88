<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="login.aspx.vb" Inherits="login" %>
<!doctype html>
<html lang="en">
<head><meta charset="utf-8"/><title>Ingreso</title></head>
<body>
<form id="formulario" runat="server">
    <p><label for="txtusuario">Usuario</label> <asp:TextBox ID="txtusuario" runat="server" /></p>
    <p><label for="txtclave">Clave</label> <asp:TextBox ID="txtclave" TextMode="Password" runat="server" /></p>
    <p><asp:Button ID="btningresar" runat="server" Text="Ingresar" OnClick="ingresar" /></p>
    <p><asp:Label ID="mensaje" runat="server" ForeColor="Red" /></p>
</form>
</body>
</html>
