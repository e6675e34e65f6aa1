/*
 * Drives the wsEnvioTISS window and XMLGaldador as a user would and checks the messages and reply
 * files they produce. Each modal dialog is answered by an Apoio timer armed before the click that
 * opens it, since the timer can only fire inside that dialog's modal loop. Replies land in xml.xml
 * or xml.txt in the temp folder, and their receipt fields show what the service received.
 */
using System;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using Galdador.EnvioTISS;
using Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip;
using Xunit;

namespace Galdador.Testes
{
    // A janela wsEnvioTISS contra o substituto do webservice (stubs/), como o usuário a usa.
    public class EnvioTISSTestes : IDisposable
    {
        /// <summary>
        /// xUnit makes a new instance, and so a new window, for each test and disposes it
        /// afterwards.
        /// </summary>
        readonly wsEnvioTISS form = new wsEnvioTISS();
        /// <summary>
        /// Tests delete this file first so a reply from an earlier test can't pass.
        /// </summary>
        readonly string xmlXml = Path.Combine(Path.GetTempPath(), "xml.xml");

        public EnvioTISSTestes()
        {
            // Shown modelessly so the test keeps control and pumps messages itself.
            form.Show();
        }

        public void Dispose()
        {
            form.Dispose();
        }

        /// <summary>
        /// Armed before the click, because otherwise the click would block in the dialog with
        /// nothing to answer it.
        /// </summary>
        void EscolherToken(bool ok)
        {
            Apoio.EscolherToken(ok);
            Apoio.Campo<Button>(form, "btnLocalToken").PerformClick();
        }

        string EnviarArquivo()
        {
            Func<string> mensagem = Apoio.LerMensagem();
            // Called directly on the form; any MessageBox it shows is closed by the reader armed
            // above, which yields null if none opened.
            form.btn_EnviarArquivo_Click(null, EventArgs.Empty);
            Application.DoEvents();
            return mensagem();
        }

        string ProcessarDiretorio()
        {
            Func<string> mensagem = Apoio.LerMensagem();
            // btn_Processar_Click is not public, so it is invoked through reflection.
            typeof(wsEnvioTISS).GetMethod("btn_Processar_Click", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(form, new object[] { null, EventArgs.Empty });
            Application.DoEvents();
            return mensagem();
        }

        [Fact]
        public void Abrir_token_mostra_o_Subject_e_cancelar_limpa()
        {
            EscolherToken(true);
            Assert.Equal(Apoio.Token.Subject, form.tbTokenPath.Text);
            // Cancelling a later choice clears the path box too.
            EscolherToken(false);
            Assert.Equal("", form.tbTokenPath.Text);
        }

        [Fact]
        public void Enviar_arquivo_valida_na_ordem_do_handler()
        {
            // The token check comes before the protocol-type check, so each step reveals the next
            // message.
            Assert.Equal("O Token deve ser escolhido", EnviarArquivo());
            EscolherToken(true);
            Assert.Equal("Selecione o tipo de Protocolo que esta sendo enviado", EnviarArquivo());
        }

        [Fact]
        public void Enviar_arquivo_assinado_pelo_token_grava_a_resposta_em_xml_xml()
        {
            File.Delete(xmlXml);
            EscolherToken(true);
            // The enum member's name reaches the service as TipoMensagem, which the receipt echoes
            // in tipoTransacao.
            form.cbArqProtocolo.SelectedItem = st_tipoTransacao.xmlEnvioLote;
            form.tbArquivo.Text = Apoio.MensagemTISS();

            Assert.Null(EnviarArquivo());
            string recibo = File.ReadAllText(xmlXml);
            // 123 and 456 come from the sample message; assinaturaValida true means the service
            // verified the signature.
            Assert.Contains("<tipoTransacao>xmlEnvioLote</tipoTransacao><sequencialTransacao>123</sequencialTransacao>"
                + "<numeroLote>456</numeroLote><assinado>true</assinado><assinaturaValida>true</assinaturaValida>", recibo);
            // The token also served as the TLS client certificate.
            Assert.Contains("<certificadoCliente>" + Apoio.Token.Subject + "</certificadoCliente>", recibo);
        }

        [Fact]
        public void Certificado_em_arquivo_no_canal_e_na_assinatura()
        {
            File.Delete(xmlXml);
            form.chkTokenCanal.Checked = false;
            form.chkTokenAssinatura.Checked = false;
            Apoio.Campo<CheckBox>(form, "chkCertificadoCanal").Checked = true;
            Apoio.Campo<CheckBox>(form, "chkCertificadoAssinar").Checked = true;
            form.tbCertificadoPath.Text = Path.Combine(Apoio.Pasta, "token.pfx");
            form.cbArqProtocolo.SelectedItem = st_tipoTransacao.mensagemTISS;
            form.tbArquivo.Text = Apoio.MensagemTISS();

            Assert.Equal("A Senha do Certificado deve ser informada", EnviarArquivo());
            Apoio.Campo<TextBox>(form, "tbCertificadoSenha").Text = "errada";
            // A wrong password still ends in a message, and no reply file may appear.
            Assert.NotNull(EnviarArquivo());
            Assert.False(File.Exists(xmlXml));
            Apoio.Campo<TextBox>(form, "tbCertificadoSenha").Text = Apoio.Senha;
            Assert.Null(EnviarArquivo());
            string recibo = File.ReadAllText(xmlXml);
            Assert.Contains("<assinado>true</assinado><assinaturaValida>true</assinaturaValida>"
                + "<certificadoCliente>" + Apoio.Token.Subject + "</certificadoCliente>", recibo);
        }

        [Fact]
        public void Processar_diretorio_grava_uma_resposta_por_linha_em_xml_txt()
        {
            string pasta = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
            Directory.CreateDirectory(pasta);
            File.Move(Apoio.MensagemTISS(), Path.Combine(pasta, "a.xml"));
            File.Move(Apoio.MensagemTISS(), Path.Combine(pasta, "b.xml"));
            EscolherToken(true);
            Apoio.Campo<TextBox>(form, "tbPathDiretorio").Text = pasta;
            Apoio.Campo<ComboBox>(form, "cbDirProtocolo").SelectedItem = st_tipoTransacao.mensagemTISS;
            CheckBox canal = Apoio.Campo<CheckBox>(form, "chkCertificadoCanal");
            canal.Checked = true;
            form.tbCertificadoPath.Text = Path.Combine(Apoio.Pasta, "token.pfx");
            Apoio.Campo<TextBox>(form, "tbCertificadoSenha").Text = "errada";
            // With the certificate file used for the channel, the wrong password stops the run
            // with a message.
            Assert.NotNull(ProcessarDiretorio());

            canal.Checked = false;
            Assert.Null(ProcessarDiretorio());
            // Two files in the folder, so two reply lines.
            string[] linhas = File.ReadAllLines(Path.Combine(Path.GetTempPath(), "xml.txt"));
            Assert.Equal(2, linhas.Length);
            Assert.All(linhas, l => Assert.Contains("<tipoTransacao>mensagemTISS</tipoTransacao>", l));
        }
    }

    public class XMLGaldadorTestes
    {
        [Fact]
        public void EnviarArquivo_pede_o_token_e_envia_pelo_nome_do_tipo()
        {
            XMLGaldador galdador = new XMLGaldador();
            ws_MensagemTissZIP msg = null;
            string arquivo = Apoio.MensagemTISS();
            Assert.Equal("O Token deve ser escolhido", galdador.enviarArquivo(arquivo, true, ref msg, "envio_anexo"));

            Apoio.EscolherToken(true);
            Assert.Equal("Token escolhido", galdador.listarCerticados());

            string recibo = galdador.enviarArquivo(arquivo, true, ref msg, "envio_anexo");
            // The type name is sent upper-cased: envio_anexo arrives as ENVIO_ANEXO.
            Assert.Contains("<tipoTransacao>ENVIO_ANEXO</tipoTransacao>", recibo);
            Assert.Contains("<assinado>true</assinado><assinaturaValida>true</assinaturaValida>", recibo);
            // An unknown name falls back to the message's own tipoTransacao, and false sends it
            // unsigned.
            Assert.Contains("<tipoTransacao>ENVIO_LOTE_GUIAS</tipoTransacao><sequencialTransacao>123</sequencialTransacao>"
                + "<numeroLote>456</numeroLote><assinado>false</assinado>", galdador.enviarArquivo(arquivo, false, ref msg, "desconhecido"));
            // A wrong root comes back as the service's fault text, led by the fault name.
            Assert.StartsWith("MensagemTISSInesperada", galdador.enviarArquivo(Apoio.MensagemTISS("outraMensagem"), false, ref msg, ""));

            // Sem a declaração XML a mensagem vai inteira.
            string semDeclaracao = Apoio.MensagemTISS();
            // Keeps only the second line, the root element, dropping the declaration.
            File.WriteAllText(semDeclaracao, File.ReadAllLines(semDeclaracao)[1]);
            Assert.Contains("<numeroLote>456</numeroLote>", galdador.enviarArquivo(semDeclaracao, false, ref msg, ""));

            // Cancelar uma nova escolha desfaz a anterior.
            Apoio.EscolherToken(false);
            Assert.Equal("Token não escolhido", galdador.listarCerticados());
            Assert.Equal("O Token deve ser escolhido", galdador.enviarArquivo(arquivo, false, ref msg, ""));
        }
    }
}
