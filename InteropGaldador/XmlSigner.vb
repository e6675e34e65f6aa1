Imports System.Xml
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml

''' <summary>
''' Classe que encapsula o processo de assinatura do XML com certificado digital.
''' </summary>
Public Class XmlSigner

	''' <summary>
	''' Contem a lógica para selecionar o certificado digital a ser utilizado como certificado do cliente.
	''' </summary>
	Private CertSelector As CertificateSelector

	''' <summary>
	''' Contem o conteúdo do XML assinado.
	''' </summary>
	Public xmlSigned As String

	''' <summary>
	''' Contem o erro ocorrido durante o processo de assinatura.
	''' </summary>
	Public msgError As String

	''' <summary>
	''' Endereço do servidor que será utilizado no envio
	''' </summary>
	Public Uri As String
	Public isHomologacao As Boolean

	''' <summary>
	''' The selector is asked for a certificate on every Sign call.
	''' </summary>
	Public Sub New(ByVal CertSelector As CertificateSelector)
		Me.CertSelector = CertSelector
	End Sub

	''' <summary>
	''' Assina o XML com o certificado retornado pela classe CertificateSelector. 
	''' </summary>
	''' <param name="xml"></param>
	Public Function Sign(ByVal xml As String) As Boolean
		Try

			Dim xmlDoc As XmlDocument = New XmlDocument

			' Whitespace is kept so the digest covers the text exactly as sent. Reformatting the
			' output afterwards breaks verification.
			xmlDoc.PreserveWhitespace = True
			' Loading never fetches external DTDs or entities.
			xmlDoc.XmlResolver = Nothing

			xmlDoc.LoadXml(xml)

			'se possuir tag de declaração de versão deve removê-la para realizar a geração do hash'
			If TypeOf xmlDoc.FirstChild Is XmlDeclaration Then
				xmlDoc.RemoveChild(xmlDoc.FirstChild)
			End If

			Dim sig As SignedXml = SignDoc(xmlDoc)

			Dim xmlDigitalSignature As XmlElement = sig.GetXml
			' The signature is appended as the root's last child. The enveloped transform excludes
			' it from the digest, so adding it after signing keeps the signature valid.
			xmlDoc.DocumentElement.AppendChild(xmlDoc.ImportNode(xmlDigitalSignature, True))

			xmlSigned = xmlDoc.OuterXml

			Return True
		Catch ex As Exception
			' Any failure returns False with the message, and xmlSigned keeps its previous value.
			msgError = ex.Message

			Return False
		End Try
	End Function

	Private Function SignDoc(ByVal doc As System.Xml.XmlDocument) As System.Security.Cryptography.Xml.SignedXml
		Dim cert As X509Certificate2 = Me.CertSelector.GetCertificate
		Dim sig As New SignedXml(doc)

		Dim KeyInfo As New KeyInfo
		Dim KeyInfoData As New KeyInfoX509Data(cert)
		KeyInfo.AddClause(KeyInfoData)

		sig.KeyInfo = KeyInfo
		sig.SignedInfo.CanonicalizationMethod = "http://www.w3.org/TR/2001/REC-xml-c14n-20010315#WithComments"
		' The certificate must carry a private key, or ComputeSignature fails.
		sig.SigningKey = cert.PrivateKey

		Dim r As Reference = New Reference
		' An empty URI references the whole document.
		r.Uri = ""
		r.AddTransform(New XmlDsigEnvelopedSignatureTransform)
		sig.AddReference(r)

		sig.ComputeSignature()
		Return sig
	End Function

End Class
