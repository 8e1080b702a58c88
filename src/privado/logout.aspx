<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="logout.aspx.vb" Inherits="privado_logout" %>
