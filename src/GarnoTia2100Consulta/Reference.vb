' WCF client contracts for a SOAP document query service, declared twice in two namespaces. Their
' ConfigurationName values select different endpoints in configuration. Each contract offers
' MEstadoDocumento and MXMLDocumento, each in a synchronous and a Task-returning form. Request and
' response message types come from the matching SolleRix.Api namespace.
Namespace GarnoTia2100Consulta
    
    ''' <summary>
    ''' ConfigurationName must equal the contract attribute of a client endpoint in configuration;
    ''' changing it breaks endpoint lookup.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="GarnoTia2100Consulta.GarnoTia2100ServicioConsultaSoap")>  _
    Public Interface GarnoTia2100ServicioConsultaSoap
        
        ''' <summary>
        ''' ReplyAction "*" lets the reply carry any action header instead of one fixed value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MEstadoDocumento", ReplyAction:="*")>  _
        Function MEstadoDocumento(ByVal request As SolleRix.Api.GarnoTia2100Consulta.MEstadoDocumentoRequest) As SolleRix.Api.GarnoTia2100Consulta.MEstadoDocumentoResponse
        
        ''' <summary>
        ''' This shares its Action with the synchronous method, so WCF treats both as one operation
        ''' on the wire and callers can pick either form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MEstadoDocumento", ReplyAction:="*")>  _
        Function MEstadoDocumentoAsync(ByVal request As SolleRix.Api.GarnoTia2100Consulta.MEstadoDocumentoRequest) As System.Threading.Tasks.Task(Of SolleRix.Api.GarnoTia2100Consulta.MEstadoDocumentoResponse)
        
        ''' <summary>
        ''' This is the XML retrieval operation, with the same pairing of a synchronous and a
        ''' Task-returning form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MXMLDocumento", ReplyAction:="*")>  _
        Function MXMLDocumento(ByVal request As SolleRix.Api.GarnoTia2100Consulta.MXMLDocumentoRequest) As SolleRix.Api.GarnoTia2100Consulta.MXMLDocumentoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MXMLDocumento", ReplyAction:="*")>  _
        Function MXMLDocumentoAsync(ByVal request As SolleRix.Api.GarnoTia2100Consulta.MXMLDocumentoRequest) As System.Threading.Tasks.Task(Of SolleRix.Api.GarnoTia2100Consulta.MXMLDocumentoResponse)
        
    End Interface
    
End Namespace

Namespace GarnoTia2100ConsultaTest
    
    ''' <summary>
    ''' Same operations as GarnoTia2100Consulta but with its own ConfigurationName, so it binds a
    ''' separate endpoint; the controller's client comes from this namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="GarnoTia2100ConsultaTest.GarnoTia2100ServicioConsultaSoap")>  _
    Public Interface GarnoTia2100ServicioConsultaSoap
        
        ''' <summary>
        ''' These signatures mirror the first contract but use the message types of the Test
        ''' namespace, so the two clients cannot share request objects.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MEstadoDocumento", ReplyAction:="*")>  _
        Function MEstadoDocumento(ByVal request As SolleRix.Api.GarnoTia2100ConsultaTest.MEstadoDocumentoRequest) As SolleRix.Api.GarnoTia2100ConsultaTest.MEstadoDocumentoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MEstadoDocumento", ReplyAction:="*")>  _
        Function MEstadoDocumentoAsync(ByVal request As SolleRix.Api.GarnoTia2100ConsultaTest.MEstadoDocumentoRequest) As System.Threading.Tasks.Task(Of SolleRix.Api.GarnoTia2100ConsultaTest.MEstadoDocumentoResponse)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MXMLDocumento", ReplyAction:="*")>  _
        Function MXMLDocumento(ByVal request As SolleRix.Api.GarnoTia2100ConsultaTest.MXMLDocumentoRequest) As SolleRix.Api.GarnoTia2100ConsultaTest.MXMLDocumentoResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MXMLDocumento", ReplyAction:="*")>  _
        Function MXMLDocumentoAsync(ByVal request As SolleRix.Api.GarnoTia2100ConsultaTest.MXMLDocumentoRequest) As System.Threading.Tasks.Task(Of SolleRix.Api.GarnoTia2100ConsultaTest.MXMLDocumentoResponse)
        
    End Interface
    
End Namespace
