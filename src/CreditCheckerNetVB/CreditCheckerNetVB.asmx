<%@ WebService Language="VB" Class="CreditCheckerNetVB.CreditCheckerNetVB" %>
