Imports System.Web.Profile
Imports System.Web
Imports System.Web.SessionState

Partial Class privado_pacientehistorial
    Inherits System.Web.UI.Page

    Protected Sub Page_Load() Handles Me.Load
        ' Shows the forms-authenticated name that the login page stored in the cookie.
        usuario.Text = User.Identity.Name
    End Sub
End Class
