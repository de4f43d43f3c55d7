<%@ WebHandler Language="VB" Class="MobServer.IdsShop" %>
