Imports Xunit

' Envios do controle contra o substituto do webservice (stubs/).
Public Class EnvioTestes

    ''' <summary>
    ''' The certificate is taken from the token by serial number. msgError is the assert message, so
    ''' a failed send shows its cause.
    ''' </summary>
    <Fact>
    Public Sub EnviarLoteGuias_com_certificado_por_serie()
        Dim uc As New UCGaldador()
        Assert.True(uc.CertificateSelector.BySerialNumber(Token.SerialNumber))
        Assert.True(uc.WS.EnviarLoteGuias(MensagemTISS()), uc.WS.msgError)
    End Sub

    <Theory>
    <InlineData("2.02.01", "v20201")>
    <InlineData("2.02.02", "v20202")>
    <InlineData("2.02.03", "v20203")>
    Public Sub EnviarGaldador_tira_acentos_e_devolve_o_recibo(ByVal versao As String, ByVal caminho As String)
        ' The answer to the token dialog is queued before the call that opens it, because that
        ' dialog runs modally inside enviarGaldador.
        Dim ws As New GaldadorTISS(New CertificateSelector())
        EscolherToken()
        Dim recibo As String = ws.enviarGaldador(MensagemTISS("Atenção Médica"), True, "ENVIO_LOTE_GUIAS", versao)
        ' The version picks the stub's path, for example "2.02.02" gives "v20202". The receipt
        ' also reports the message as signed, with a valid signature and the token's subject.
        Assert.Contains("<versao>" & caminho & "</versao><tipoTransacao>ENVIO_LOTE_GUIAS</tipoTransacao><sequencialTransacao>77</sequencialTransacao>" &
                        "<assinado>true</assinado><assinaturaValida>true</assinaturaValida><certificadoCliente>" & Token.Subject, recibo)
        ' XML keeps the message as it was sent, with accents removed: "Atenção Médica" becomes
        ' "Atencao Medica".
        Assert.Equal(MensagemTISS("Atencao Medica"), ws.XML)
    End Sub

    <Fact>
    Public Sub EnviarGaldador_sem_declaracao_versao_desconhecida_e_falha_do_servico()
        Dim ws As New GaldadorTISS(New CertificateSelector())
        EscolherToken()
        ' Element 1 of the split is the body without the XML declaration, and it still gets a
        ' receipt.
        Assert.Contains("<sequencialTransacao>77</sequencialTransacao>", ws.enviarGaldador(MensagemTISS().Split(CChar(vbLf))(1), False, "", "2.02.01"))
        ' A dialog answer is queued again before each send, because each send opens its own
        ' dialog.
        EscolherToken()
        ' An unknown version returns this text instead of a receipt.
        Assert.Equal("Falha ao identificar versão da TISS (3.00.00)", ws.enviarGaldador(MensagemTISS(), False, "", "3.00.00"))
        EscolherToken()
        Dim outra As String = MensagemTISS().Replace("ans:mensagemTISS", "ans:outraMensagem")
        ' A root element the stub does not expect fails in the external component. The returned
        ' text starts with "Token escolhido" and then the failure.
        Assert.StartsWith("Token escolhidoFalha ao executar componente externo" & vbCrLf & "MensagemTISSInesperada", ws.enviarGaldador(outra, False, "", "2.02.01"))
    End Sub

End Class
