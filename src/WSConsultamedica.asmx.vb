<ScriptService()>
Public Class WSConsultamedica
    Inherits WebService

    ''' <summary>
    ''' The prefix ends in "AND ", so each caller must append exactly one condition.
    ''' </summary>
    Const Consultas = "SELECT c.idpaciente, c.idconsulta, CONCAT(p.nombre, ' ', p.apellido) AS nombrepaciente FROM consulta c JOIN paciente p ON p.idpaciente = c.idpaciente WHERE c.usuario = @p0 AND "

    <WebMethod()>
    Public Function ConsultaCreaPacientesPorCodigo(usuario As String, idpaciente As String) As List(Of Dictionary(Of String, Object))
        Return Filas(Consultas & "c.idpaciente = @p1", usuario, idpaciente)
    End Function

    ' fecha: yyyy.mm.dd
    <WebMethod()>
    Public Function ConsultaCreaPacientesAtendidos(usuario As String, fecha As String) As List(Of Dictionary(Of String, Object))
        Return Filas(Consultas & "c.fecha = @p1", usuario, fecha)
    End Function

    ' idreceta is the consultation's id; answers the page that shows its prescription, or an ERROR text.
    <WebMethod()>
    Public Function reimprimirReceta(idpaciente As Integer, idreceta As Integer) As String
        Dim t = Tabla("SELECT receta FROM consulta WHERE idpaciente = @p0 AND idconsulta = @p1", idpaciente, idreceta)
        If t.Rows.Count = 0 Then Return "ERROR: el paciente no tiene esa consulta"
        ' A prescription of only spaces counts as missing; seeded consultation 91002, with '',
        ' gets this error.
        If t.Rows(0)!receta.ToString().Trim() = "" Then Return "ERROR: la consulta no tiene receta"
        ' Only the consultation id is passed, and receta.aspx looks the row up by that id alone.
        Return "receta.aspx?idconsulta=" & idreceta
    End Function
End Class
