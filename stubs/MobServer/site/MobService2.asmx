<%@ WebService Language="VB" Class="MobServer.MobService2" %>
