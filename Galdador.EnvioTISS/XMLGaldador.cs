/*
 * Lets a caller pick a certificate once and then send TISS XML messages through
 * IntegracaoEnvioTISS._envioTISS, reporting outcomes as returned strings. listarCerticados stores
 * the picked certificate in certToken and its subject in tokenPath. enviarArquivo reads both
 * fields, so a successful pick must come first, or it returns the token-required message. The two
 * methods share only these public fields, so one instance keeps the chosen certificate across any
 * number of sends.
 */
using System;
using System.Windows.Forms;

namespace Galdador.EnvioTISS
{
    public class XMLGaldador
    {
        /// <summary>
        /// Filled by listarCerticados, null until a pick succeeds, and passed to _envioTISS as the
        /// certificate argument; enviarArquivo does not test this field itself.
        /// </summary>
        public System.Security.Cryptography.X509Certificates.X509Certificate2 certToken = null;
        /// <summary>
        /// Holds certToken's subject and acts as the "token chosen" flag that enviarArquivo checks;
        /// any non-empty value passes that check.
        /// </summary>
        public string tokenPath;

        /// <summary>
        /// Both fields are overwritten on every call, so a later pick that returns null discards
        /// the earlier certificate as well; the result is a status text, not a bool.
        /// </summary>
        public string listarCerticados()
        {
            // A null result means no certificate was picked. In that case tokenPath is cleared
            // too, so enviarArquivo asks for a token again.
            certToken = CertificadoToken.CertificadoToken.AddSigner();
            if (certToken != null)
            {
                // The subject string is kept only as a marker; nothing here uses it to find the
                // certificate again.
                tokenPath = certToken.Subject;
                return "Token escolhido";
            }
            else
            {
                tokenPath = null;
                return "Token não escolhido";
            }
        }

        /// <summary>
        /// Maps psTipoTransacao to the web-service enum, checks that a token was picked, then
        /// delegates the send, returning the text from _envioTISS, the token message or an
        /// exception message.
        /// </summary>
        public string enviarArquivo(string strXML, bool blAssina, ref IntegracaoEnvioTISS.wsEnvioTISSZip.ws_MensagemTissZIP msgTISS, string psTipoTransacao)
        {
            IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao tipoTransacao;

            // Matching ignores case through ToUpper, e.g. "envio_anexo" becomes "ENVIO_ANEXO" and
            // hits that label; each label maps to the enum member of the same name.
            switch (psTipoTransacao.ToUpper())
            {
                case "ENVIO_LOTE_GUIAS":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.ENVIO_LOTE_GUIAS;
                    break;
                case "SOLIC_DEMONSTRATIVO_RETORNO":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.SOLIC_DEMONSTRATIVO_RETORNO;
                    break;
                case "SOLIC_STATUS_PROTOCOLO":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.SOLIC_STATUS_PROTOCOLO;
                    break;
                case "SOLICITACAO_PROCEDIMENTOS":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.SOLICITACAO_PROCEDIMENTOS;
                    break;
                case "PROTOCOLO_RECEBIMENTO":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.PROTOCOLO_RECEBIMENTO;
                    break;
                case "SITUACAO_PROTOCOLO":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.SITUACAO_PROTOCOLO;
                    break;
                case "RESPOSTA_SOLICITACAO":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.RESPOSTA_SOLICITACAO;
                    break;
                case "DEMONSTRATIVO_PAGAMENTO":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.DEMONSTRATIVO_PAGAMENTO;
                    break;
                case "DEMONSTRATIVO_ANALISE_CONTA":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.DEMONSTRATIVO_ANALISE_CONTA;
                    break;
                case "DEMONSTRATIVO_ODONTOLOGIA":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.DEMONSTRATIVO_ODONTOLOGIA;
                    break;
                case "CANCELAMENTO_GUIA_RECIBO":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.CANCELAMENTO_GUIA_RECIBO;
                    break;
                case "RE_APRESENTACAO_GUIA":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.RE_APRESENTACAO_GUIA;
                    break;
                case "CANCELA_GUIA":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.CANCELA_GUIA;
                    break;
                case "VERIFICA_ELEGIBILIDADE":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.VERIFICA_ELEGIBILIDADE;
                    break;
                case "SITUACAO_ELEGIBILIDADE":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.SITUACAO_ELEGIBILIDADE;
                    break;
                case "AUTORIZACAO_ODONTOLOGIA":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.AUTORIZACAO_ODONTOLOGIA;
                    break;
                case "SOLICITA_STATUS_AUTORIZACAO":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.SOLICITA_STATUS_AUTORIZACAO;
                    break;
                case "STATUS_AUTORIZACAO":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.STATUS_AUTORIZACAO;
                    break;
                case "ENVIO_ANEXO":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.ENVIO_ANEXO;
                    break;
                case "PROTOCOLO_RECEBIMENTO_ANEXO":
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.PROTOCOLO_RECEBIMENTO_ANEXO;
                    break;
                // Any unmatched name, such as "ENVIO_LOTE", falls back to ENVIO_LOTE_GUIAS instead
                // of failing, so a misspelt type is sent as a guide batch.
                default:
                    tipoTransacao = IntegracaoEnvioTISS.wsEnvioTISSZip.st_tipoTransacao.ENVIO_LOTE_GUIAS;
                    break;
            }

            // The token check runs after the type is resolved, so an unknown type name never turns
            // into an error. Only tokenPath is tested. listarCerticados sets it with certToken and
            // clears it when a later pick returns null.
            if (String.IsNullOrEmpty(tokenPath))
            {
                return "O Token deve ser escolhido";
            }


            // Exceptions from the send are caught and only their Message is returned, so success
            // and failure reach the caller through the same string.
            try
            {
                 // blAssina is the only flag the caller controls; the null argument and the other
                 // booleans are fixed here, and certToken is passed as it stands.
                 return IntegracaoEnvioTISS.IntegracaoEnvioTISS._envioTISS(strXML, tipoTransacao, null, certToken, false, true, false, true, blAssina, false);
            }
            catch (Exception e)
            {
                return e.Message;
            }

        }

    }
}
