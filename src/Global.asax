<%@ Application Language="vb" Inherits="ASP.GlobalParam" %>
