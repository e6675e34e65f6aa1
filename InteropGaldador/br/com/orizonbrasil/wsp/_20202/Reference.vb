Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace br.com.orizonbrasil.wsp._20202
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="tissTransmiteMensagemZIP_Binding", [Namespace]:="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20202")>  _
    Partial Public Class tissTransmiteMensagemZIP
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first async call and reused for every call after it.
        ''' </summary>
        Private tissTransmiteMensagemZIP_OperationOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The constructor sets this True for any non-local URL, so later Url changes never reset
        ''' credentials the caller did not set.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from application settings; callers can replace it through Url.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = Global.InteropGaldador.My.MySettings.Default.InteropGaldador_br_com_orizonbrasil_wsp_20202_tissTransmiteMensagemZIP
            ' Local means the host is "localhost" on a port of 1024 or above; only then are
            ' default credentials switched on automatically.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must come after the assignment above, because the shadowed
                ' UseDefaultCredentials setter has just set the flag to True. Resetting it marks
                ' the credentials as automatic, so a later change to a remote Url can clear them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For remote URLs UseDefaultCredentials keeps the base default of False. The flag
                ' still pins it, so Url changes never touch it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This property shadows the base Url rather than overriding it. Code that holds the proxy
        ''' through a SoapHttpClientProtocol reference calls the base setter directly and skips this
        ''' credential logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Clears default credentials only when moving from a local URL that received them
                ' automatically to a non-local one. A value the caller set explicitly is always
                ' kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new value is stored only after the check, because the check has to read the
                ' old Url from MyBase.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property, so the pinning below happens only when the caller goes
        ''' through this proxy type.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any explicit assignment pins the value so later Url changes leave it alone.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Only the async overloads raise this event; the synchronous operation never does.
        ''' </summary>
        Public Event tissTransmiteMensagemZIP_OperationCompleted As tissTransmiteMensagemZIP_OperationCompletedEventHandler
        
        ''' <summary>
        ''' The SOAPAction header is empty. The argument is sent as literal XML, wrapped in an
        ''' element named after the operation in the v20202 namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20202",  _
         ResponseNamespace:="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20202", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function tissTransmiteMensagemZIP_Operation(ByVal MensagemTissZIP As ws_MensagemTissZIP) As ws_RespostaMensagemTissZIP
            ' Synchronous SOAP call; the first result element is the reply. Service faults surface
            ' as exceptions here.
            Dim results() As Object = Me.Invoke("tissTransmiteMensagemZIP_Operation", New Object() {MensagemTissZIP})
            ' A reply element of another type makes this cast throw InvalidCastException.
            Return CType(results(0),ws_RespostaMensagemTissZIP)
        End Function
        
        ''' <summary>
        ''' The completion event for this call carries Nothing as its UserState.
        ''' </summary>
        Public Overloads Sub tissTransmiteMensagemZIP_OperationAsync(ByVal MensagemTissZIP As ws_MensagemTissZIP)
            Me.tissTransmiteMensagemZIP_OperationAsync(MensagemTissZIP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion is reported only through the tissTransmiteMensagemZIP_OperationCompleted
        ''' event.
        ''' </summary>
        Public Overloads Sub tissTransmiteMensagemZIP_OperationAsync(ByVal MensagemTissZIP As ws_MensagemTissZIP, ByVal userState As Object)
            If (Me.tissTransmiteMensagemZIP_OperationOperationCompleted Is Nothing) Then
                Me.tissTransmiteMensagemZIP_OperationOperationCompleted = AddressOf Me.OntissTransmiteMensagemZIP_OperationOperationCompleted
            End If
            ' InvokeAsync returns at once. The callback runs when the reply or error arrives, and
            ' userState comes back inside the InvokeCompletedEventArgs.
            Me.InvokeAsync("tissTransmiteMensagemZIP_Operation", New Object() {MensagemTissZIP}, Me.tissTransmiteMensagemZIP_OperationOperationCompleted, userState)
        End Sub
        
        Private Sub OntissTransmiteMensagemZIP_OperationOperationCompleted(ByVal arg As Object)
            ' With no subscribers, the result and any error are dropped silently.
            If (Not (Me.tissTransmiteMensagemZIP_OperationCompletedEvent) Is Nothing) Then
                ' arg is the InvokeCompletedEventArgs built by InvokeAsync. Its Results, Error,
                ' Cancelled and UserState are copied into the typed event args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed along even after a failure or cancellation; the typed Result
                ' property throws before any caller can read it in those cases.
                RaiseEvent tissTransmiteMensagemZIP_OperationCompleted(Me, New tissTransmiteMensagemZIP_OperationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base CancelAsync is protected, so shadowing it makes cancellation public. It cancels
        ''' the pending call that was started with the same userState.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A URL of Nothing or an empty string counts as non-local. The constructor then treats
            ' the endpoint as remote.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes New Uri throw. That exception reaches whoever set
            ' Url, including the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20202")>  _
    Partial Public Class ws_MensagemTissZIP
        
        ''' <summary>
        ''' The property hands back the same array it was given, so changes to that array after
        ''' assignment change what gets serialized.
        ''' </summary>
        Private mensagemTissZIPField() As Byte
        
        ''' <summary>
        ''' Until TipoMensagem is set, this holds the enum's zero value.
        ''' </summary>
        Private tipoMensagemField As st_tipoTransacao
        
        ''' <summary>
        ''' Serialized in the SOAP body as base64 text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property MensagemTissZIP() As Byte()
            Get
                Return Me.mensagemTissZIPField
            End Get
            Set
                Me.mensagemTissZIPField = value
            End Set
        End Property
        
        ''' <summary>
        ''' enviarXML parses its transacao text against this property's own type, so the parse uses
        ''' this namespace's st_tipoTransacao names, ignoring case.
        ''' </summary>
        Public Property TipoMensagem() As st_tipoTransacao
            Get
                Return Me.tipoMensagemField
            End Get
            Set
                Me.tipoMensagemField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20202")>  _
    Partial Public Class ws_RespostaMensagemTissZIP
        
        ''' <summary>
        ''' enviarXML passes these bytes to descomprimeMsg to produce its text result.
        ''' </summary>
        Private respostaMensagemTissZIPField() As Byte
        
        Private respostaTipoMensagemField As st_tipoTransacao
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property RespostaMensagemTissZIP() As Byte()
            Get
                Return Me.respostaMensagemTissZIPField
            End Get
            Set
                Me.respostaMensagemTissZIPField = value
            End Set
        End Property
        
        Public Property RespostaTipoMensagem() As st_tipoTransacao
            Get
                Return Me.respostaTipoMensagemField
            End Get
            Set
                Me.respostaTipoMensagemField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class tissTransmiteMensagemZIP_OperationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This holds the raw result array from InvokeAsync; only its first element is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly, here the completion callback,
        ''' creates these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ws_RespostaMensagemTissZIP
            Get
                ' Throws if the async call failed or was cancelled, so results(0) is read only
                ' after success.
                Me.RaiseExceptionIfNecessary
                ' The cast is reached only after a successful completion, since the line above
                ' throws on an error or a cancellation.
                Return CType(Me.results(0),ws_RespostaMensagemTissZIP)
            End Get
        End Property
    End Class
    
End Namespace
