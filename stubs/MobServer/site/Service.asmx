<%@ WebService Language="VB" Class="MobServer.LanDatenservice" %>
