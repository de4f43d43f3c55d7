<%@ WebService Language="VB" Class="MobServer.IdsDienst" %>
