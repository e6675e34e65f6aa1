namespace Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="st_tipoTransacao", Namespace="http://www.ans.gov.br/padroes/tiss/schemas")]
    public enum st_tipoTransacao {
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        ENVIO_LOTE_GUIAS,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        SOLIC_DEMONSTRATIVO_RETORNO,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        SOLIC_STATUS_PROTOCOLO,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        SOLICITACAO_PROCEDIMENTOS,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        PROTOCOLO_RECEBIMENTO,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        SITUACAO_PROTOCOLO,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        RESPOSTA_SOLICITACAO,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        DEMONSTRATIVO_PAGAMENTO,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        DEMONSTRATIVO_ANALISE_CONTA,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        DEMONSTRATIVO_ODONTOLOGIA,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        CANCELAMENTO_GUIA_RECIBO,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        RE_APRESENTACAO_GUIA,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        CANCELA_GUIA,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        VERIFICA_ELEGIBILIDADE,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        SITUACAO_ELEGIBILIDADE,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        AUTORIZACAO_ODONTOLOGIA,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        SOLICITA_STATUS_AUTORIZACAO,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        STATUS_AUTORIZACAO,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        ENVIO_ANEXO,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        PROTOCOLO_RECEBIMENTO_ANEXO,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        mensagemTISS,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlAutorizarGuiaFracionada,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlVerificarBeneficiario,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlVerificarExecutante,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlSolicitarInternacao,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlSolicitarProrrogacaoInternacao,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlSolicitarSituacaoAtual,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlStatusAutorizacao,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlCancelarGuia,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlDiariasAcompanhanteSolicitar,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlSolicitarStatusProtocolo,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlTabelasGERAIS,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlSolicitarSituacaoConta,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlSolicitarStatusProtocoloPrestadorGenerico,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlAutorizarProcedimentosEletivos,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlAutorizarSolicitarProrrogacaoGuiasSADT,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlAutoriarSolicitarRecursoGuiasSADT,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlStatusAutorizacaoOperadora,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlEnvioLote,
        
        /// <remarks/>
        [System.Runtime.Serialization.EnumMemberAttribute()]
        xmlGuiaCobrancaLiminar,
    }
}
namespace Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="ws_MensagemTissZIP", Namespace="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20201")]
    [System.SerializableAttribute()]
    public partial class ws_MensagemTissZIP : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private byte[] MensagemTissZIPField;

        private Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao TipoMensagemField;

        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public byte[] MensagemTissZIP {
            get {
                return this.MensagemTissZIPField;
            }
            set {
                if ((object.ReferenceEquals(this.MensagemTissZIPField, value) != true)) {
                    this.MensagemTissZIPField = value;
                    this.RaisePropertyChanged("MensagemTissZIP");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao TipoMensagem {
            get {
                return this.TipoMensagemField;
            }
            set {
                if ((this.TipoMensagemField.Equals(value) != true)) {
                    this.TipoMensagemField = value;
                    this.RaisePropertyChanged("TipoMensagem");
                }
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
namespace Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="ws_RespostaMensagemTissZIP", Namespace="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20201")]
    [System.SerializableAttribute()]
    public partial class ws_RespostaMensagemTissZIP : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private byte[] RespostaMensagemTissZIPField;

        private Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao RespostaTipoMensagemField;

        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public byte[] RespostaMensagemTissZIP {
            get {
                return this.RespostaMensagemTissZIPField;
            }
            set {
                if ((object.ReferenceEquals(this.RespostaMensagemTissZIPField, value) != true)) {
                    this.RespostaMensagemTissZIPField = value;
                    this.RaisePropertyChanged("RespostaMensagemTissZIP");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao RespostaTipoMensagem {
            get {
                return this.RespostaTipoMensagemField;
            }
            set {
                if ((this.RespostaTipoMensagemField.Equals(value) != true)) {
                    this.RespostaTipoMensagemField = value;
                    this.RaisePropertyChanged("RespostaTipoMensagem");
                }
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
namespace Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class tissTransmiteMensagemZIP_OperationRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="tissTransmiteMensagemZIP_Operation", Namespace="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20201", Order=0)]
        public Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_OperationRequestBody Body;
        
        public tissTransmiteMensagemZIP_OperationRequest() {
        }
        
        public tissTransmiteMensagemZIP_OperationRequest(Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_OperationRequestBody Body) {
            this.Body = Body;
        }
    }
}
namespace Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20201")]
    public partial class tissTransmiteMensagemZIP_OperationRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.ws_MensagemTissZIP MensagemTissZIP;
        
        public tissTransmiteMensagemZIP_OperationRequestBody() {
        }
        
        public tissTransmiteMensagemZIP_OperationRequestBody(Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.ws_MensagemTissZIP MensagemTissZIP) {
            this.MensagemTissZIP = MensagemTissZIP;
        }
    }
}
namespace Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20201", ConfigurationName="wsEnvioTISSZip.tissTransmiteMensagemZIP_PortType")]
    public interface tissTransmiteMensagemZIP_PortType {
        
        /// <remarks/>
        [System.ServiceModel.OperationContractAttribute(Action="", ReplyAction="*")]
        [System.ServiceModel.FaultContractAttribute(typeof(string), Action="", Name="HashInvalido")]
        [System.ServiceModel.FaultContractAttribute(typeof(string), Action="", Name="MensagemTISSInesperada")]
        [System.ServiceModel.FaultContractAttribute(typeof(string), Action="", Name="RemetenteInvalido")]
        [System.ServiceModel.FaultContractAttribute(typeof(string), Action="", Name="DestinatarioInvalido")]
        [System.ServiceModel.FaultContractAttribute(typeof(string), Action="", Name="SintaxeTISSInvalida")]
        Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_OperationResponse tissTransmiteMensagemZIP_Operation(Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_OperationRequest request);
    }
}
namespace Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public partial class tissTransmiteMensagemZIP_OperationResponse {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Name="tissTransmiteMensagemZIP_OperationResponse", Namespace="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20201", Order=0)]
        public Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_OperationResponseBody Body;
        
        public tissTransmiteMensagemZIP_OperationResponse() {
        }
        
        public tissTransmiteMensagemZIP_OperationResponse(Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_OperationResponseBody Body) {
            this.Body = Body;
        }
    }
}
namespace Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20201")]
    public partial class tissTransmiteMensagemZIP_OperationResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.ws_RespostaMensagemTissZIP tissTransmiteMensagemZIP_OperationResult;
        
        public tissTransmiteMensagemZIP_OperationResponseBody() {
        }
        
        public tissTransmiteMensagemZIP_OperationResponseBody(Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.ws_RespostaMensagemTissZIP tissTransmiteMensagemZIP_OperationResult) {
            this.tissTransmiteMensagemZIP_OperationResult = tissTransmiteMensagemZIP_OperationResult;
        }
    }
}
namespace Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public partial class tissTransmiteMensagemZIP_PortTypeClient : System.ServiceModel.ClientBase<Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_PortType>, Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_PortType {
        
        public tissTransmiteMensagemZIP_PortTypeClient() {
        }
        
        public tissTransmiteMensagemZIP_PortTypeClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public tissTransmiteMensagemZIP_PortTypeClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public tissTransmiteMensagemZIP_PortTypeClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public tissTransmiteMensagemZIP_PortTypeClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_OperationResponse Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_PortType.tissTransmiteMensagemZIP_Operation(Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_OperationRequest request) {
            return base.Channel.tissTransmiteMensagemZIP_Operation(request);
        }
        
        public Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.ws_RespostaMensagemTissZIP tissTransmiteMensagemZIP_Operation(Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.ws_MensagemTissZIP MensagemTissZIP) {
            Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_OperationRequest inValue = new Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_OperationRequest();
            inValue.Body = new Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_OperationRequestBody();
            inValue.Body.MensagemTissZIP = MensagemTissZIP;
            Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_OperationResponse retVal = ((Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIP_PortType)(this)).tissTransmiteMensagemZIP_Operation(inValue);
            return retVal.Body.tissTransmiteMensagemZIP_OperationResult;
        }
    }
}
namespace Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public partial class tissTransmiteMensagemZIPHttpGetClient : System.ServiceModel.ClientBase<Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIPHttpGet>, Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIPHttpGet {
        
        public tissTransmiteMensagemZIPHttpGetClient() {
        }
        
        public tissTransmiteMensagemZIPHttpGetClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public tissTransmiteMensagemZIPHttpGetClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public tissTransmiteMensagemZIPHttpGetClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public tissTransmiteMensagemZIPHttpGetClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
    }
}
namespace Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public partial class tissTransmiteMensagemZIPHttpPostClient : System.ServiceModel.ClientBase<Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIPHttpPost>, Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip.tissTransmiteMensagemZIPHttpPost {
        
        public tissTransmiteMensagemZIPHttpPostClient() {
        }
        
        public tissTransmiteMensagemZIPHttpPostClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public tissTransmiteMensagemZIPHttpPostClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public tissTransmiteMensagemZIPHttpPostClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public tissTransmiteMensagemZIPHttpPostClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
    }
}
namespace Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20201", ConfigurationName="wsEnvioTISSZip.tissTransmiteMensagemZIPHttpGet")]
    public interface tissTransmiteMensagemZIPHttpGet {
    }
}
namespace Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://www.ans.gov.br/tiss/ws/tipos/tissTransmiteMensagemZIP/v20201", ConfigurationName="wsEnvioTISSZip.tissTransmiteMensagemZIPHttpPost")]
    public interface tissTransmiteMensagemZIPHttpPost {
    }
}
