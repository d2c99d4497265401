<%@ Application Codebehind="global.asax.vb" Inherits="WebServiceEnhancementSvcVB.Global" %>
