<%@ WebService Language="VB" Class="MobServer.GeoCode" %>
