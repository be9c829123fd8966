<%@ Application Inherits="UAUApi.WebApiApplication" Language="VB" %>
