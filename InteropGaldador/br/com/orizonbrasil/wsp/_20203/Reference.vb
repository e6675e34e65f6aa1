' Client for the SOAP operation under the v20203 binding namespace, with its own request, response
' and enum types. Callers fill a ws_MensagemTissZIP with a byte payload, sent as base64, and a
' st_tipoTransacao. They then call tissTransmiteMensagemZIP_Operation to block for the reply, or
' the Async overloads to receive it through the completion event and its Result. The endpoint
' comes from this namespace's own settings entry at construction. A private flag separates default
' credentials enabled automatically for a localhost endpoint from a caller's explicit choice, so
' changing Url away from localhost reverts only the automatic one.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace br.com.orizonbrasil.wsp._20203
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="tissTransmiteMensagemZIP_Binding", [Namespace]:="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20203")>  _
    Partial Public Class tissTransmiteMensagemZIP
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback passed to InvokeAsync, built on the first asynchronous call and reused for
        ''' every later one.
        ''' </summary>
        Private tissTransmiteMensagemZIP_OperationOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes False only when the constructor enabled default credentials by itself for a
        ''' localhost endpoint. It turns True when the caller assigns UseDefaultCredentials or when
        ''' the starting endpoint is remote, and the Url setter consults it before touching
        ''' credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Assignment goes through the shadowed Url, whose check acts only if the previous base
            ' URL was local, so nothing changes here.
            Me.Url = My.MySettings.Default.InteropGaldador_br_com_orizonbrasil_wsp_20203_tissTransmiteMensagemZIP
            ' Example: a settings URL on localhost port 8080 is local, so default credentials are
            ' enabled; the shadowed setter flags that as explicit, hence the reset to False on the
            ' next line to mark it automatic.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote start the credential setting is treated as settled, and later Url
                ' changes leave it alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadowing makes assignments run the credential check; access through a
        ''' SoapHttpClientProtocol reference uses the base Url and bypasses it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Evaluated against the old MyBase.Url, so it must run before the assignment
                ' below. Default credentials are dropped only when moving from an automatically
                ' configured local address to a non-local one. Example: constructor used
                ' localhost:8080, caller assigns a remote host, credentials become False; an
                ' earlier explicit UseDefaultCredentials assignment would prevent this.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Base property written directly so the flag remains False rather than looking
                    ' like a caller's choice.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Every assignment, including one that repeats the current value, is recorded as
                ' the caller's decision and blocks later automatic changes from Url.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised when an asynchronous call completes, fails or is cancelled; Result throws for
        ''' failed or cancelled calls, so check Error and Cancelled first.
        ''' </summary>
        Public Event tissTransmiteMensagemZIP_OperationCompleted As tissTransmiteMensagemZIP_OperationCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20203", ResponseNamespace:="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20203", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function tissTransmiteMensagemZIP_Operation(ByVal MensagemTissZIP As ws_MensagemTissZIP) As ws_RespostaMensagemTissZIP
            ' Invoke serializes the argument as a wrapped literal SOAP body per the attribute
            ' above and waits for the reply; faults and network errors come out as exceptions.
            Dim results() As Object = Me.Invoke("tissTransmiteMensagemZIP_Operation", New Object() {MensagemTissZIP})
            ' Element 0 of the returned parts is the deserialized response.
            Return CType(results(0),ws_RespostaMensagemTissZIP)
        End Function
        
        Public Overloads Sub tissTransmiteMensagemZIP_OperationAsync(ByVal MensagemTissZIP As ws_MensagemTissZIP)
            ' Stateless overload; handlers will see Nothing as UserState.
            Me.tissTransmiteMensagemZIP_OperationAsync(MensagemTissZIP, Nothing)
        End Sub
        
        Public Overloads Sub tissTransmiteMensagemZIP_OperationAsync(ByVal MensagemTissZIP As ws_MensagemTissZIP, ByVal userState As Object)
            ' One delegate per instance, created lazily on first use.
            If (Me.tissTransmiteMensagemZIP_OperationOperationCompleted Is Nothing) Then
                Me.tissTransmiteMensagemZIP_OperationOperationCompleted = AddressOf Me.OntissTransmiteMensagemZIP_OperationOperationCompleted
            End If
            ' The base class finds the SOAP method description by this name, so it must equal the
            ' synchronous method's name.
            Me.InvokeAsync("tissTransmiteMensagemZIP_Operation", New Object() {MensagemTissZIP}, Me.tissTransmiteMensagemZIP_OperationOperationCompleted, userState)
        End Sub
        
        Private Sub OntissTransmiteMensagemZIP_OperationOperationCompleted(ByVal arg As Object)
            ' The hidden tissTransmiteMensagemZIP_OperationCompletedEvent field holds the
            ' subscribers VB keeps for the event; without any, the outcome is discarded.
            If (Not (Me.tissTransmiteMensagemZIP_OperationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the untyped completion data in this namespace's typed arguments, passing
                ' Results, Error, Cancelled and UserState through unchanged.
                RaiseEvent tissTransmiteMensagemZIP_OperationCompleted(Me, New tissTransmiteMensagemZIP_OperationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes straight to the base cancellation for the call started with the same userState.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Local means host localhost in any letter case on port 1024 or higher. Examples:
        ''' localhost:8080 is local; localhost on port 80 is not; any other host is not.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal urlToCheck As String) As Boolean
            ' A missing URL, Nothing or empty, is treated as not local.
            If ((urlToCheck Is Nothing)  _
                        OrElse (urlToCheck Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes System.Uri throw UriFormatException, which escapes
            ' to the constructor or Url setter.
            Dim wsUri As System.Uri = New System.Uri(urlToCheck)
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20203")>  _
    Partial Public Class ws_MensagemTissZIP
        
        Private mensagemTissZIPField As Byte()
        
        Private tipoMensagemField As st_tipoTransacao
        
        ''' <summary>
        ''' Serialized as base64 text in the request element.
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
        ''' Defaults to ENVIO_LOTE_GUIAS, value 0, when never assigned.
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20203")>  _
    Partial Public Class ws_RespostaMensagemTissZIP
        
        Private respostaMensagemTissZIPField As Byte()
        
        Private respostaTipoMensagemField As st_tipoTransacao
        
        ''' <summary>
        ''' Base64 content decoded into bytes; Nothing when the reply lacks the element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property RespostaMensagemTissZIP() As Byte()
            Get
                Return Me.respostaMensagemTissZIPField
            End Get
            Set
                Me.respostaMensagemTissZIPField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Falls back to the zero value ENVIO_LOTE_GUIAS if the reply omits it.
        ''' </summary>
        Public Property RespostaTipoMensagem() As st_tipoTransacao
            Get
                Return Me.respostaTipoMensagemField
            End Get
            Set
                Me.respostaTipoMensagemField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Written to XML by member name. Its first 20 members match the other namespaces' enums
    ''' position by position; COMUNICACAO_BENEFICIARIO is 20 and RECIBO_COMUNICACAO is 21, so a
    ''' numeric cast to an enum that stops at 19 yields an unnamed value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.ans.gov.br/padroes/tiss/schemas")>  _
    Public Enum st_tipoTransacao
        
        ENVIO_LOTE_GUIAS
        
        SOLIC_DEMONSTRATIVO_RETORNO
        
        SOLIC_STATUS_PROTOCOLO
        
        SOLICITACAO_PROCEDIMENTOS
        
        PROTOCOLO_RECEBIMENTO
        
        SITUACAO_PROTOCOLO
        
        RESPOSTA_SOLICITACAO
        
        DEMONSTRATIVO_PAGAMENTO
        
        DEMONSTRATIVO_ANALISE_CONTA
        
        DEMONSTRATIVO_ODONTOLOGIA
        
        CANCELAMENTO_GUIA_RECIBO
        
        RE_APRESENTACAO_GUIA
        
        CANCELA_GUIA
        
        VERIFICA_ELEGIBILIDADE
        
        SITUACAO_ELEGIBILIDADE
        
        AUTORIZACAO_ODONTOLOGIA
        
        SOLICITA_STATUS_AUTORIZACAO
        
        STATUS_AUTORIZACAO
        
        ENVIO_ANEXO
        
        PROTOCOLO_RECEBIMENTO_ANEXO
        
        COMUNICACAO_BENEFICIARIO
        
        RECIBO_COMUNICACAO
    End Enum
    
    ''' <summary>
    ''' Signature for completion handlers; sender is the proxy instance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub tissTransmiteMensagemZIP_OperationCompletedEventHandler(ByVal sender As Object, ByVal e As tissTransmiteMensagemZIP_OperationCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class tissTransmiteMensagemZIP_OperationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results of the SOAP call, with the response at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Only this assembly can construct these arguments; exception, cancelled and userState are
        ''' kept by AsyncCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ws_RespostaMensagemTissZIP
            Get
                ' Raises TargetInvocationException around Error for a failed call or
                ' InvalidOperationException for a cancelled one, so the cast below runs only after
                ' success.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ws_RespostaMensagemTissZIP)
            End Get
        End Property
    End Class
End Namespace
