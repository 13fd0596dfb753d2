<%@ WebService Language="C#" Class="GestorDocumental.Services" %>
