/*
 * Builds a form that sends TISS XML files through IntegracaoEnvioTISS._envioTISS, either one
 * chosen file or every file in a chosen folder, and shows the text returned in the embedded
 * browser. The two credential fields are shared state: certFiles is loaded from the certificate
 * path and password boxes by carregaCertificado, and certToken is set by the token picker. Both
 * send handlers check things in the same order: the channel credential, then the signing
 * credential, then the transaction type. Any failed check shows a message and returns before
 * anything is sent. Results go to fixed file names in the temp folder, which each run replaces.
 */
using System;
using System.IO;
using System.Windows.Forms;
using System.Security.Cryptography.X509Certificates;
using Galdador.IntegracaoEnvioTISS;
using wsEnvioTISSZip = Galdador.IntegracaoEnvioTISS.wsEnvioTISSZip;
using System.Text;

namespace Galdador.EnvioTISS
{
    public partial class wsEnvioTISS : Form
    {

        /// <summary>
        /// Container that Dispose in the designer partial frees when disposing; nothing here
        /// assigns it, so it stays null and Dispose skips it.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Set only by btnLocalToken_Click and back to null when the picker returns nothing; passed
        /// to every send call whatever the token boxes say.
        /// </summary>
        X509Certificate2 certToken = null;
        /// <summary>
        /// Replaced on each successful carregaCertificado; a failed load leaves the previous
        /// certificate in place.
        /// </summary>
        X509Certificate2 certFiles = null;
        
        // Construtor
        public wsEnvioTISS()
        {
            InitializeComponent();

            // The enum values themselves are stored as items, so the send handlers can cast
            // SelectedItem straight back to st_tipoTransacao; the list shows each value's ToString
            // in this order.
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.mensagemTISS);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlAutorizarGuiaFracionada);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlVerificarBeneficiario);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlVerificarExecutante);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlSolicitarInternacao);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlSolicitarProrrogacaoInternacao);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlSolicitarSituacaoAtual);

            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlStatusAutorizacao);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlCancelarGuia);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlDiariasAcompanhanteSolicitar);

            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlSolicitarStatusProtocolo);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlTabelasGERAIS);

            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlSolicitarSituacaoConta);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlSolicitarStatusProtocoloPrestadorGenerico);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlAutorizarProcedimentosEletivos);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlAutorizarSolicitarProrrogacaoGuiasSADT);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlAutoriarSolicitarRecursoGuiasSADT);

            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlStatusAutorizacaoOperadora);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlEnvioLote);
            cbArqProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlGuiaCobrancaLiminar);


            // Same values for the directory tab, kept as a separate list, so a new transaction
            // type has to be added to both lists.
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.mensagemTISS);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlAutorizarGuiaFracionada);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlVerificarBeneficiario);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlVerificarExecutante);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlSolicitarInternacao);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlSolicitarProrrogacaoInternacao);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlSolicitarSituacaoAtual);

            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlStatusAutorizacao);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlCancelarGuia);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlDiariasAcompanhanteSolicitar);

            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlSolicitarStatusProtocolo);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlTabelasGERAIS);

            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlSolicitarSituacaoConta);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlSolicitarStatusProtocoloPrestadorGenerico);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlAutorizarProcedimentosEletivos);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlAutorizarSolicitarProrrogacaoGuiasSADT);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlAutoriarSolicitarRecursoGuiasSADT);

            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlStatusAutorizacaoOperadora);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlEnvioLote);
            cbDirProtocolo.Items.Add(wsEnvioTISSZip.st_tipoTransacao.xmlGuiaCobrancaLiminar);
        }

        // Chama a interface da integração com o webService para Processamento de Diretório
        private void btn_Processar_Click(object sender, EventArgs e)
        {
            // The certificate takes precedence for the channel: when its box is checked the token
            // box is not consulted, and with neither checked the send stops here.
            if (chkCertificadoCanal.Checked)
            {
                if (String.IsNullOrEmpty(tbCertificadoPath.Text))
                {
                    MessageBox.Show("Selecione um Certificado");
                    return;
                }

                if (String.IsNullOrEmpty(tbCertificadoSenha.Text))
                {
                    MessageBox.Show("A Senha do Certificado deve ser informada");
                    return;
                }
                // Reloads certFiles on every click, so a changed path or password takes effect on
                // the next send.
                if (!carregaCertificado())
                    return;
            }
            else
            {
                if (chkTokenCanal.Checked)
                {
                    if (String.IsNullOrEmpty(tbTokenPath.Text))
                    {
                        MessageBox.Show("O Token deve ser escolhido");
                        return;
                    }
                }
                else
                {
                    MessageBox.Show("Um Certificado para o Canal deve ser escolhido");
                    return;
                }
            }

            //Selo para o XML
            if (chkDirDsig.Checked)
            {
                // Signing is checked only when the directory tab's sign box is ticked, again with
                // the certificate ahead of the token; if both channel and signing use the
                // certificate, the same file is loaded twice.
                if (chkCertificadoAssinar.Checked)
                {
                    if (String.IsNullOrEmpty(tbCertificadoPath.Text))
                    {
                        MessageBox.Show("Informa o local do certificado para assinatura!");
                        return;
                    }

                    if (String.IsNullOrEmpty(tbCertificadoSenha.Text))
                    {
                        MessageBox.Show("Informe a senha do certificado!");
                        return;
                    }
                    if (!carregaCertificado())
                        return;
                }
                else if (chkTokenAssinatura.Checked)
                {
                    if (String.IsNullOrEmpty(tbTokenPath.Text))
                    {
                        MessageBox.Show("Selecione o Token para assinatura do arquivo!");
                        return;
                    }
                }
                else
                {
                    MessageBox.Show("Selecione o certificado que fará a assinatura do arquivo");
                    return;
                }
            }

            //Tipo de Protocolo
            if (cbDirProtocolo.SelectedItem == null)
            {
                MessageBox.Show("Selecione o tipo de Protocolo que esta sendo enviado");
                return;
            }

            // No change is made to the disk or the browser until all checks have passed.
            try
            {
                // Stops any page still loading from an earlier run before its file is replaced.
                webResult.Stop();
                StringBuilder sb = new StringBuilder();
                String retornoDir;
                // GetTempPath ends with a separator, so concatenation gives a path like
                // Temp\xml.txt. Deleting it first means that a failure part-way through leaves no
                // earlier output on disk.
                String pathTxt = Path.GetTempPath() + "xml.txt";
                if (File.Exists(pathTxt)) 
                    File.Delete(pathTxt);
                 // An empty path makes the DirectoryInfo constructor throw, and a missing folder
                 // makes GetFiles throw; both are caught below.
                 DirectoryInfo myDir = new DirectoryInfo(tbPathDiretorio.Text);
                 // With no pattern this returns every file in the top level only, whatever its
                 // extension, and skips subfolders; an empty folder produces an empty results
                 // file.
                 FileInfo[] files = myDir.GetFiles();
                 for (int i = 0; i < files.Length; i++)
                 {
                     // Builds the full path from the chosen folder and the bare file name.
                     String fileXml = Path.Combine(tbPathDiretorio.Text, files[i].Name);
                     // Each file is sent on its own with the same transaction type and
                     // credentials. All six checkbox states, including both tabs' sign boxes, are
                     // passed on unchanged.
                     retornoDir = Galdador.IntegracaoEnvioTISS.IntegracaoEnvioTISS._envioTISS(fileXml,
                                (wsEnvioTISSZip.st_tipoTransacao)cbDirProtocolo.SelectedItem, certFiles, certToken,
                                chkCertificadoCanal.Checked, chkTokenCanal.Checked,
                                chkCertificadoAssinar.Checked, chkTokenAssinatura.Checked, chkArqDsig.Checked,
                                chkDirDsig.Checked);
                     // Replies are joined one per line in the order GetFiles returned. An
                     // exception on any file ends the loop before the write, so the earlier
                     // replies are not shown.
                     sb.Append(retornoDir);
                     sb.Append(Environment.NewLine);
                 }
                 File.WriteAllText(pathTxt, sb.ToString());
                 // An absolute local path becomes a file URI, so the browser opens the results
                 // file directly.
                 webResult.Url = new Uri(pathTxt);
            } catch (Exception ex)
            {
                // Errors from listing, sending or writing all end here; the browser keeps showing
                // whatever it had before.
                MessageBox.Show(ex.Message);
            }
        }

        // Chama a interface da integração com o webService para Processamento de Arquivo
        public void btn_EnviarArquivo_Click(object sender, EventArgs e)
        {
            // Same channel checks as the directory handler, so a change to one should be mirrored
            // in the other.
            if (chkCertificadoCanal.Checked)
            {
                if (String.IsNullOrEmpty(tbCertificadoPath.Text))
                {
                    MessageBox.Show("Selecione um Certificado");
                    return;
                }

                if (String.IsNullOrEmpty(tbCertificadoSenha.Text))
                {
                    MessageBox.Show("A Senha do Certificado deve ser informada");
                    return;
                }
                if (!carregaCertificado())
                    return;
            }
            else
            {
                if (chkTokenCanal.Checked)
                {
                    if (String.IsNullOrEmpty(tbTokenPath.Text))
                    {
                        MessageBox.Show("O Token deve ser escolhido");
                        return;
                    }
                }
                else
                {
                    MessageBox.Show("Um Certificado para o Canal deve ser escolhido");
                    return;
                }
            }

            //Selo para o XML
            if (chkArqDsig.Checked)
            {
                // Here signing depends on the single-file tab's sign box instead of the directory
                // tab's.
                if (chkCertificadoAssinar.Checked)
                {
                    if (String.IsNullOrEmpty(tbCertificadoPath.Text))
                    {
                        MessageBox.Show("Informa o local do certificado para assinatura!");
                        return;
                    }

                    if (String.IsNullOrEmpty(tbCertificadoSenha.Text))
                    {
                        MessageBox.Show("Informe a senha do certificado!");
                        return;
                    }
                    if (!carregaCertificado())
                        return;
                }
                else if (chkTokenAssinatura.Checked)
                {
                    if (String.IsNullOrEmpty(tbTokenPath.Text))
                    {
                        MessageBox.Show("Selecione o Token para assinatura do arquivo!");
                        return;
                    }
                }
                else
                {
                    MessageBox.Show("Selecione o certificado que fará a assinatura do arquivo");
                    return;
                }
            }

            //Tipo de Protocolo
            if (cbArqProtocolo.SelectedItem == null)
            {
                MessageBox.Show("Selecione o tipo de Protocolo que esta sendo enviado");
                return;
            }

            try
            {
                webResult.Stop();

                String retorno;
                // The single reply is saved with an .xml extension so the browser renders it as
                // XML; the stale copy is removed first.
                String pathXml = Path.GetTempPath() + "xml.xml";
                if (File.Exists(pathXml)) 
                    File.Delete(pathXml);
                // Sends the path exactly as shown in the read-only box, which only the file dialog
                // fills.
                retorno = Galdador.IntegracaoEnvioTISS.IntegracaoEnvioTISS._envioTISS( tbArquivo.Text,
                    (wsEnvioTISSZip.st_tipoTransacao)cbArqProtocolo.SelectedItem, certFiles, certToken,
                    chkCertificadoCanal.Checked, chkTokenCanal.Checked,
                    chkCertificadoAssinar.Checked, chkTokenAssinatura.Checked, chkArqDsig.Checked,
                    chkDirDsig.Checked);
           
                // Written only after a successful call, so a failed send leaves the browser on the
                // previous result.
                File.WriteAllText(pathXml, retorno);
                webResult.Url = new Uri(pathXml);
         

            } catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }

        // Carrega certFiles do arquivo e da senha escolhidos; uma falha vira mensagem e false.
        private bool carregaCertificado()
        {
            try
            {
                // Opens the chosen file with the typed password; a wrong password or an unreadable
                // file throws, which becomes a message and false so callers stop the send.
                certFiles = new X509Certificate2(tbCertificadoPath.Text, tbCertificadoSenha.Text);
                return true;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
                return false;
            }
        }

        private void btnLocalToken_Click(object sender, EventArgs e)
        {
            // The returned certificate's Subject fills the read-only token box, and that text is
            // what the send checks test; a null result clears both the field and the box.
            certToken = Galdador.CertificadoToken.CertificadoToken.AddSigner();
            if (certToken != null)
                tbTokenPath.Text = certToken.Subject;
            else
                tbTokenPath.Text = "";
        }

        private void btn_SelArquivo_Click(object sender, EventArgs e)
        {
            // Only OK updates the box; cancelling keeps the earlier selection, since the read-only
            // box can be filled only through this dialog.
            if (openArquivo.ShowDialog() == DialogResult.OK)
                tbArquivo.Text = openArquivo.FileName;
        }

        private void btn_SelDiretorio_Click(object sender, EventArgs e)
        {
            // Same pattern for the folder: cancelling keeps the previous path.
            if (openFolder.ShowDialog() == DialogResult.OK)
                tbPathDiretorio.Text = openFolder.SelectedPath;
        }

        private void btnLocalCertificado_Click(object sender, EventArgs e)
        {
            // The chosen path is loaded only later, by carregaCertificado, when a send needs it.
            if (openCertificado.ShowDialog() == DialogResult.OK)
                tbCertificadoPath.Text = openCertificado.FileName;
        }

        /// <summary>
        /// Wired to the dialog's FileOk event; leaving Cancel untouched lets every chosen file
        /// through.
        /// </summary>
        private void openCertificado_FileOk(object sender, System.ComponentModel.CancelEventArgs e)
        {

        }

        /// <summary>
        /// The checkbox handlers do nothing; checkbox states are read only when a send button is
        /// clicked.
        /// </summary>
        private void chkArqDsig_CheckedChanged(object sender, EventArgs e)
        {

        }

        private void chkTokenCanal_CheckedChanged(object sender, EventArgs e)
        {

        }

        private void chkTokenAssinatura_CheckedChanged(object sender, EventArgs e)
        {

        }
    }
}
