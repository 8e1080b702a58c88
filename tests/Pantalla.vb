Imports MySqlConnector
Imports OpenQA.Selenium.Chrome
Imports OpenQA.Selenium.Support.UI

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The history screen of the running site (SITE_URL, else http://127.0.0.1:8080/) in headless Chromium,
' signed in as the test doctor; the tests' own rows go into the database (CLINICA_DB) once.
Public Class Pantalla
    Implements IDisposable

    ''' <summary>
    ''' Must end in a slash, since page paths are appended directly.
    ''' </summary>
    Public Shared ReadOnly Url As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080/")
    Public ReadOnly B As ChromeDriver

    ''' <summary>
    ''' Runs once, before the first Pantalla. It deletes and then reinserts the fixed test rows, so
    ''' reruns start from the same data: 91001 and 91004 today for tmedico, 91002 yesterday with an
    ''' empty prescription, and 91003 for another doctor.
    ''' </summary>
    Shared Sub New()
        Using cn As New MySqlConnection(If(Environment.GetEnvironmentVariable("CLINICA_DB"), "Server=127.0.0.1;Database=clinica;User ID=clinica;Password=clinica"))
            cn.Open()
            Call New MySqlCommand("DELETE FROM consulta WHERE idconsulta BETWEEN 91001 AND 91009; DELETE FROM paciente WHERE idpaciente IN (9101, 9102);
                REPLACE INTO usuario VALUES ('tmedico', 'tclave');
                INSERT INTO paciente VALUES (9101, 'Xiomara', 'Quispe'), (9102, 'Wenceslao', 'Yupanqui');
                INSERT INTO consulta VALUES (91001, 9101, 'tmedico', CURDATE(), 'Amoxicilina 500 mg cada 8 horas'), (91002, 9101, 'tmedico', CURDATE() - INTERVAL 1 DAY, ''),
                    (91003, 9101, 'totro', CURDATE(), 'x'), (91004, 9102, 'tmedico', CURDATE(), 'Ibuprofeno')", cn).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Opening the private page redirects to login first. Signing in returns to the history page,
    ''' while a wrong clave stays on login with the message.
    ''' </summary>
    Sub New(Optional clave As String = "tclave")
        Dim o As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
        o.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-background-networking", "--disable-component-update", "--no-first-run")
        B = New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), o)
        B.Navigate().GoToUrl(Url & "privado/pacientehistorial.aspx")
        B.FindElement(By.Id("txtusuario")).SendKeys("tmedico")
        B.FindElement(By.Id("txtclave")).SendKeys(clave)
        Dim boton = B.FindElement(By.Id("btningresar"))
        boton.Click()
        ' Compares element references, so a re-rendered login page, with its new button, also ends
        ' the wait.
        Esperar(Function(d) Not d.FindElements(By.Id("btningresar")).Contains(boton))
    End Sub

    Public Function Esperar(Of T)(condicion As Func(Of IWebDriver, T)) As T
        ' Polls up to 30 seconds until the condition gives a non-null, non-false value, else
        ' throws a timeout.
        Return New WebDriverWait(B, TimeSpan.FromSeconds(30)).Until(condicion)
    End Function

    Public Function Visible(css As String) As IWebElement
        ' Nothing while no match is displayed keeps the wait polling.
        Return Esperar(Function(d) d.FindElements(By.CssSelector(css)).FirstOrDefault(Function(e) e.Displayed))
    End Function

    ' The autocomplete's suggestions after choosing a search type and typing.
    Public Function Sugerencias(tipo As String, texto As String) As String()
        B.FindElement(By.Id(tipo)).Click()
        B.FindElement(By.Id("txtbusqueda")).SendKeys(texto)
        ' The pause lets typing start the autocomplete request before $.active, jQuery's count of
        ' open requests, is checked for zero.
        Threading.Thread.Sleep(1000)
        Esperar(Function(d) CLng(B.ExecuteScript("return $.active")) = 0)
        Return B.FindElements(By.CssSelector(".ui-autocomplete li")).Where(Function(e) e.Displayed).Select(Function(e) e.Text).ToArray()
    End Function

    ' Chooses the patient and answers the listed consultations.
    Public Function ElegirPaciente(nombre As String) As String()
        Sugerencias("optNombre", nombre)
        Visible(".ui-autocomplete li").Click()
        Return Consultas()
    End Function

    ' The ids (idpaciente|idconsulta) of the listed consultations, in order.
    Public Function Consultas() As String()
        Return Esperar(Function(d)
                           ' Sorting makes comparisons independent of render order; an empty list
                           ' returns Nothing, so the wait continues until rows appear.
                           Dim ids = d.FindElements(By.CssSelector("#divpacientespordia input")).Select(Function(e) e.GetAttribute("id")).Order().ToArray()
                           Return If(ids.Any(), ids, Nothing)
                       End Function)
    End Function

    Public Sub ElegirFecha()
        ' Waits until the page script's fechaGeneral is filled before choosing the date option.
        Esperar(Function(d) CStr(B.ExecuteScript("return fechaGeneral")) <> "")
        B.FindElement(By.Id("optFecha")).Click()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes the browser and ends the driver process.
        B.Quit()
    End Sub
End Class
