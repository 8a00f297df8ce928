<%@ Application Codebehind="Global.asax.vb" Inherits="SolleRix.Api.WebApiApplication" Language="VB" %>
