Imports System.Web.Profile
Imports System.Web
Imports System.Web.SessionState

Partial Class privado_pacientehistorial
    Inherits System.Web.UI.Page
End Class
