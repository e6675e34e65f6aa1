' Sends XML messages to a remote SOAP service after compressing them, optionally signing them and
' attaching a client certificate, and separately builds and reads CMS signatures. GaldadorTISS has
' two send paths. EnviarLoteGuias deflates the text itself and uses the certificate from the
' selector given to the constructor. enviarGaldador strips accented characters, stores the result
' in XML and hands off to enviarXML, which picks proxy types by version string and returns the
' decompressed reply. Signer stands apart from both; its methods carry binary CMS data as strings
' built with Encoding.Default.
Option Strict Off
Option Explicit On

Imports System.Web
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.XPath
Imports System.Xml
Imports System.Reflection.Assembly
Imports System.Web.Services.Protocols
Imports System.Web.Services
Imports System.io
Imports System.net

Imports Org.BouncyCastle.X509
Imports Org.BouncyCastle.Cms
Imports System.Security.Cryptography
Imports System.Text
Imports System.Security.Cryptography.Xml
Imports Galdador.EnvioTISS
Imports System.IO.Compression



Public Class GaldadorTISS
    Inherits WS
    ''' <summary>
    ''' Source of the certificate used by EnviarLoteGuias; enviarGaldador gets its certificate from
    ''' XMLGaldador instead.
    ''' </summary>
    Dim oCertificateSelector As CertificateSelector

    Sub New(ByVal oCertificateSelector As CertificateSelector)
        Me.isHomologacao = True
        Me.oCertificateSelector = oCertificateSelector
    End Sub
    Private Function GetCertificate() As X509Certificate2
        Return oCertificateSelector.GetCertificate
    End Function

    Private Sub SetupWs(ByVal wsClient As System.Web.Services.Protocols.SoapHttpClientProtocol)
        ' Each send builds a new proxy and calls this once, so the proxy carries a single
        ' certificate.
        wsClient.ClientCertificates.Add(GetCertificate)
        wsClient.Url = "https://wsp.orizonbrasil.com.br:6200/tissTransmiteMensagemZIP/v20201"
    End Sub

    ''' <summary>
    ''' Holds the last text given to enviarGaldador after accent replacement, not the signed or
    ''' compressed form.
    ''' </summary>
    Private _XML As String
    Public Property XML() As String
        Get
            Return _XML
        End Get
        Set(ByVal Value As String)
            _XML = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True once the call completes without an exception, and the service's reply is not
    ''' read. On any failure the exception text goes to msgError and False is returned.
    ''' </summary>
    Public Overrides Function EnviarLoteGuias(ByVal xmlIn As String) As Boolean
        Try

            Dim wsClient As New br.com.orizonbrasil.wsp.tissTransmiteMensagemZIP
            Dim msgTiss As New br.com.orizonbrasil.wsp.ws_MensagemTissZIP
            Dim msgTissZip As byte()
            msgTissZip = compactarArquivo(xmlIn)

            SetupWs(wsClient)

            msgTiss.MensagemTissZIP = msgTissZip
            msgTiss.TipoMensagem = br.com.orizonbrasil.wsp.st_tipoTransacao.ENVIO_LOTE_GUIAS

            wsClient.tissTransmiteMensagemZIP_Operation(msgTiss)

            Return True
        Catch ex As Exception
            msgError = ex.Message
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Compresses the UTF-8 bytes of the text with raw Deflate, with no gzip header. The deflate
    ''' stream is opened with leaveOpen True and closed before ToArray, because closing writes the
    ''' final compressed block; reading the memory stream earlier would give truncated data.
    ''' </summary>
    Private Function compactarArquivo(ByVal msgTISS As String) As Byte()
        Dim objMemoryStream As New MemoryStream()
        Dim objDeflate As New DeflateStream(objMemoryStream, CompressionMode.Compress, True)

        Try
            Dim msgByte As Byte() = UTF8Encoding.UTF8.GetBytes(msgTISS)
            objDeflate.Write(msgByte, 0, msgByte.Length)
            objDeflate.Flush()
            objDeflate.Close()
            Dim retObj As Byte() = objMemoryStream.ToArray()
            objMemoryStream.Flush()
            objMemoryStream.Close()
            Return retObj
        Catch e As Exception
            objDeflate.Close()
            objMemoryStream.Close()
            Throw e
        End Try
    End Function


    Public Overrides Function enviarGaldador(ByVal strXML As String, ByVal signXML As Boolean, ByVal transacao As String, ByVal urlTISS As String) As String
        Dim msg As String = "Inicio"
        ' urlTISS is stored in the inherited url field and also passed to enviarXML as its version
        ' selector. It must be "2.02.01", "2.02.02" or "2.02.03" for a send to happen, and for
        ' those enviarXML overwrites url.
        url = urlTISS


        'iniciando o remove de caracteres especieais...

        Dim comAcentos(22) As Char
        comAcentos(0) = "á"c
        comAcentos(1) = "à"c
        comAcentos(2) = "â"c
        comAcentos(3) = "ã"c
        comAcentos(4) = "Á"c
        comAcentos(5) = "À"c
        comAcentos(6) = "Ã"c
        comAcentos(7) = "É"c
        comAcentos(8) = "é"c
        comAcentos(9) = "Í"c
        comAcentos(10) = "í"c
        comAcentos(11) = "Ó"c
        comAcentos(12) = "ó"c
        comAcentos(13) = "Õ"c
        comAcentos(14) = "õ"c
        comAcentos(15) = "Ô"c
        comAcentos(16) = "ô"c
        comAcentos(17) = "ú"c
        comAcentos(18) = "Ú"c
        comAcentos(19) = "ü"c
        comAcentos(20) = "Ü"c
        comAcentos(21) = "ç"c
        comAcentos(22) = "Ç"c
        'Array de caracteres sem acento
        Dim semAcentos(22) As Char
        semAcentos(0) = "a"c
        semAcentos(1) = "a"c
        semAcentos(2) = "a"c
        semAcentos(3) = "a"c
        semAcentos(4) = "A"c
        semAcentos(5) = "A"c
        semAcentos(6) = "A"c
        semAcentos(7) = "E"c
        semAcentos(8) = "e"c
        semAcentos(9) = "I"c
        semAcentos(10) = "i"c
        semAcentos(11) = "O"c
        semAcentos(12) = "o"c
        semAcentos(13) = "O"c
        semAcentos(14) = "o"c
        semAcentos(15) = "O"c
        semAcentos(16) = "o"c
        semAcentos(17) = "u"c
        semAcentos(18) = "U"c
        semAcentos(19) = "u"c
        semAcentos(20) = "U"c
        semAcentos(21) = "c"c
        semAcentos(22) = "C"c
        'iterando por todos os caracteres
        For i As Integer = 0 To (comAcentos.Length - 1)
            strXML = strXML.Replace(comAcentos(i), semAcentos(i))
        Next

        Me.XML = strXML
        Dim oXmlGaldador As XMLGaldador

        Try


            oXmlGaldador = New XMLGaldador()
            ' This result is kept only so it prefixes the error text if a later step fails; on
            ' success the return of enviarXML replaces it.
            msg = oXmlGaldador.listarCerticados()

            msg = enviarXML(strXML, oXmlGaldador.certToken, signXML, transacao, urlTISS)


        Catch e As Exception
            ' Exceptions from XMLGaldador, signing, parsing, Enum.Parse or the web call all end
            ' here, so the caller gets a string rather than an exception.
            msg = msg & "Falha ao executar componente externo" & vbCrLf & e.Message

        End Try

        Return msg
    End Function

    '   Metodo para escrever no log para depuracao

    Function escreveLog(ByVal texto As String) As Integer

        ' Appends to a fixed path and creates the file if it does not exist.
        Dim objWriter As New System.IO.StreamWriter("c:\teste.txt", True)
        objWriter.WriteLine(texto)
        objWriter.Close()
        Return 0

    End Function
    ''' <summary>
    ''' The version string selects the proxy types and endpoint. With Option Strict Off, wsClient,
    ''' msgEnvio and msgResposta are late bound, so member names are only checked at run time.
    ''' </summary>
    Public Function enviarXML(ByVal msgTISS As String, _
    ByVal xToken As X509Certificate2, ByVal flArqDSig As Boolean, ByVal sTransacao As String, ByVal versaoTISS As String) As String

        'verificando se o certificado auto gerado ainda existe

        Galdador.CertificadoAutoGerado.CertificadoAutoGerado.ValidaCeriticadoAutoGerador()

        Dim wsClient As Object

        Dim msgEnvio As Object
        Dim msgResposta As Object
        Dim msgTissZip As byte()
        Dim XmlDoc As System.Xml.XmlDocument

        ' Each case pairs a message type and a proxy from the same version namespace, because late
        ' binding resolves members on the actual objects at run time.
        Select Case versaoTISS
            Case "2.02.01"


                msgEnvio = New br.com.orizonbrasil.wsp.ws_MensagemTissZIP
                wsClient = New br.com.orizonbrasil.wsp.tissTransmiteMensagemZIP()

                ' This sets the inherited url field only; wsClient is never given it and keeps the
                ' Url its own constructor assigned.
                url = "https://wsp.orizonbrasil.com.br:6200/tissTransmiteMensagemZIP/v20201"

            Case "2.02.02"


                msgEnvio = New br.com.orizonbrasil.wsp._20202.ws_MensagemTissZIP
                wsClient = New br.com.orizonbrasil.wsp._20202.tissTransmiteMensagemZIP()
                url = "https://wsp.orizonbrasil.com.br:6200/tissTransmiteMensagemZIP/v20202"


            Case "2.02.03"


                msgEnvio = New br.com.orizonbrasil.wsp._20203.ws_MensagemTissZIP
                wsClient = New br.com.orizonbrasil.wsp._20203.tissTransmiteMensagemZIP()
                url = "https://wsp.orizonbrasil.com.br:6200/tissTransmiteMensagemZIP/v20203"


        End Select

        ' An unrecognised version leaves wsClient as Nothing, so the caller gets an error message
        ' instead of an exception.
        If wsClient Is Nothing Then
            Return "Falha ao identificar versão da TISS (" & versaoTISS & ")"
        End If

        'Adiciona certificado ao WS
        wsClient.ClientCertificates.Add(xToken)

        XmlDoc = New System.Xml.XmlDocument()
        ' With no resolver, external DTDs or entities referenced in msgTISS are not fetched while
        ' parsing.
        XmlDoc.XmlResolver = Nothing
        ' Whitespace is kept so the text that is signed matches the text later read from InnerXml
        ' and compressed. Signing also runs after the declaration is removed, so the signature
        ' covers exactly what is sent.
        XmlDoc.PreserveWhitespace = True
        XmlDoc.LoadXml(msgTISS)
        ' Drops the XML declaration, if msgTISS has one.
        If TypeOf XmlDoc.FirstChild Is XmlDeclaration Then
            XmlDoc.RemoveChild(XmlDoc.FirstChild)
        End If

        If flArqDSig Then
            Galdador.CertificadoToken.CertificadoToken.SignXml(XmlDoc, xToken)
        End If
        msgTissZip = Galdador.Utilitario.Utilitario.comprimeMsg(XmlDoc.InnerXml)

        ' Starts from the batch-submission type. A non-empty sTransacao replaces it by parsing the
        ' name case-insensitively against this message's enum type, so "envio_lote_guias" matches
        ' ENVIO_LOTE_GUIAS, and an unknown name throws.
        msgEnvio.TipoMensagem = br.com.orizonbrasil.wsp.st_tipoTransacao.ENVIO_LOTE_GUIAS
        If sTransacao <> "" Then msgEnvio.TipoMensagem = [Enum].Parse(msgEnvio.TipoMensagem.GetType(), sTransacao, True)
        msgEnvio.MensagemTissZIP = msgTissZip

        msgResposta = wsClient.tissTransmiteMensagemZIP_Operation(msgEnvio)


        ' The reply arrives compressed in RespostaMensagemTissZIP and is turned back into text by
        ' the utility paired with comprimeMsg.
        Return Galdador.Utilitario.Utilitario.descomprimeMsg(msgResposta.RespostaMensagemTissZIP)

    End Function

End Class

''' <summary>
''' Produces and reads CMS signatures over strings, signing with BouncyCastle and decoding and
''' checking with the .NET Pkcs classes.
''' </summary>
Public Class Signer

    Public Function Sign(ByVal Cert As X509Certificate2, ByVal inputStr As String) As String

        '  Retrieve inputStr in bytes
        Dim inputBytes As Byte() = System.Text.Encoding.Default.GetBytes(inputStr.ToCharArray())

        '  Create CmsProcessableByteArray object from inputBytes
        Dim cmsContent As New CmsProcessableByteArray(inputBytes)

        '  Sign with the certificate's private key, the certificate included
        Dim bcCert As Org.BouncyCastle.X509.X509Certificate = Org.BouncyCastle.Security.DotNetUtilities.FromX509Certificate(Cert)
        Dim oGenerator As New CmsSignedDataGenerator()
        ' Cert must have an accessible private key; DigestSha256 sets the hash for this signer.
        oGenerator.AddSigner(Org.BouncyCastle.Security.DotNetUtilities.GetKeyPair(Cert.PrivateKey).Private, bcCert, CmsSignedDataGenerator.DigestSha256)
        oGenerator.AddCertificates(Org.BouncyCastle.X509.Store.X509StoreFactory.Create("Certificate/Collection", New Org.BouncyCastle.X509.Store.X509CollectionStoreParameters(New Object() {bcCert})))

        '  Attached signature: the content travels inside it
        Dim oSignedData As CmsSignedData = oGenerator.Generate(cmsContent, True)

        ' The encoded bytes become a string through the system default code page. Verify and
        ' ExtractEnvelopedData convert back with the same encoding, so the string must not be
        ' re-encoded in between.
        Return System.Text.Encoding.Default.GetString(oSignedData.GetEncoded())

    End Function

    Public Function Verify(ByVal signature As String, _
                           ByVal Cert As X509Certificate2) As Boolean

        '  Retrieve signature in bytes
        Dim signatureBytes As Byte() = System.Text.Encoding.Default.GetBytes(signature.ToCharArray())

        '  Create SignedCms object from signature
        Dim oSignedCms As New System.Security.Cryptography.Pkcs.SignedCms()

        ' Decode runs outside the Try, so malformed input throws instead of returning False.
        oSignedCms.Decode(signatureBytes)

        '  Verify the signature
        Try
            ' With verifySignatureOnly False the signer certificate is also validated as a chain,
            ' so a correct signature from an untrusted certificate still returns False. Cert is
            ' supplied as an extra certificate for the check.
            oSignedCms.CheckSignature(New X509Certificate2Collection(Cert), False)
            Return True
        Catch ex As Exception
            Return False

        End Try

    End Function

    Function ExtractEnvelopedData(ByVal signature As String) As String

        '  Retrieve signature in bytes
        Dim signatureBytes As Byte() = System.Text.Encoding.Default.GetBytes(signature.ToCharArray())

        Dim oSignedCms As New System.Security.Cryptography.Pkcs.SignedCms()
        oSignedCms.Decode(signatureBytes)

        '  Check if signature is detached
        If (oSignedCms.Detached) Then
            Throw New InvalidOperationException("Não pode recuperar o conteúdo da assinatura.")
        End If

        '  Retrieve the content of the signature
        Return System.Text.Encoding.Default.GetString(oSignedCms.ContentInfo.Content)
    End Function

End Class
