<%@ Application Codebehind="Global.asax.cs" Inherits="BenchmarkWeb.MvcApplication" Language="C#" %>
