/*
 * Tests the three libraries directly, without the window: the compression round trip, enveloped
 * signing with the machine token, and the server certificate callback from CertificadoAutoGerado.
 */
using System.Net;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;
using System.Xml;
using System.Security.Cryptography.Xml;
using Xunit;

namespace Galdador.Testes
{
    public class BibliotecasTestes
    {
        [Fact]
        public void Utilitario_descomprime_o_que_comprimiu()
        {
            string texto = "<ans:mensagemTISS>Atenção: guia de internação nº 7</ans:mensagemTISS>";
            byte[] zip = Utilitario.Utilitario.comprimeMsg(texto);
            Assert.Equal(texto, Utilitario.Utilitario.descomprimeMsg(zip));
            // A plain DeflateStream read with StreamReader's default UTF-8 also decodes it, so the
            // output is raw deflate with no zlib or gzip header.
            Assert.Equal(texto, new System.IO.StreamReader(new System.IO.Compression.DeflateStream(
                new System.IO.MemoryStream(zip), System.IO.Compression.CompressionMode.Decompress)).ReadToEnd());
        }

        [Fact]
        public void SignXml_assina_e_alteracao_invalida()
        {
            XmlDocument doc = new XmlDocument { PreserveWhitespace = true };
            doc.Load(Apoio.MensagemTISS());
            CertificadoToken.CertificadoToken.SignXml(doc, Apoio.Token);

            SignedXml sx = new SignedXml(doc);
            sx.LoadXml((XmlElement)doc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)[0]);
            // SignXml appends the signature as the root's last child.
            Assert.Equal("Signature", doc.DocumentElement.LastChild.LocalName);
            // Passing true verifies only the signature against the token's key, without building a
            // chain.
            Assert.True(sx.CheckSignature(Apoio.Token, true));

            // Changing a signed value afterwards must fail the same check, since the reference
            // covers the whole document.
            doc.GetElementsByTagName("numeroLote", "http://www.ans.gov.br/padroes/tiss/schemas")[0].InnerText = "999";
            Assert.False(sx.CheckSignature(Apoio.Token, true));
        }

        [Fact]
        public void CertificadoAutoGerado_aceita_so_cadeia_nao_confiavel_de_nome_configurado()
        {
            CertificadoAutoGerado.CertificadoAutoGerado.ValidaCeriticadoAutoGerador();
            RemoteCertificateValidationCallback cb = ServicePointManager.ServerCertificateValidationCallback;
            X509Certificate2 servidor = new X509Certificate2(System.IO.Path.Combine(Apoio.Pasta, "servidor.pem"));
            // Chain errors alone pass only for servidor.pem; no errors pass the token; a name
            // mismatch fails even for the token.
            Assert.True(cb(null, servidor, null, SslPolicyErrors.RemoteCertificateChainErrors));
            Assert.False(cb(null, Apoio.Token, null, SslPolicyErrors.RemoteCertificateChainErrors));
            Assert.True(cb(null, Apoio.Token, null, SslPolicyErrors.None));
            Assert.False(cb(null, Apoio.Token, null, SslPolicyErrors.RemoteCertificateNameMismatch));
        }
    }
}
