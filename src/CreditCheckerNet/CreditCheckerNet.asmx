<%@ WebService Language="C#" Class="CreditCheckerNet.CreditCheckerNet" %>
