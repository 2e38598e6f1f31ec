<%@ WebService Language="C#" Class="SpnStarService" %>
