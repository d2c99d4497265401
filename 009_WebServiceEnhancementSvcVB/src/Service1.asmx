<%@ WebService Language="vb" Codebehind="service1.asmx.vb" Class="WebServiceEnhancementSvcVB.Service1" %>
