using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography.Xml;
using System.Windows.Forms;
using System.Xml;

namespace Galdador.CertificadoToken
{
    /// <summary>
    /// Escolha do certificado de assinatura (o token) no repositório pessoal do usuário e
    /// assinatura XML-DSig envelopada com ele.
    /// </summary>
    public class CertificadoToken
    {
        //Mostra os certificados do repositório pessoal; retorna o escolhido, ou null se nenhum
        public static X509Certificate2 AddSigner()
        {
            X509Store store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
            store.Open(OpenFlags.ReadOnly);
            X509Certificate2Collection certificados = new X509Certificate2Collection(store.Certificates);
            store.Close();

            // X509Certificate2UI não existe no Mono, por isso a janela é montada aqui.
            using (Form frm = new Form())
            {
                ListBox lstCertificados = new ListBox();
                Button btnOk = new Button();
                Button btnCancelar = new Button();

                frm.Name = "frmEscolhaToken";
                frm.Text = "Selecione o Token";
                frm.ClientSize = new System.Drawing.Size(500, 240);
                frm.FormBorderStyle = FormBorderStyle.FixedDialog;
                frm.StartPosition = FormStartPosition.CenterScreen;
                frm.MaximizeBox = false;
                frm.MinimizeBox = false;

                lstCertificados.Name = "lstCertificados";
                lstCertificados.SetBounds(12, 12, 476, 180);
                foreach (X509Certificate2 cert in certificados)
                    lstCertificados.Items.Add(cert.Subject);
                if (lstCertificados.Items.Count > 0)
                    lstCertificados.SelectedIndex = 0;

                btnOk.Name = "btnOk";
                btnOk.Text = "OK";
                btnOk.DialogResult = DialogResult.OK;
                btnOk.SetBounds(332, 204, 75, 23);

                btnCancelar.Name = "btnCancelar";
                btnCancelar.Text = "Cancelar";
                btnCancelar.DialogResult = DialogResult.Cancel;
                btnCancelar.SetBounds(413, 204, 75, 23);

                frm.Controls.Add(lstCertificados);
                frm.Controls.Add(btnOk);
                frm.Controls.Add(btnCancelar);
                frm.AcceptButton = btnOk;
                frm.CancelButton = btnCancelar;

                if (frm.ShowDialog() != DialogResult.OK || lstCertificados.SelectedIndex < 0)
                    return null;
                return certificados[lstCertificados.SelectedIndex];
            }
        }

        //Assina o documento inteiro com assinatura envelopada, anexada ao elemento raiz
        public static void SignXml(XmlDocument doc, X509Certificate2 cert)
        {
            SignedXml sig = new SignedXml(doc);

            KeyInfo keyInfo = new KeyInfo();
            keyInfo.AddClause(new KeyInfoX509Data(cert));
            sig.KeyInfo = keyInfo;
            sig.SigningKey = cert.PrivateKey;

            // URI vazia referencia o documento todo; a transformação envelopada exclui a própria
            // assinatura do resumo.
            Reference r = new Reference();
            r.Uri = "";
            r.AddTransform(new XmlDsigEnvelopedSignatureTransform());
            sig.AddReference(r);

            sig.ComputeSignature();
            doc.DocumentElement.AppendChild(doc.ImportNode(sig.GetXml(), true));
        }
    }
}
