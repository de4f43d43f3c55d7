<%@ WebService Language="VB" Class="MobServer.BuBoService" %>
