Partial Public Class login
    Inherits System.Web.UI.Page

    Protected txtusuario, txtclave As TextBox
    Protected mensaje As Label

    Protected Sub ingresar(sender As Object, e As EventArgs)
        ' A row must match both user and password; the cookie then carries the typed name.
        If Tabla("SELECT usuario FROM usuario WHERE usuario = @p0 AND clave = @p1", txtusuario.Text, txtclave.Text).Rows.Count > 0 Then
            FormsAuthentication.SetAuthCookie(txtusuario.Text, False)
            ' Without a ReturnUrl in the query, the forms default page is used.
            Response.Redirect(If(Request.QueryString("ReturnUrl"), FormsAuthentication.DefaultUrl))
        Else
            mensaje.Text = "Usuario o clave incorrectos"
        End If
    End Sub
End Class
