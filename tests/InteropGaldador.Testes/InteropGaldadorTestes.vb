Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Windows.Forms
Imports System.Xml
Imports Microsoft.Win32
Imports Xunit

Public Class InteropGaldadorTestes

    ''' <summary>
    ''' Given the registration attribute, this puts the keys in place; given the unregistration
    ''' attribute, it removes them.
    ''' </summary>
    Private Shared Sub ChamarComo(ByVal atributo As Type)
        ' Como o RegAsm: o método Shared marcado com o atributo, com o tipo registrado.
        For Each m As MethodInfo In GetType(UCGaldador).GetMethods(BindingFlags.NonPublic Or BindingFlags.Static)
            If m.IsDefined(atributo, False) Then m.Invoke(Nothing, New Object() {GetType(UCGaldador)})
        Next
    End Sub

    <Fact>
    Public Sub Registro_COM_escreve_e_remove_as_chaves_do_controle()
        ' This is the same key name that ComRegistration builds from the class GUID.
        Dim chave As String = "CLSID\{" & UCGaldador.ClassId & "}"
        ChamarComo(GetType(ComRegisterFunctionAttribute))
        Using k As RegistryKey = Registry.ClassesRoot.OpenSubKey(chave)
            Assert.NotNull(k.OpenSubKey("Control"))
            Assert.Equal("131457", k.OpenSubKey("MiscStatus").GetValue(""))
            Assert.Equal("{" & GetType(UCGaldador).Assembly.GetCustomAttribute(Of GuidAttribute)().Value.ToUpper() & "}", k.OpenSubKey("TypeLib").GetValue(""))
            ' "1.0" holds only while the assembly version's major and minor are 1 and 0.
            Assert.Equal("1.0", k.OpenSubKey("Version").GetValue(""))
        End Using
        ChamarComo(GetType(ComUnregisterFunctionAttribute))
        Using k As RegistryKey = Registry.ClassesRoot.OpenSubKey(chave)
            ' The CLSID key still exists after unregistering. It must be left with no subkeys, so
            ' every subkey written at registration was removed.
            Assert.Empty(k.GetSubKeyNames())
        End Using
    End Sub

    <Fact>
    Public Sub Controle_no_host_mostra_versao_build_e_levanta_eventos()
        Dim uc As New UCGaldador()
        Dim frm As New Form()
        Dim fora As New TextBox()
        Dim dentro As New TextBox()
        Dim cliques As Integer = 0
        Dim validado As Boolean = False
        AddHandler uc.Click, Sub() cliques += 1
        AddHandler uc.Validating, Sub(s, e) validado = True
        frm.Controls.Add(fora)
        frm.Controls.Add(uc)
        frm.Show()
        Assert.Equal("2.3", uc.GetVersio())
        Assert.Equal(34, uc.GetBuild())

        ' OnClick is protected, so it is reached by reflection. Raising it once must fire the
        ' Click handler exactly once.
        uc.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(uc, New Object() {EventArgs.Empty})
        Assert.Equal(1, cliques)

        ' Filho acrescentado depois: a saída do foco dele valida o controle.
        uc.Controls.Add(dentro)
        ' Moving focus from dentro to fora takes focus out of the control. DoEvents lets the
        ' queued focus messages run before validado is checked.
        dentro.Focus()
        fora.Focus()
        Application.DoEvents()
        Assert.True(validado)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub BySerialNumber_acha_em_qualquer_caixa_e_recusa_o_desconhecido()
        Dim sel As New CertificateSelector()
        ' A lower-cased serial still matches. GetSerialNumber returns the token's own casing.
        Assert.True(sel.BySerialNumber(Token.SerialNumber.ToLower()))
        Assert.Equal(Token.SerialNumber, sel.GetSerialNumber())
        Assert.Equal(Token.Thumbprint, sel.GetCertificate().Thumbprint)
        ' An unknown serial returns False and also clears the certificate that was selected
        ' before.
        Assert.False(sel.BySerialNumber("00"))
        Assert.Null(sel.GetCertificate())
    End Sub

    <Fact>
    Public Sub WithUI_OLD_da_o_certificado_da_linha_em_qualquer_ordem_ou_Nothing_no_cancelar()
        Dim sel As New CertificateSelector()
        ' Um segundo certificado no repositório, para que a ordem da grade possa diferir da dele.
        Dim outro As New X509Certificate2(Path.Combine(Pasta, "servidor.pem"))
        ' The extra certificate goes into CurrentUser\My and is removed in Finally, so a failed
        ' assertion still leaves the store as it was.
        Dim loja As New X509Store(StoreName.My, StoreLocation.CurrentUser)
        loja.Open(OpenFlags.ReadWrite)
        loja.Add(outro)
        Try
            ' Sorting both ways puts the token's row at different positions. This proves the
            ' result follows the selected row, not its index.
            For Each direcao As ListSortDirection In {ListSortDirection.Ascending, ListSortDirection.Descending}
                Responder("CertificatePicker", Sub(f)
                                                   Dim grade As DataGridView = CType(f.Controls("DgCerts"), DataGridView)
                                                   grade.Sort(grade.Columns(0), direcao)
                                                   For Each linha As DataGridViewRow In grade.Rows
                                                       ' The row is found by the text of its first cell and
                                                       ' made current before OK is clicked.
                                                       If CStr(linha.Cells(0).Value) = "Token Galdador" Then grade.CurrentCell = linha.Cells(0)
                                                   Next
                                                   CType(f.Controls("BtnOk"), Button).PerformClick()
                                               End Sub)
                Assert.True(sel.WithUI_OLD())
                Assert.Equal(Token.Thumbprint, sel.GetCertificate().Thumbprint)
            Next
        Finally
            loja.Remove(outro)
            loja.Close()
        End Try

        Responder("CertificatePicker", Sub(f) CType(f.Controls("BtnCancel"), Button).PerformClick())
        ' Cancelling returns False and clears the certificate, even though earlier calls had
        ' selected one.
        Assert.False(sel.WithUI_OLD())
        Assert.Null(sel.GetCertificate())
    End Sub

    <Fact>
    Public Sub XmlSigner_assina_envelopado_e_falha_em_texto_que_nao_e_XML()
        Dim uc As New UCGaldador()
        uc.CertificateSelector.BySerialNumber(Token.SerialNumber)
        Assert.True(uc.XmlSigner.Sign(MensagemTISS()))

        ' PreserveWhitespace keeps the text exactly as it was signed. Reformatting it would change
        ' the digest and fail the check.
        Dim doc As New XmlDocument With {.PreserveWhitespace = True}
        doc.LoadXml(uc.XmlSigner.xmlSigned)
        Dim sx As New SignedXml(doc)
        sx.LoadXml(CType(doc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)(0), XmlElement))
        ' With True, CheckSignature checks only the signature against the token's key, not the
        ' certificate chain.
        Assert.True(sx.CheckSignature(Token, True))

        ' Text that is not XML fails and leaves a non-empty msgError.
        Assert.False(uc.XmlSigner.Sign("isto não é XML"))
        Assert.False(String.IsNullOrEmpty(uc.XmlSigner.msgError))
    End Sub

    <Fact>
    Public Sub Signer_assina_confere_e_devolve_o_texto()
        Dim s As New Signer()
        Dim texto As String = "Guia nº 123: internação"
        Dim assinatura As String = s.Sign(Token, texto)
        Assert.True(s.Verify(assinatura, Token))
        Assert.Equal(texto, s.ExtractEnvelopedData(assinatura))
        ' Changing "123" to "124" anywhere in the signature string must make Verify fail.
        Assert.False(s.Verify(assinatura.Replace("123", "124"), Token))
    End Sub

    <Fact>
    Public Sub Cancelar_nao_implementado_e_escreveLog_acrescenta_linha()
        Dim ws As New GaldadorTISS(New CertificateSelector())
        ' Cancelar always fails here and reports that it is not implemented.
        Assert.False(ws.Cancelar(MensagemTISS()))
        Assert.Equal("Método não implementado", ws.msgError)

        Dim log As String = "c:\teste.txt"
        ' The file is deleted first so that it holds only this test's lines. Each escreveLog call
        ' appends one line.
        File.Delete(log)
        ws.escreveLog("primeira")
        ws.escreveLog("segunda")
        Assert.Equal(New String() {"primeira", "segunda"}, File.ReadAllLines(log))
    End Sub

End Class
