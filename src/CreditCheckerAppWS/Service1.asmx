<%@ WebService Language="C#" Class="CreditCheckerAppWS.Service1" %>
