Namespace GarnoTia2100Consulta

    Public Class MEstadoDocumentoRequest
    End Class

    Public Class MEstadoDocumentoResponse
    End Class

    Public Class MXMLDocumentoRequest
    End Class

    Public Class MXMLDocumentoResponse
    End Class

End Namespace

Namespace GarnoTia2100ConsultaTest

    ''' <summary>
    ''' Wrapped contract: the SOAP body carries one MEstadoDocumento element, and the body members
    ''' below are its children.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="MEstadoDocumento", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class MEstadoDocumentoRequest
        ''' <summary>
        ''' Serialized as the wrapper's only child, in the same namespace as the wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/")>
        Public nombre As String
    End Class

    ''' <summary>
    ''' The reply body is read through this wrapper, whose name is the operation name followed by
    ''' Response.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="MEstadoDocumentoResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=True)>
    Public Class MEstadoDocumentoResponse
        ''' <summary>
        ''' Carries the operation's whole result, and it is the only value the client below returns.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/")>
        Public MEstadoDocumentoResult As String
    End Class

    Public Class MXMLDocumentoRequest
    End Class

    Public Class MXMLDocumentoResponse
    End Class

    ''' <summary>
    ''' WCF client of the contract; its endpoint comes from Web.config's system.serviceModel/client.
    ''' </summary>
    Public Class GarnoTia2100ServicioConsultaSoapClient
        Inherits System.ServiceModel.ClientBase(Of GarnoTia2100ServicioConsultaSoap)

        ''' <summary>
        ''' Keeps the message contracts out of callers' view: a plain string goes in and a plain
        ''' string comes back, with both wrappers built and dropped inside this call.
        ''' </summary>
        Public Function MEstadoDocumento(ByVal nombre As String) As String
            Dim request As New MEstadoDocumentoRequest()
            request.nombre = nombre
            ' Channel is the typed proxy that ClientBase opens from the configured endpoint, so a
            ' SOAP fault or transport failure reaches the caller as an exception.
            Return Channel.MEstadoDocumento(request).MEstadoDocumentoResult
        End Function
    End Class

End Namespace
