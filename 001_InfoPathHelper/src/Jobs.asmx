<%@ WebService Language="VB" Class="InfoPathHelper.Jobs" %>
