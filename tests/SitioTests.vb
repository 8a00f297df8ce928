Imports System.IO
Imports System.Net.Http
Imports System.Text.Json
Imports Xunit

' Talks HTTP to the site as start.sh starts it; writes its documents under the site's PathFile
' (documentos/) and its statuses in the stand-in's estados.txt, and removes them after.
Public Class SitioTests
    Implements IDisposable

    ''' <summary>
    ''' The relative part ends in a separator and GetFullPath keeps it, so the concatenations below
    ''' add no separator of their own.
    ''' </summary>
    Private Shared ReadOnly Raiz As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../"))
    Private Shared ReadOnly Estados As String = Raiz & "stubs/GarnoTia2100/estados.txt"
    Private ReadOnly cliente As New HttpClient With {.BaseAddress = New Uri("http://127.0.0.1:5080/")}
    ''' <summary>
    ''' Each file Escribir creates, kept so Dispose can delete it; xUnit builds a new instance per
    ''' test, so the list covers one test.
    ''' </summary>
    Private ReadOnly escritos As New List(Of String)

    <Fact>
    Public Async Function InicioMuestraTituloYHojaDeEstilo() As Task
        Dim html = Await cliente.GetStringAsync("/")
        Assert.Contains("<h1>Home Page</h1>", html)
        ' Takes the first href that starts with /Content/css, together with any query string after
        ' it, and fetches that stylesheet.
        Dim href = Text.RegularExpressions.Regex.Match(html, "href=""(/Content/css[^""]*)""").Groups(1).Value
        Assert.Contains("font-family", Await cliente.GetStringAsync(href))
    End Function

    <Fact>
    Public Async Function ListaDevuelveLosValores() As Task
        Assert.Equal("[""value1"",""value2""]", Await cliente.GetStringAsync("api/Docs"))
    End Function

    <Fact>
    Public Async Function DocumentoDevuelveXmlCdrHistorialYEstado() As Task
        Documento("PRUEBA-1", xml:=True, log:=True, cdr:=True, estado:="ACEPTADO")
        Dim r = Await Pedir("PRUEBA-1")
        Assert.Equal("<xml>PRUEBA-1</xml>", r("Xml"))
        Assert.Equal("<cdr>PRUEBA-1</cdr>", r("XmlCdr"))
        Assert.Equal("log PRUEBA-1", r("Historial"))
        Assert.Equal("ACEPTADO", r("EstadoCPE"))
    End Function

    <Fact>
    Public Async Function SinHistorialOFueraDePathFileDevuelveMarcadores() As Task
        ' PRUEBA-2 has both its XML and its CDR on disk, yet the test expects empty values because
        ' its log is missing.
        Documento("PRUEBA-2", xml:=True, log:=False, cdr:=True, estado:=Nothing)
        ' Escribir normalizes documentos/../ENVIOS/..-1.xml to ENVIOS/..-1.xml under Raiz, so the
        ' name ..-1 points at files outside documentos that the site must not return.
        Escribir("../ENVIOS/..-1.xml", "<xml/>")
        Escribir("../LOG/log_..-1.txt", "log")
        For Each nombre In {"PRUEBA-2", "..-1"}
            Dim r = Await Pedir(nombre)
            Assert.Equal("", r("Xml"))
            Assert.Equal("", r("XmlCdr"))
            Assert.Equal("No existe Historial", r("Historial"))
        Next
    End Function

    <Fact>
    Public Async Function SinCdrOEstadoDesconocidoGuardaLoDemas() As Task
        Documento("PRUEBA-3", xml:=True, log:=True, cdr:=False, estado:="ACEPTADO")
        Documento("PRUEBA-4", xml:=True, log:=True, cdr:=True, estado:=Nothing)
        For Each nombre In {"PRUEBA-3", "PRUEBA-4"}
            Dim r = Await Pedir(nombre)
            Assert.Equal("<xml>" & nombre & "</xml>", r("Xml"))
            Assert.Equal("log " & nombre, r("Historial"))
        Next
        Assert.Equal("No existe CDR", (Await Pedir("PRUEBA-3"))("XmlCdr"))
        Dim sinEstado = Await Pedir("PRUEBA-4")
        Assert.Equal("<cdr>PRUEBA-4</cdr>", sinEstado("XmlCdr"))
        ' Without a status line the test checks only that the reply mentions the name.
        Assert.Contains("PRUEBA-4", sinEstado("EstadoCPE"))
    End Function

    Private Async Function Pedir(nombre As String) As Task(Of Dictionary(Of String, String))
        ' Deserializing into a string dictionary requires every JSON value to be a string;
        ' indexing an absent key throws and fails the test.
        Return JsonSerializer.Deserialize(Of Dictionary(Of String, String))(Await cliente.GetStringAsync("api/Docs/" & nombre))
    End Function

    Private Sub Documento(nombre As String, xml As Boolean, log As Boolean, cdr As Boolean, estado As String)
        If xml Then Escribir("PRUEBA/ENVIOS/" & nombre & ".xml", "<xml>" & nombre & "</xml>")
        If log Then Escribir("PRUEBA/LOG/log_" & nombre & ".txt", "log " & nombre)
        If cdr Then Escribir("PRUEBA/CDR/R-" & nombre & ".xml", "<cdr>" & nombre & "</cdr>")
        ' The status line is not tracked in escritos; Dispose later removes it by its PRUEBA-
        ' prefix.
        If estado IsNot Nothing Then File.AppendAllText(Estados, nombre & "=" & estado & vbLf)
    End Sub

    Private Sub Escribir(ruta As String, texto As String)
        ' GetFullPath resolves any .. segments before the file is written and recorded.
        ruta = Path.GetFullPath(Raiz & "documentos/" & ruta)
        Directory.CreateDirectory(Path.GetDirectoryName(ruta))
        File.WriteAllText(ruta, texto)
        escritos.Add(ruta)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each ruta In escritos
            File.Delete(ruta)
            Dim carpeta = Path.GetDirectoryName(ruta)
            ' Climbs while folders are empty: after deleting
            ' documentos/PRUEBA/LOG/log_PRUEBA-1.txt it removes LOG, then PRUEBA, then documentos
            ' if nothing else remains; Raiz without its trailing separator is one character
            ' shorter than Raiz, so the loop stops before deleting Raiz.
            While carpeta.Length >= Raiz.Length AndAlso Not Directory.EnumerateFileSystemEntries(carpeta).Any()
                Directory.Delete(carpeta)
                carpeta = Path.GetDirectoryName(carpeta)
            End While
        Next
        ' Rewrites the status file without the lines the tests appended and keeps every other
        ' line.
        File.WriteAllLines(Estados, File.ReadAllLines(Estados).Where(Function(l) Not l.StartsWith("PRUEBA-")))
    End Sub
End Class
