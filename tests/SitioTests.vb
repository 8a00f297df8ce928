Imports System.Net.Http
Imports Xunit

' Talks HTTP to the site as start.sh starts it.
Public Class SitioTests
    Private ReadOnly cliente As New HttpClient With {.BaseAddress = New Uri("http://127.0.0.1:5080/")}

    <Fact>
    Public Async Function InicioMuestraTituloYHojaDeEstilo() As Task
        Dim html = Await cliente.GetStringAsync("/")
        Assert.Contains("<h1>Home Page</h1>", html)
        Dim href = Text.RegularExpressions.Regex.Match(html, "href=""(/Content/css[^""]*)""").Groups(1).Value
        Assert.Contains("font-family", Await cliente.GetStringAsync(href))
    End Function

    <Fact>
    Public Async Function ListaDevuelveLosValores() As Task
        Assert.Equal("[""value1"",""value2""]", Await cliente.GetStringAsync("api/Docs"))
    End Function
End Class
