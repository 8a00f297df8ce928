''' <summary>
''' Response models for document queries. The constructors set every string property to empty, so a
''' reply with no data has empty fields rather than null ones.
''' </summary>
Public Class ResponseCDR
	Public Property Nombre As String
	Public Property EstadoCPE As String
	Public Property XmlCdr As String
	Public Property Xml As String
	Public Property Historial As String


	Public Sub New()
		Nombre = String.Empty
        EstadoCPE = String.Empty
		XmlCdr = String.Empty
		Xml = String.Empty
		Historial = String.Empty
    End Sub
End Class

''' <summary>
''' This variant returns the document in Pdf instead of XML and CDR text.
''' </summary>
Public Class ResponsePDF
	Public Property Nombre As String
	Public Property EstadoCPE As String
	Public Property Pdf As String
	Public Property Historial As String

    Public Sub New()
        Nombre = String.Empty
        EstadoCPE = String.Empty
		Pdf = String.Empty
		Historial = String.Empty
	End Sub
End Class
