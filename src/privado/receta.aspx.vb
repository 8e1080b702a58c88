Partial Public Class privado_receta
    Inherits System.Web.UI.Page

    Protected paciente, fecha, medico, receta As Literal

    Protected Sub Page_Load() Handles Me.Load
        ' Takes the first row for idconsulta from the request; its columns are read by position:
        ' patient, date, doctor, prescription.
        Dim r = Tabla("SELECT CONCAT(p.nombre, ' ', p.apellido), c.fecha, c.usuario, c.receta FROM consulta c JOIN paciente p ON p.idpaciente = c.idpaciente WHERE c.idconsulta = @p0", Request("idconsulta")).Rows(0)
        paciente.Text = r(0)
        ' The date is shown as dd/MM/yyyy whatever the server culture.
        fecha.Text = CDate(r(1)).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        medico.Text = r(2)
        receta.Text = r(3)
    End Sub
End Class
