<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="receta.aspx.vb" Inherits="privado_receta" %>
<!doctype html>
<html lang="en">
<head><meta charset="utf-8"/><title>Receta</title></head>
<body>
    <h3>Paciente: <asp:Literal ID="paciente" Mode="Encode" runat="server" /></h3>
    <p>Fecha: <asp:Literal ID="fecha" runat="server" /> &nbsp; Medico: <asp:Literal ID="medico" Mode="Encode" runat="server" /></p>
    <pre><asp:Literal ID="receta" Mode="Encode" runat="server" /></pre>
</body>
</html>
