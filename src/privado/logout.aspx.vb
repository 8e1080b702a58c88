Partial Public Class privado_logout
    Inherits System.Web.UI.Page

    Protected Sub Page_Load() Handles Me.Load
        ' Clears the forms cookie, then sends the browser to login.
        FormsAuthentication.SignOut()
        FormsAuthentication.RedirectToLoginPage()
    End Sub
End Class
