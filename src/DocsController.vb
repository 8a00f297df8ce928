' Web API controller that returns, for one document name, its sent XML, its CDR XML, its log text
' and a status string from a SOAP service. GetValue builds three file paths under the PathFile
' root from app settings and checks each with RutaDentroDe. It then reads the log, the XML and the
' CDR in that order. GetValues returns a fixed pair of strings.
Imports System.Web.Http
Imports System.Configuration
Imports System.IO

Public Class DocsController
	Inherits System.Web.Http.ApiController

	' GET: api/Docs
	Public Function GetValues() As IEnumerable(Of String)
		Return New String() {"value1", "value2"}
	End Function

	' GET: api/Docs/5
	Public Function GetValue(nombre As String) As ResponseCDR
		Dim response As New ResponseCDR
		Dim PathFile As String = ConfigurationManager.AppSettings("PathFile")
		' The CDR file carries an "R-" prefix, so "ABC-01" becomes "R-ABC-01.xml".
		Dim nombreCDR As String = "R-" & nombre & ".xml"
		Dim pathXml As String
		Dim pathCdr As String
		' The text before the first dash picks the folder, so "ABC-01" reads PathFile &
		' "ABC/ENVIOS/ABC-01.xml".
		Dim pDocumento As String = Split(nombre, "-")(0)
		pathXml = PathFile & pDocumento & "/ENVIOS/" & nombre & ".xml"
		pathCdr = PathFile & pDocumento & "/CDR/" & nombreCDR
		Dim pathLog As String = PathFile & pDocumento & "/LOG/log_" & nombre & ".txt"

		Try

			response.Nombre = nombre
			' Names with invalid file-name characters, such as either slash, are rejected, as is
			' any path resolving outside PathFile. These get the same empty reply as a missing
			' log.
			If (nombre IsNot Nothing AndAlso nombre.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0) _
				OrElse Not RutaDentroDe(PathFile, pathLog) _
				OrElse Not RutaDentroDe(PathFile, pathXml) _
				OrElse Not RutaDentroDe(PathFile, pathCdr) Then
				response.Xml = ""
				response.XmlCdr = ""
				response.Historial = "No existe Historial"
				Return response
			End If
			' A missing log throws here and goes to the outer handler, so the XML and CDR are not
			' read.
			response.Historial = My.Computer.FileSystem.ReadAllText(pathLog)

			'Obtener el XML(file)
			response.Xml = My.Computer.FileSystem.ReadAllText(pathXml)

			' A failed status query puts its error in EstadoCPE and the CDR is still read; a
			' missing CDR keeps Xml and Historial, only XmlCdr gets the placeholder.
			Try
				Dim EstadoCPe As New GarnoTia2100ConsultaTest.GarnoTia2100ServicioConsultaSoapClient
				Try
					response.EstadoCPE = EstadoCPe.MEstadoDocumento(nombre)
					EstadoCPe.Close()
				Catch ex As Exception
					' A faulted channel cannot be closed cleanly, so it is aborted instead.
					EstadoCPe.Abort()
					response.EstadoCPE = ex.Message
				End Try

				response.XmlCdr = My.Computer.FileSystem.ReadAllText(pathCdr)

				Return response

			Catch ex As Exception
				response.XmlCdr = "No existe CDR"
			End Try
			Return response

		Catch ex As Exception
			response.Nombre = nombre
			response.Xml = ""
			response.XmlCdr = ""
			response.Historial = "No existe Historial"
			Return response
		End Try

	End Function

	''' <summary>
	''' Resolves both paths to absolute form and compares prefixes ignoring case. An empty base
	''' resolves to the current directory.
	''' </summary>
	Private Shared Function RutaDentroDe(basePath As String, filePath As String) As Boolean
		Dim baseFull As String = Path.GetFullPath(If(String.IsNullOrEmpty(basePath), ".", basePath))
		Dim fileFull As String = Path.GetFullPath(filePath)
		Return fileFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
	End Function

End Class
