' Stand-in for AjaxControlToolkit's ToolkitScriptManager (the toolkit is not served by NuGet here):
' a plain ScriptManager, so the page renders with the framework's own scripts.
Namespace AjaxControlToolkit
    Public Class ToolkitScriptManager
        Inherits System.Web.UI.ScriptManager
    End Class
End Namespace
