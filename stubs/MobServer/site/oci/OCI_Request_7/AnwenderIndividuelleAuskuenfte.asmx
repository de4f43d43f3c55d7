<%@ WebService Language="VB" Class="MobServer.IdsVerzeichnis" %>
