''' <summary>
''' Script-callable service behind the history page's patient autocomplete and its default date. The
''' search column is one of three fixed names, and only the typed text goes as a parameter. Matching
''' is a substring LIKE, so "uisp" finds Quispe by surname.
''' </summary>
<ScriptService()>
Public Class WSPaciente
    Inherits WebService

    ' tipoBusqueda: "1" code, "2" name, else surname.
    <WebMethod()>
    Public Function PacienteBuscarAutocomplete(busquedapaciente As String, tipoBusqueda As String) As List(Of Dictionary(Of String, Object))
        ' Any other value, including empty, searches surnames.
        Dim campo = If(tipoBusqueda = "1", "idpaciente", If(tipoBusqueda = "2", "nombre", "apellido"))
        Return Filas("SELECT idpaciente, CONCAT(nombre, ' ', apellido) AS nombre FROM paciente WHERE " & campo & " LIKE CONCAT('%', @p0, '%')", busquedapaciente)
    End Function

    <WebMethod()>
    Public Function FechaActual() As String
        Return Date.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function
End Class
