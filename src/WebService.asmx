<%@ WebService Language="VB" CodeBehind="WebService.asmx.vb" Class="asmx.WebService" %>
