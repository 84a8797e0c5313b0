<%@ WebHandler Language="C#" CodeBehind="DocumentTemplateHandler.cs" Class="BenchmarkWeb.Handlers.DocumentTemplateHandler" %>
