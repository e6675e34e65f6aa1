Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

' Ajudas dos testes: o token da máquina (stubs/setup.sh), uma mensagem TISS e respostas às janelas
' modais dadas pelo próprio teste.
Module Apoio

    Public ReadOnly Pasta As String = If(Environment.GetEnvironmentVariable("GALDADOR_CERTS"), "/var/lib/galdador-stubs")
    Public ReadOnly Token As New X509Certificate2(Path.Combine(Pasta, "token.pfx"), "galdador")

    Public Function MensagemTISS(Optional ByVal texto As String = "") As String
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf & "<ans:mensagemTISS xmlns:ans=""http://www.ans.gov.br/padroes/tiss/schemas"">" &
            "<ans:cabecalho><ans:identificacaoTransacao><ans:sequencialTransacao>77</ans:sequencialTransacao></ans:identificacaoTransacao>" &
            "<ans:observacao>" & texto & "</ans:observacao></ans:cabecalho></ans:mensagemTISS>"
    End Function

    ' Chama acao com a primeira janela aberta do tipo ou nome pedido, de dentro do laço modal dela.
    Public Sub Responder(ByVal nome As String, ByVal acao As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub(s, e)
                               For Each f As Form In Application.OpenForms
                                   If f.Name = nome OrElse f.GetType().Name = nome Then
                                       t.Dispose()
                                       acao(f)
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ' Responde OK com o token na janela de CertificadoToken.AddSigner.
    Public Sub EscolherToken()
        Responder("frmEscolhaToken", Sub(f)
                                         Dim lista As ListBox = CType(f.Controls("lstCertificados"), ListBox)
                                         lista.SelectedIndex = lista.Items.IndexOf(Token.Subject)
                                         CType(f.Controls("btnOk"), Button).PerformClick()
                                     End Sub)
    End Sub

End Module
