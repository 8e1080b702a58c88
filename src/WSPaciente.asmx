<%@ WebService Language="VB" CodeBehind="WSPaciente.asmx.vb" Class="WSPaciente" %>
