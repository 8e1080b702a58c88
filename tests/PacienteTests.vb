''' <summary>
''' Checks the autocomplete against seeded patients 9101 and 9102, and the date default. "ncesl"
''' matches only Wenceslao's name, and "uisp" matches Quispe's surname but no name. Choosing the
''' date option fills in today as dd/MM/yyyy.
''' </summary>
Public Class PacienteTests
    <Fact>
    Sub BuscaPorCodigoNombreOApellido()
        Using p As New Pantalla()
            Assert.Equal({"XIOMARA QUISPE"}, p.Sugerencias("optCodigo", "9101"))
            Assert.Equal({"WENCESLAO YUPANQUI"}, p.Sugerencias("optNombre", "ncesl"))
            Assert.Equal({"XIOMARA QUISPE"}, p.Sugerencias("optApellido", "uisp"))
            Assert.Empty(p.Sugerencias("optNombre", "uisp"))
        End Using
    End Sub

    <Fact>
    Sub FechaPoneHoy()
        Using p As New Pantalla()
            p.ElegirFecha()
            Assert.Equal(Date.Today.ToString("dd'/'MM'/'yyyy"), p.B.FindElement(By.Id("txtfechapordia")).GetAttribute("value"))
        End Using
    End Sub
End Class
