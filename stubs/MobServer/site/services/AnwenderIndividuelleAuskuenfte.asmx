<%@ WebService Language="VB" Class="MobServer.IdsVerzeichnisShk" %>
