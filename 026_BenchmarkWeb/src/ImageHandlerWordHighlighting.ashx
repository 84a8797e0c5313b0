<%@ WebHandler Language="C#" CodeBehind="ImageHandlerWordHighlighting.ashx.cs" Class="BenchmarkWeb.ImageHandlerWordHighlighting" %>
