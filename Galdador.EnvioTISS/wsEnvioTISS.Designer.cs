namespace Galdador.EnvioTISS
{
    partial class wsEnvioTISS
    {
       
        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.chkCertificadoAssinar = new System.Windows.Forms.CheckBox();
            this.chkCertificadoCanal = new System.Windows.Forms.CheckBox();
            this.lbl4 = new System.Windows.Forms.Label();
            this.lbl3 = new System.Windows.Forms.Label();
            this.btnLocalCertificado = new System.Windows.Forms.Button();
            this.tbCertificadoSenha = new System.Windows.Forms.TextBox();
            this.tbCertificadoPath = new System.Windows.Forms.TextBox();
            this.lbl2 = new System.Windows.Forms.Label();
            this.lbl1 = new System.Windows.Forms.Label();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.chkTokenAssinatura = new System.Windows.Forms.CheckBox();
            this.lbl7 = new System.Windows.Forms.Label();
            this.chkTokenCanal = new System.Windows.Forms.CheckBox();
            this.lbl6 = new System.Windows.Forms.Label();
            this.btnLocalToken = new System.Windows.Forms.Button();
            this.tbTokenPath = new System.Windows.Forms.TextBox();
            this.lbl5 = new System.Windows.Forms.Label();
            this.openCertificado = new System.Windows.Forms.OpenFileDialog();
            this.tabControl1 = new System.Windows.Forms.TabControl();
            this.tabPage1 = new System.Windows.Forms.TabPage();
            this.chkArqDsig = new System.Windows.Forms.CheckBox();
            this.lbl16 = new System.Windows.Forms.Label();
            this.cbArqProtocolo = new System.Windows.Forms.ComboBox();
            this.btn_EnviarArquivo = new System.Windows.Forms.Button();
            this.btn_SelArquivo = new System.Windows.Forms.Button();
            this.lbl13 = new System.Windows.Forms.Label();
            this.tbArquivo = new System.Windows.Forms.TextBox();
            this.lbl12 = new System.Windows.Forms.Label();
            this.tabPage2 = new System.Windows.Forms.TabPage();
            this.chkDirDsig = new System.Windows.Forms.CheckBox();
            this.lbl17 = new System.Windows.Forms.Label();
            this.cbDirProtocolo = new System.Windows.Forms.ComboBox();
            this.btn_Processar = new System.Windows.Forms.Button();
            this.btn_SelDiretorio = new System.Windows.Forms.Button();
            this.label15 = new System.Windows.Forms.Label();
            this.tbPathDiretorio = new System.Windows.Forms.TextBox();
            this.label14 = new System.Windows.Forms.Label();
            this.openArquivo = new System.Windows.Forms.OpenFileDialog();
            this.openFolder = new System.Windows.Forms.FolderBrowserDialog();
            this.webResult = new System.Windows.Forms.WebBrowser();
            this.lblProcessamento = new System.Windows.Forms.Label();
            this.groupBox1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.tabControl1.SuspendLayout();
            this.tabPage1.SuspendLayout();
            this.tabPage2.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.chkCertificadoAssinar);
            this.groupBox1.Controls.Add(this.chkCertificadoCanal);
            this.groupBox1.Controls.Add(this.lbl4);
            this.groupBox1.Controls.Add(this.lbl3);
            this.groupBox1.Controls.Add(this.btnLocalCertificado);
            this.groupBox1.Controls.Add(this.tbCertificadoSenha);
            this.groupBox1.Controls.Add(this.tbCertificadoPath);
            this.groupBox1.Controls.Add(this.lbl2);
            this.groupBox1.Controls.Add(this.lbl1);
            this.groupBox1.Location = new System.Drawing.Point(12, 12);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(417, 74);
            this.groupBox1.TabIndex = 0;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Certificado";
            this.groupBox1.Visible = false;
            // 
            // chkCertificadoAssinar
            // 
            this.chkCertificadoAssinar.AutoSize = true;
            this.chkCertificadoAssinar.Location = new System.Drawing.Point(374, 45);
            this.chkCertificadoAssinar.Name = "chkCertificadoAssinar";
            this.chkCertificadoAssinar.Size = new System.Drawing.Size(15, 14);
            this.chkCertificadoAssinar.TabIndex = 17;
            this.chkCertificadoAssinar.UseVisualStyleBackColor = true;
            // 
            // chkCertificadoCanal
            // 
            this.chkCertificadoCanal.AutoSize = true;
            this.chkCertificadoCanal.Location = new System.Drawing.Point(374, 26);
            this.chkCertificadoCanal.Name = "chkCertificadoCanal";
            this.chkCertificadoCanal.Size = new System.Drawing.Size(15, 14);
            this.chkCertificadoCanal.TabIndex = 16;
            this.chkCertificadoCanal.UseVisualStyleBackColor = true;
            // 
            // lbl4
            // 
            this.lbl4.AutoSize = true;
            this.lbl4.Location = new System.Drawing.Point(275, 44);
            this.lbl4.Name = "lbl4";
            this.lbl4.Size = new System.Drawing.Size(93, 13);
            this.lbl4.TabIndex = 15;
            this.lbl4.Text = "Usar para Assinar:";
            // 
            // lbl3
            // 
            this.lbl3.AutoSize = true;
            this.lbl3.Location = new System.Drawing.Point(291, 26);
            this.lbl3.Name = "lbl3";
            this.lbl3.Size = new System.Drawing.Size(77, 13);
            this.lbl3.TabIndex = 14;
            this.lbl3.Text = "Usar no Canal:";
            // 
            // btnLocalCertificado
            // 
            this.btnLocalCertificado.Location = new System.Drawing.Point(194, 19);
            this.btnLocalCertificado.Name = "btnLocalCertificado";
            this.btnLocalCertificado.Size = new System.Drawing.Size(75, 20);
            this.btnLocalCertificado.TabIndex = 13;
            this.btnLocalCertificado.Text = "Abrir";
            this.btnLocalCertificado.UseVisualStyleBackColor = true;
            this.btnLocalCertificado.Click += new System.EventHandler(this.btnLocalCertificado_Click);
            // 
            // tbCertificadoSenha
            // 
            this.tbCertificadoSenha.Location = new System.Drawing.Point(88, 41);
            this.tbCertificadoSenha.Name = "tbCertificadoSenha";
            this.tbCertificadoSenha.Size = new System.Drawing.Size(181, 20);
            this.tbCertificadoSenha.TabIndex = 12;
            this.tbCertificadoSenha.UseSystemPasswordChar = true;
            // 
            // tbCertificadoPath
            // 
            this.tbCertificadoPath.Location = new System.Drawing.Point(88, 18);
            this.tbCertificadoPath.Name = "tbCertificadoPath";
            this.tbCertificadoPath.ReadOnly = true;
            this.tbCertificadoPath.Size = new System.Drawing.Size(100, 20);
            this.tbCertificadoPath.TabIndex = 11;
            // 
            // lbl2
            // 
            this.lbl2.AutoSize = true;
            this.lbl2.Location = new System.Drawing.Point(41, 44);
            this.lbl2.Name = "lbl2";
            this.lbl2.Size = new System.Drawing.Size(41, 13);
            this.lbl2.TabIndex = 10;
            this.lbl2.Text = "Senha:";
            // 
            // lbl1
            // 
            this.lbl1.AutoSize = true;
            this.lbl1.Location = new System.Drawing.Point(22, 21);
            this.lbl1.Name = "lbl1";
            this.lbl1.Size = new System.Drawing.Size(60, 13);
            this.lbl1.TabIndex = 9;
            this.lbl1.Text = "Certificado:";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.chkTokenAssinatura);
            this.groupBox2.Controls.Add(this.lbl7);
            this.groupBox2.Controls.Add(this.chkTokenCanal);
            this.groupBox2.Controls.Add(this.lbl6);
            this.groupBox2.Controls.Add(this.btnLocalToken);
            this.groupBox2.Controls.Add(this.tbTokenPath);
            this.groupBox2.Controls.Add(this.lbl5);
            this.groupBox2.Location = new System.Drawing.Point(12, 10);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(905, 76);
            this.groupBox2.TabIndex = 1;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Token";
            // 
            // chkTokenAssinatura
            // 
            this.chkTokenAssinatura.AutoSize = true;
            this.chkTokenAssinatura.Checked = true;
            this.chkTokenAssinatura.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkTokenAssinatura.Location = new System.Drawing.Point(312, 47);
            this.chkTokenAssinatura.Name = "chkTokenAssinatura";
            this.chkTokenAssinatura.Size = new System.Drawing.Size(15, 14);
            this.chkTokenAssinatura.TabIndex = 18;
            this.chkTokenAssinatura.UseVisualStyleBackColor = true;
            this.chkTokenAssinatura.CheckedChanged += new System.EventHandler(this.chkTokenAssinatura_CheckedChanged);
            // 
            // lbl7
            // 
            this.lbl7.AutoSize = true;
            this.lbl7.Location = new System.Drawing.Point(213, 47);
            this.lbl7.Name = "lbl7";
            this.lbl7.Size = new System.Drawing.Size(93, 13);
            this.lbl7.TabIndex = 17;
            this.lbl7.Text = "Usar para Assinar:";
            // 
            // chkTokenCanal
            // 
            this.chkTokenCanal.AutoSize = true;
            this.chkTokenCanal.Checked = true;
            this.chkTokenCanal.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkTokenCanal.Location = new System.Drawing.Point(150, 46);
            this.chkTokenCanal.Name = "chkTokenCanal";
            this.chkTokenCanal.Size = new System.Drawing.Size(15, 14);
            this.chkTokenCanal.TabIndex = 16;
            this.chkTokenCanal.UseVisualStyleBackColor = true;
            this.chkTokenCanal.CheckedChanged += new System.EventHandler(this.chkTokenCanal_CheckedChanged);
            // 
            // lbl6
            // 
            this.lbl6.AutoSize = true;
            this.lbl6.Location = new System.Drawing.Point(67, 46);
            this.lbl6.Name = "lbl6";
            this.lbl6.Size = new System.Drawing.Size(77, 13);
            this.lbl6.TabIndex = 15;
            this.lbl6.Text = "Usar no Canal:";
            // 
            // btnLocalToken
            // 
            this.btnLocalToken.Location = new System.Drawing.Point(464, 20);
            this.btnLocalToken.Name = "btnLocalToken";
            this.btnLocalToken.Size = new System.Drawing.Size(75, 20);
            this.btnLocalToken.TabIndex = 14;
            this.btnLocalToken.Text = "Abrir";
            this.btnLocalToken.UseVisualStyleBackColor = true;
            this.btnLocalToken.Click += new System.EventHandler(this.btnLocalToken_Click);
            // 
            // tbTokenPath
            // 
            this.tbTokenPath.Location = new System.Drawing.Point(63, 20);
            this.tbTokenPath.Name = "tbTokenPath";
            this.tbTokenPath.ReadOnly = true;
            this.tbTokenPath.Size = new System.Drawing.Size(395, 20);
            this.tbTokenPath.TabIndex = 13;
            // 
            // lbl5
            // 
            this.lbl5.AutoSize = true;
            this.lbl5.Location = new System.Drawing.Point(18, 22);
            this.lbl5.Name = "lbl5";
            this.lbl5.Size = new System.Drawing.Size(41, 13);
            this.lbl5.TabIndex = 12;
            this.lbl5.Text = "Token:";
            // 
            // openCertificado
            // 
            this.openCertificado.Filter = "P12|*.p12|CSR|*.csr|PEM|*.pem";
            this.openCertificado.FileOk += new System.ComponentModel.CancelEventHandler(this.openCertificado_FileOk);
            // 
            // tabControl1
            // 
            this.tabControl1.Controls.Add(this.tabPage1);
            this.tabControl1.Controls.Add(this.tabPage2);
            this.tabControl1.Location = new System.Drawing.Point(12, 92);
            this.tabControl1.Name = "tabControl1";
            this.tabControl1.SelectedIndex = 0;
            this.tabControl1.Size = new System.Drawing.Size(974, 122);
            this.tabControl1.TabIndex = 2;
            this.tabControl1.Visible = false;
            // 
            // tabPage1
            // 
            this.tabPage1.Controls.Add(this.chkArqDsig);
            this.tabPage1.Controls.Add(this.lbl16);
            this.tabPage1.Controls.Add(this.cbArqProtocolo);
            this.tabPage1.Controls.Add(this.btn_EnviarArquivo);
            this.tabPage1.Controls.Add(this.btn_SelArquivo);
            this.tabPage1.Controls.Add(this.lbl13);
            this.tabPage1.Controls.Add(this.tbArquivo);
            this.tabPage1.Controls.Add(this.lbl12);
            this.tabPage1.Location = new System.Drawing.Point(4, 22);
            this.tabPage1.Name = "tabPage1";
            this.tabPage1.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage1.Size = new System.Drawing.Size(966, 96);
            this.tabPage1.TabIndex = 0;
            this.tabPage1.Text = "Envio Unitário";
            this.tabPage1.UseVisualStyleBackColor = true;
            // 
            // chkArqDsig
            // 
            this.chkArqDsig.AutoSize = true;
            this.chkArqDsig.Checked = true;
            this.chkArqDsig.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkArqDsig.Location = new System.Drawing.Point(512, 13);
            this.chkArqDsig.Name = "chkArqDsig";
            this.chkArqDsig.Size = new System.Drawing.Size(15, 14);
            this.chkArqDsig.TabIndex = 13;
            this.chkArqDsig.UseVisualStyleBackColor = true;
            this.chkArqDsig.CheckedChanged += new System.EventHandler(this.chkArqDsig_CheckedChanged);
            // 
            // lbl16
            // 
            this.lbl16.AutoSize = true;
            this.lbl16.Location = new System.Drawing.Point(437, 14);
            this.lbl16.Name = "lbl16";
            this.lbl16.Size = new System.Drawing.Size(69, 13);
            this.lbl16.TabIndex = 12;
            this.lbl16.Text = "Assinar XML:";
            // 
            // cbArqProtocolo
            // 
            this.cbArqProtocolo.FormattingEnabled = true;
            this.cbArqProtocolo.Location = new System.Drawing.Point(100, 11);
            this.cbArqProtocolo.Name = "cbArqProtocolo";
            this.cbArqProtocolo.Size = new System.Drawing.Size(285, 21);
            this.cbArqProtocolo.TabIndex = 11;
            // 
            // btn_EnviarArquivo
            // 
            this.btn_EnviarArquivo.Location = new System.Drawing.Point(784, 63);
            this.btn_EnviarArquivo.Name = "btn_EnviarArquivo";
            this.btn_EnviarArquivo.Size = new System.Drawing.Size(156, 23);
            this.btn_EnviarArquivo.TabIndex = 10;
            this.btn_EnviarArquivo.Text = "Enviar Arquivo";
            this.btn_EnviarArquivo.UseVisualStyleBackColor = true;
            this.btn_EnviarArquivo.Click += new System.EventHandler(this.btn_EnviarArquivo_Click);
            // 
            // btn_SelArquivo
            // 
            this.btn_SelArquivo.Location = new System.Drawing.Point(879, 37);
            this.btn_SelArquivo.Name = "btn_SelArquivo";
            this.btn_SelArquivo.Size = new System.Drawing.Size(61, 20);
            this.btn_SelArquivo.TabIndex = 9;
            this.btn_SelArquivo.Text = "Abrir";
            this.btn_SelArquivo.UseVisualStyleBackColor = true;
            this.btn_SelArquivo.Click += new System.EventHandler(this.btn_SelArquivo_Click);
            // 
            // lbl13
            // 
            this.lbl13.AutoSize = true;
            this.lbl13.Location = new System.Drawing.Point(30, 41);
            this.lbl13.Name = "lbl13";
            this.lbl13.Size = new System.Drawing.Size(67, 13);
            this.lbl13.TabIndex = 8;
            this.lbl13.Text = "Sel. Arquivo:";
            // 
            // tbArquivo
            // 
            this.tbArquivo.Location = new System.Drawing.Point(100, 37);
            this.tbArquivo.Name = "tbArquivo";
            this.tbArquivo.ReadOnly = true;
            this.tbArquivo.Size = new System.Drawing.Size(773, 20);
            this.tbArquivo.TabIndex = 7;
            // 
            // lbl12
            // 
            this.lbl12.AutoSize = true;
            this.lbl12.Location = new System.Drawing.Point(27, 15);
            this.lbl12.Name = "lbl12";
            this.lbl12.Size = new System.Drawing.Size(70, 13);
            this.lbl12.TabIndex = 6;
            this.lbl12.Text = "Tipo Arquivo:";
            // 
            // tabPage2
            // 
            this.tabPage2.Controls.Add(this.chkDirDsig);
            this.tabPage2.Controls.Add(this.lbl17);
            this.tabPage2.Controls.Add(this.cbDirProtocolo);
            this.tabPage2.Controls.Add(this.btn_Processar);
            this.tabPage2.Controls.Add(this.btn_SelDiretorio);
            this.tabPage2.Controls.Add(this.label15);
            this.tabPage2.Controls.Add(this.tbPathDiretorio);
            this.tabPage2.Controls.Add(this.label14);
            this.tabPage2.Location = new System.Drawing.Point(4, 22);
            this.tabPage2.Name = "tabPage2";
            this.tabPage2.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage2.Size = new System.Drawing.Size(966, 96);
            this.tabPage2.TabIndex = 1;
            this.tabPage2.Text = "Enviar Diretório";
            this.tabPage2.UseVisualStyleBackColor = true;
            // 
            // chkDirDsig
            // 
            this.chkDirDsig.AutoSize = true;
            this.chkDirDsig.Location = new System.Drawing.Point(512, 12);
            this.chkDirDsig.Name = "chkDirDsig";
            this.chkDirDsig.Size = new System.Drawing.Size(15, 14);
            this.chkDirDsig.TabIndex = 19;
            this.chkDirDsig.UseVisualStyleBackColor = true;
            // 
            // lbl17
            // 
            this.lbl17.AutoSize = true;
            this.lbl17.Location = new System.Drawing.Point(437, 13);
            this.lbl17.Name = "lbl17";
            this.lbl17.Size = new System.Drawing.Size(69, 13);
            this.lbl17.TabIndex = 18;
            this.lbl17.Text = "Assinar XML:";
            // 
            // cbDirProtocolo
            // 
            this.cbDirProtocolo.FormattingEnabled = true;
            this.cbDirProtocolo.Location = new System.Drawing.Point(100, 11);
            this.cbDirProtocolo.Name = "cbDirProtocolo";
            this.cbDirProtocolo.Size = new System.Drawing.Size(285, 21);
            this.cbDirProtocolo.TabIndex = 17;
            // 
            // btn_Processar
            // 
            this.btn_Processar.Location = new System.Drawing.Point(784, 63);
            this.btn_Processar.Name = "btn_Processar";
            this.btn_Processar.Size = new System.Drawing.Size(156, 23);
            this.btn_Processar.TabIndex = 16;
            this.btn_Processar.Text = "Processar Diretório";
            this.btn_Processar.UseVisualStyleBackColor = true;
            this.btn_Processar.Click += new System.EventHandler(this.btn_Processar_Click);
            // 
            // btn_SelDiretorio
            // 
            this.btn_SelDiretorio.Location = new System.Drawing.Point(879, 37);
            this.btn_SelDiretorio.Name = "btn_SelDiretorio";
            this.btn_SelDiretorio.Size = new System.Drawing.Size(61, 20);
            this.btn_SelDiretorio.TabIndex = 15;
            this.btn_SelDiretorio.Text = "Abrir";
            this.btn_SelDiretorio.UseVisualStyleBackColor = true;
            this.btn_SelDiretorio.Click += new System.EventHandler(this.btn_SelDiretorio_Click);
            // 
            // label15
            // 
            this.label15.AutoSize = true;
            this.label15.Location = new System.Drawing.Point(27, 41);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(70, 13);
            this.label15.TabIndex = 14;
            this.label15.Text = "Sel. Diretório:";
            // 
            // tbPathDiretorio
            // 
            this.tbPathDiretorio.Location = new System.Drawing.Point(100, 37);
            this.tbPathDiretorio.Name = "tbPathDiretorio";
            this.tbPathDiretorio.ReadOnly = true;
            this.tbPathDiretorio.Size = new System.Drawing.Size(773, 20);
            this.tbPathDiretorio.TabIndex = 13;
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.Location = new System.Drawing.Point(27, 15);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(70, 13);
            this.label14.TabIndex = 12;
            this.label14.Text = "Tipo Arquivo:";
            // 
            // openArquivo
            // 
            this.openArquivo.Filter = "XML|*.xml";
            // 
            // webResult
            // 
            this.webResult.Location = new System.Drawing.Point(12, 237);
            this.webResult.MinimumSize = new System.Drawing.Size(20, 20);
            this.webResult.Name = "webResult";
            this.webResult.Size = new System.Drawing.Size(970, 333);
            this.webResult.TabIndex = 3;
            // 
            // lblProcessamento
            // 
            this.lblProcessamento.AutoSize = true;
            this.lblProcessamento.Location = new System.Drawing.Point(13, 221);
            this.lblProcessamento.Name = "lblProcessamento";
            this.lblProcessamento.Size = new System.Drawing.Size(146, 13);
            this.lblProcessamento.TabIndex = 4;
            this.lblProcessamento.Text = "Resultado do Processamento";
            // 
            // wsEnvioTISS
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(998, 582);
            this.Controls.Add(this.lblProcessamento);
            this.Controls.Add(this.webResult);
            this.Controls.Add(this.tabControl1);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox1);
            this.MaximizeBox = false;
            this.Name = "wsEnvioTISS";
            this.Text = "Envio de Arquivos TISS";
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.tabControl1.ResumeLayout(false);
            this.tabPage1.ResumeLayout(false);
            this.tabPage1.PerformLayout();
            this.tabPage2.ResumeLayout(false);
            this.tabPage2.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.CheckBox chkCertificadoAssinar;
        private System.Windows.Forms.CheckBox chkCertificadoCanal;
        private System.Windows.Forms.Label lbl4;
        private System.Windows.Forms.Label lbl3;
        private System.Windows.Forms.Button btnLocalCertificado;
        private System.Windows.Forms.TextBox tbCertificadoSenha;
        public System.Windows.Forms.TextBox tbCertificadoPath;
        private System.Windows.Forms.Label lbl2;
        private System.Windows.Forms.Label lbl1;
        private System.Windows.Forms.GroupBox groupBox2;
        public System.Windows.Forms.CheckBox chkTokenAssinatura;
        private System.Windows.Forms.Label lbl7;
        public System.Windows.Forms.CheckBox chkTokenCanal;
        private System.Windows.Forms.Label lbl6;
        private System.Windows.Forms.Button btnLocalToken;
        public System.Windows.Forms.TextBox tbTokenPath;
        private System.Windows.Forms.Label lbl5;
        private System.Windows.Forms.OpenFileDialog openCertificado;
        private System.Windows.Forms.TabControl tabControl1;
        private System.Windows.Forms.TabPage tabPage1;
        private System.Windows.Forms.TabPage tabPage2;
        public System.Windows.Forms.Button btn_EnviarArquivo;
        private System.Windows.Forms.Button btn_SelArquivo;
        private System.Windows.Forms.Label lbl13;
        public System.Windows.Forms.TextBox tbArquivo;
        private System.Windows.Forms.Label lbl12;
        public System.Windows.Forms.ComboBox cbArqProtocolo;
        private System.Windows.Forms.OpenFileDialog openArquivo;
        private System.Windows.Forms.ComboBox cbDirProtocolo;
        private System.Windows.Forms.Button btn_Processar;
        private System.Windows.Forms.Button btn_SelDiretorio;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.TextBox tbPathDiretorio;
        private System.Windows.Forms.Label label14;
        public System.Windows.Forms.CheckBox chkArqDsig;
        private System.Windows.Forms.Label lbl16;
        private System.Windows.Forms.CheckBox chkDirDsig;
        private System.Windows.Forms.Label lbl17;
        private System.Windows.Forms.FolderBrowserDialog openFolder;
        public System.Windows.Forms.WebBrowser webResult;
        private System.Windows.Forms.Label lblProcessamento;
    }
}
