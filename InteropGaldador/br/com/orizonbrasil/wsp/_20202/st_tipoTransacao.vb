' Declares the st_tipoTransacao enum and the completion-handler delegate for the _20202 namespace.
' The enum keeps the same first 20 transaction types, in the same order, as the enums in the other
' namespaces and adds COMUNICACAO_BENEFICIARIO and RECIBO_COMUNICACAO.
Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace br.com.orizonbrasil.wsp._20202
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.ans.gov.br/padroes/tiss/schemas")>  _
    Public Enum st_tipoTransacao
        
        ''' <summary>
        ''' As member 0, ENVIO_LOTE_GUIAS is the value any unassigned field of this type holds.
        ''' </summary>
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
        
        <System.Xml.Serialization.XmlEnumAttribute("COMUNICACAO_BENEFICIARIO ")>  _
        COMUNICACAO_BENEFICIARIO
        
        RECIBO_COMUNICACAO
    End Enum
    
    ''' <summary>
    ''' The event-argument type is the one declared in this namespace, so a handler written for
    ''' another namespace's delegate does not match this signature.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub tissTransmiteMensagemZIP_OperationCompletedEventHandler(ByVal sender As Object, ByVal e As tissTransmiteMensagemZIP_OperationCompletedEventArgs)
End Namespace
