using System;
using Galdador.CertificadoAutoGerado;
using Galdador.CertificadoToken;
using Galdador.Utilitario;
using Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip;
using System.Xml;

namespace Galdador.IntegracaoEnvioTISS
{
    /// <summary>
    /// Sends one TISS message: loads the XML file, optionally signs it, compresses it, calls the
    /// ZIP web service and returns the decompressed reply text.
    /// </summary>
    public class IntegracaoEnvioTISS
    {
        //Função que implementa a integração com o webservice de envio do TISS com o Canal TLS
        public static string _envioTISS(string msgTISS, st_tipoTransacao tipoTransacao,
                                      System.Security.Cryptography.X509Certificates.X509Certificate2 xCert,
                                      System.Security.Cryptography.X509Certificates.X509Certificate2 xToken,
                                      Boolean flCertCanal, Boolean flTokenCanal, Boolean flCertAssina, Boolean flTokenAssina, 
                                      Boolean flArqDSig,Boolean flDirDSig)
        {
            //Valida o certificado gerado automaticamente
            CertificadoAutoGerado.CertificadoAutoGerado.ValidaCeriticadoAutoGerador();

                //Compacta a mensagem
                //PREENCHE MENSAGEM
                byte[] stream_mensagemCompactada = null;

                //Inicia Arquivo TISS
                XmlDocument xmlTISS = new XmlDocument();
                // Whitespace is kept so the signed content matches byte for byte what the receiver
                // verifies.
                xmlTISS.PreserveWhitespace = true;
                xmlTISS.XmlResolver = null;
                xmlTISS.Load(msgTISS);
                // Drops the XML declaration, if the file has one.
                if (xmlTISS.FirstChild is XmlDeclaration)
                    xmlTISS.RemoveChild(xmlTISS.FirstChild);

                //Verifica se realiza a assinatura com o certificado
                if (flArqDSig || flDirDSig)
                {
                    // Either signing flag (file or folder) lets the chosen signer sign.
                    if (flCertAssina)
                    {
                        //Assina o XML
                        CertificadoToken.CertificadoToken.SignXml(xmlTISS, xCert);
                    }
                }

                //Verifica se realiza a assinatura com o token
                if (flArqDSig || flDirDSig)
                {
                    // When both signing paths are enabled the document is signed twice,
                    // certificate first, token second.
                    if (flTokenAssina)
                    {
                        //Assina o XML
                        CertificadoToken.CertificadoToken.SignXml(xmlTISS, xToken);
                    }
                }


                //Compacta a mensagem para envio
                stream_mensagemCompactada = Utilitario.Utilitario.comprimeMsg(xmlTISS.InnerXml);

                //Instancia a classe
                ws_MensagemTissZIP wsTiss = new ws_MensagemTissZIP();

                //Cliente do webservice
                tissTransmiteMensagemZIP_PortTypeClient pc = new tissTransmiteMensagemZIP_PortTypeClient();


                //Verifica se usa certificado no CANAL
                if (flCertCanal)
                {
                    pc.ClientCredentials.ClientCertificate.Certificate = xCert;
                }

                //Verifica se usa token no CANAL
                if (flTokenCanal)
                {
                    // Assigned after the certificate, so when both channel flags are true the
                    // token wins.
                    pc.ClientCredentials.ClientCertificate.Certificate = xToken;
                }

                //Preenche objeto
                wsTiss.TipoMensagem = tipoTransacao;
                // TipoMensagem is a required member and always serialized; the payload is omitted
                // from the request when null.
                wsTiss.MensagemTissZIP = stream_mensagemCompactada;

                //Envia mensagem TISS
                ws_RespostaMensagemTissZIP wsRespostaTiss = pc.tissTransmiteMensagemZIP_Operation(wsTiss);

                // Throws if the reply carries no body or no result, since neither is checked for
                // null.
                return Utilitario.Utilitario.descomprimeMsg(wsRespostaTiss.RespostaMensagemTissZIP);
            
        }
    }
}
