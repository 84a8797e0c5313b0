<%@ WebHandler Language="C#" CodeBehind="ImageHandler.ashx.cs" Class="BenchmarkWeb.ImageHandler" %>
