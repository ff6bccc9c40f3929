<%@ Application ClassName="HelpDeskApplication" Inherits="ASP.global_asax" %>
