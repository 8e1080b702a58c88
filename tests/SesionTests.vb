''' <summary>
''' Tests sign-in and sign-out through Pantalla, which logs in on construction. A wrong password
''' stays on login.aspx with the error text. The right one lands on the history page, with the user
''' shown and the page's jQuery plugins and Sexy.error loaded. After "Cerrar sesion", opening the
''' private page again redirects to login with a ReturnUrl.
''' </summary>
Public Class SesionTests
    <Fact>
    Sub ClaveIncorrectaQuedaEnIngreso()
        Using p As New Pantalla("mala")
            Assert.Contains("/login.aspx", p.B.Url)
            Assert.Equal("Usuario o clave incorrectos", p.B.FindElement(By.Id("mensaje")).Text)
        End Using
    End Sub

    <Fact>
    Sub IngresoAbreHistorialConElMedico()
        Using p As New Pantalla()
            Assert.EndsWith("/privado/pacientehistorial.aspx", p.B.Url)
            Assert.Equal("TMEDICO", p.B.FindElement(By.Id("usuario")).Text)
            Assert.Equal("function function function function function", CStr(p.B.ExecuteScript("return [typeof $.fn.autocomplete, typeof $.fn.datepicker, typeof $.fancybox, typeof $.jGrowl, typeof Sexy.error].join(' ')")))
        End Using
    End Sub

    <Fact>
    Sub CerrarSesionPideIngresoOtraVez()
        Using p As New Pantalla()
            p.B.FindElement(By.LinkText("Cerrar sesion")).Click()
            Assert.True(p.Esperar(Function(d) d.Url.Contains("/login.aspx")))
            p.B.Navigate().GoToUrl(Pantalla.Url & "privado/pacientehistorial.aspx")
            Assert.Contains("/login.aspx?ReturnUrl=", p.B.Url)
        End Using
    End Sub
End Class
