using System;
using System.IO;
using System.Reflection;
using System.Security.Cryptography.X509Certificates;
using System.Windows.Forms;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Galdador.Testes
{
    // Ajudas dos testes: o token da máquina (stubs/setup.sh), mensagens TISS de exemplo e
    // respostas às janelas modais dadas pelo próprio teste.
    static class Apoio
    {
        public static readonly string Pasta = Environment.GetEnvironmentVariable("GALDADOR_CERTS") ?? "/var/lib/galdador-stubs";
        public const string Senha = "galdador";
        public static readonly X509Certificate2 Token = new X509Certificate2(Path.Combine(Pasta, "token.pfx"), Senha);

        public static string MensagemTISS(string raiz = "mensagemTISS")
        {
            string arquivo = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xml");
            File.WriteAllText(arquivo, "<?xml version=\"1.0\" encoding=\"utf-8\"?>\n<ans:" + raiz
                + " xmlns:ans=\"http://www.ans.gov.br/padroes/tiss/schemas\"><ans:cabecalho><ans:identificacaoTransacao>"
                + "<ans:tipoTransacao>ENVIO_LOTE_GUIAS</ans:tipoTransacao><ans:sequencialTransacao>123</ans:sequencialTransacao>"
                + "</ans:identificacaoTransacao></ans:cabecalho><ans:prestadorParaOperadora><ans:loteGuias>"
                + "<ans:numeroLote>456</ans:numeroLote></ans:loteGuias></ans:prestadorParaOperadora></ans:" + raiz + ">");
            return arquivo;
        }

        // Chama acao com a primeira janela aberta do tipo pedido, de dentro do laço modal dela.
        public static Timer Responder(string tipo, Action<Form> acao)
        {
            Timer t = new Timer { Interval = 100 };
            t.Tick += (s, e) =>
            {
                foreach (Form f in Application.OpenForms)
                    if (f.GetType().Name == tipo || f.Name == tipo)
                    {
                        t.Dispose();
                        acao(f);
                        return;
                    }
            };
            t.Start();
            return t;
        }

        // Responde à janela de CertificadoToken.AddSigner: OK no token, ou Cancelar.
        public static void EscolherToken(bool ok)
        {
            Responder("frmEscolhaToken", f =>
            {
                ListBox lista = (ListBox)f.Controls["lstCertificados"];
                lista.SelectedIndex = lista.Items.IndexOf(Token.Subject);
                ((Button)f.Controls[ok ? "btnOk" : "btnCancelar"]).PerformClick();
            });
        }

        // Fecha a próxima MessageBox e devolve o texto dela (campo da MessageBoxForm do Mono), ou
        // null se nenhuma abriu.
        public static Func<string> LerMensagem()
        {
            string texto = null;
            Timer t = Responder("MessageBoxForm", f =>
            {
                texto = (string)f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f);
                f.Close();
            });
            return () => { t.Dispose(); return texto; };
        }

        public static T Campo<T>(object obj, string nome)
        {
            return (T)obj.GetType().GetField(nome, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance).GetValue(obj);
        }
    }
}
