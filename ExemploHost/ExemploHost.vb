Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports InteropGaldador
Imports Microsoft.Win32

' Example of a host: does the COM host's part (no COM here), creating the control UCGaldador,
' putting it on a form and running the member its arguments name; prints the result.
Module ExemploHost

    Sub Main(ByVal args As String())
        Dim uc As UCGaldador = CType(CreateObject("InteropGaldador.UCGaldador"), UCGaldador)
        Dim frm As New Form With {.Text = "Host de exemplo"}
        frm.Controls.Add(uc)
        frm.Show()
        Application.DoEvents()

        Select Case args(0)
            Case "registrar", "desregistrar"
                ' As RegAsm does: the Shared method marked with the attribute, given the class.
                Dim atributo As Type = If(args(0) = "registrar", GetType(System.Runtime.InteropServices.ComRegisterFunctionAttribute), GetType(System.Runtime.InteropServices.ComUnregisterFunctionAttribute))
                For Each m As MethodInfo In GetType(UCGaldador).GetMethods(BindingFlags.NonPublic Or BindingFlags.Static)
                    If m.IsDefined(atributo, False) Then m.Invoke(Nothing, New Object() {GetType(UCGaldador)})
                Next
                ' The CLSID key is opened read-only after the registration function has run. After
                ' "desregistrar" the key is still opened, and whatever subkeys remain are listed.
                Using k As RegistryKey = Registry.ClassesRoot.OpenSubKey("CLSID\{" & UCGaldador.ClassId & "}")
                    ' k.Name begins with the hive name, so the text after the first backslash is
                    ' the path below the hive. That path is then printed after
                    ' "HKEY_CLASSES_ROOT\".
                    Console.WriteLine("HKEY_CLASSES_ROOT\" & k.Name.Substring(k.Name.IndexOf("\") + 1) & ": " & k.SubKeyCount & " chave(s)")
                    For Each nome As String In k.GetSubKeyNames()
                        ' GetValue("") reads each subkey's default value, such as "131457" for
                        ' MiscStatus.
                        Console.WriteLine(nome & " = " & k.OpenSubKey(nome).GetValue(""))
                    Next
                End Using
            Case "versao"
                Console.WriteLine("Versão " & uc.GetVersio() & " build " & uc.GetBuild())
            Case "serie"
                ' Prints True or False. The serial number and subject follow only when a
                ' certificate was found, so an unknown serial prints just False.
                Console.WriteLine(uc.CertificateSelector.BySerialNumber(args(1)))
                If uc.CertificateSelector.GetCertificate IsNot Nothing Then Console.WriteLine(uc.CertificateSelector.GetSerialNumber() & " " & uc.CertificateSelector.GetCertificate.Subject)
            Case "escolher"
                ' When the picker is cancelled, WithUI_OLD returns False and no certificate is
                ' left selected.
                If uc.CertificateSelector.WithUI_OLD() Then Console.WriteLine(uc.CertificateSelector.GetCertificate.Subject) Else Console.WriteLine("Nenhum certificado escolhido")
            Case "assinar"
                ' The serial number is selected before signing, because Sign is given only the XML
                ' text.
                uc.CertificateSelector.BySerialNumber(args(1))
                ' On success the signed XML is printed; otherwise the error text kept in msgError
                ' is printed.
                If uc.XmlSigner.Sign(File.ReadAllText(args(2))) Then Console.WriteLine(uc.XmlSigner.xmlSigned) Else Console.WriteLine(uc.XmlSigner.msgError)
            Case "lote"
                uc.CertificateSelector.BySerialNumber(args(1))
                ' The Boolean result and msgError are printed together, whether the send succeeded
                ' or not.
                Console.WriteLine(uc.WS.EnviarLoteGuias(File.ReadAllText(args(2))) & " " & uc.WS.msgError)
            Case "enviar"
                ' No certificate is selected here, because enviarGaldador opens the token dialog
                ' itself, as the tests show. args(2) is the TISS version, such as "2.02.01". The
                ' transaction type defaults to "ENVIO_LOTE_GUIAS" when there is no fourth
                ' argument.
                Console.WriteLine(uc.WS.enviarGaldador(File.ReadAllText(args(1)), True, If(args.Length > 3, args(3), "ENVIO_LOTE_GUIAS"), args(2)))
            Case "cancelar"
                Console.WriteLine(uc.WS.Cancelar(File.ReadAllText(args(1))) & " " & uc.WS.msgError)
            Case "cms"
                uc.CertificateSelector.BySerialNumber(args(1))
                Dim oSigner As New Signer()
                ' Signer works on the selected certificate directly rather than through the
                ' control. Verify then checks the signature, and ExtractEnvelopedData gives back
                ' the text that was signed.
                Dim assinatura As String = oSigner.Sign(uc.CertificateSelector.GetCertificate, args(2))
                Console.WriteLine("Verify: " & oSigner.Verify(assinatura, uc.CertificateSelector.GetCertificate))
                Console.WriteLine("Conteúdo: " & oSigner.ExtractEnvelopedData(assinatura))
            Case "log"
                uc.WS.escreveLog(args(1))
                ' escreveLog appends to this file, so lines from earlier runs are printed too.
                Console.WriteLine(File.ReadAllText("c:\teste.txt"))
        End Select
        ' Disposing the form also disposes the controls it contains, including uc.
        frm.Dispose()
    End Sub

End Module
