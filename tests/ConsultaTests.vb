''' <summary>
''' Browser tests of the consultation list and prescription reprint, each on a signed-in Pantalla
''' over the seeded rows. Ids read idpaciente|idconsulta. Consultation 91003 belongs to another
''' doctor and never appears. Consultation 91002 is dated yesterday, so the today filter keeps only
''' 91001 and 91004. Clicking a consultation that has a prescription opens it in a fancybox iframe,
''' while one without shows an ERROR message.
''' </summary>
Public Class ConsultaTests
    <Fact>
    Sub PacienteListaSusConsultasConElMedico()
        Using p As New Pantalla()
            Assert.Equal({"9101|91001", "9101|91002"}, p.ElegirPaciente("iomar"))
        End Using
    End Sub

    <Fact>
    Sub FechaListaLasConsultasDelDiaConElMedico()
        Using p As New Pantalla()
            p.ElegirFecha()
            p.Visible(".ui-datepicker-today a").Click()
            Assert.Equal({"9101|91001", "9102|91004"}, p.Consultas())
        End Using
    End Sub

    <Fact>
    Sub RecetaSeReimprimeEnElModal()
        Using p As New Pantalla()
            p.ElegirPaciente("iomar")
            p.B.FindElement(By.CssSelector("[id='9101|91001']")).Click()
            p.B.SwitchTo().Frame(p.Visible(".fancybox-iframe"))
            Dim texto = p.B.FindElement(By.TagName("body")).Text
            For Each parte In {"Xiomara Quispe", Date.Today.ToString("dd'/'MM'/'yyyy"), "tmedico", "Amoxicilina 500 mg cada 8 horas"}
                Assert.Contains(parte, texto)
            Next
        End Using
    End Sub

    ' A consultation with no prescription, and one that is not the patient's.
    <Fact>
    Sub SinRecetaMuestraError()
        Using p As New Pantalla()
            p.ElegirPaciente("iomar")
            p.B.FindElement(By.CssSelector("[id='9101|91002']")).Click()
            Assert.StartsWith("ERROR", p.Visible(".sexyerror p").Text)
            ' Injects a clickable input pairing patient 9102 with 9101's consultation; the service
            ' finds no such row and answers the first error.
            p.B.ExecuteScript("$('.sexyerror').remove(); $('<input class=""stylefacecompleto"" id=""9102|91001"">').appendTo('body').click()")
            Assert.StartsWith("ERROR", p.Visible(".sexyerror p").Text)
        End Using
    End Sub
End Class
