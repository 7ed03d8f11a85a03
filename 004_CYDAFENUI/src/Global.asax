<%@ Application Language="C#" Inherits="CYDAFEN.UI.Global_asax" %>
