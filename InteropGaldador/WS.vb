' Abstract base that each concrete sender extends: subclasses must implement EnviarLoteGuias and
' enviarGaldador, while the public fields hold per-instance settings (url, proxy credentials,
' isHomologacao defaulting to True) and msgError carries failure text.
Imports System.Security.Cryptography.X509Certificates

Public MustInherit Class WS

    Private oCertificateSelector As CertificateSelector

    Public isHomologacao As Boolean = True
    Public xmlOut As String = ""
    Public msgError As String = ""
    Public url As String = ""
    Public proxyUser As String = ""
    Public proxyPassword As String = ""

    Public MustOverride Function EnviarLoteGuias(ByVal xmlIn As String) As Boolean
    ''' <summary>
    ''' Subclasses that do not override this report failure as False with msgError set.
    ''' </summary>
    Public Overridable Function Cancelar(ByVal xmlIn As String) As Boolean
        msgError = "Método não implementado"
        Return False
    End Function
    Public MustOverride Function enviarGaldador(ByVal strXML As String, ByVal signXML As Boolean, ByVal transacao As String, ByVal urlTISS As String) As String

End Class
