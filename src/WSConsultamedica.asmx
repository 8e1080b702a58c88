<%@ WebService Language="VB" CodeBehind="WSConsultamedica.asmx.vb" Class="WSConsultamedica" %>
