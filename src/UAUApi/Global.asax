<%@ Application Inherits="UAUApi.WebApiApplication" Language="C#" %>
