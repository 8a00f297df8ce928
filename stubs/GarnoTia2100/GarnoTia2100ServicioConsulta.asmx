<%@ WebService Language="VB" Class="GarnoTia2100ServicioConsulta" %>
' Stand-in for the outside status service, which can't be had here. MEstadoDocumento answers the
' status that estados.txt (beside this file, one "name=status" a line) gives the document, and a
' SOAP fault for a name that the file doesn't hold.
Imports System.Web.Services
Imports System.Web.Services.Protocols

<WebService(Namespace:="http://tempuri.org/")>
Public Class GarnoTia2100ServicioConsulta
    Inherits WebService

    <WebMethod()>
    Public Function MEstadoDocumento(ByVal nombre As String) As String
        For Each linea As String In System.IO.File.ReadAllLines(Server.MapPath("estados.txt"))
            Dim partes() As String = linea.Split("="c)
            If partes.Length = 2 AndAlso partes(0).Trim() = nombre Then Return partes(1).Trim()
        Next
        Throw New SoapException("Documento desconocido: " & nombre, SoapException.ClientFaultCode)
    End Function
End Class
