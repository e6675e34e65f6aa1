' Holds one certificate from the current user's personal store and hands it to callers. Each of
' the three selection methods first sets it, through the picker form, the platform selection
' dialog or a serial-number search, and reports success; GetCertificate and GetSerialNumber read
' it only afterwards.
Imports System.Security.Cryptography.X509Certificates

Public Class CertificateSelector

    Private Cert As X509Certificate2


    Public Sub New()
    End Sub

    Public Function GetCertificate() As X509Certificate2
        Return Cert
    End Function

    Public Function GetSerialNumber() As String
        ' Needs a prior successful selection; while Cert is still Nothing this throws
        ' NullReferenceException.
        Return Cert.SerialNumber
    End Function

    Public Function WithUI_OLD() As Boolean
        Cert = Nothing
        Dim oCP As CertificatePicker = New CertificatePicker()
        oCP.ShowDialog()
        Cert = oCP.ChosenCertificate

        Return (Not (Cert Is Nothing))
    End Function

    Public Function WithUI(Optional ByVal titulo As String = "Certificado Digital", Optional ByVal mensagem As String = "Selecione o Certificado Digital") As Boolean
        Dim oStore As X509Store = New X509Store(StoreName.My, StoreLocation.CurrentUser)
        oStore.Open(OpenFlags.ReadOnly)

        Dim oCollection As X509Certificate2Collection = X509Certificate2UI.SelectFromCollection(oStore.Certificates, _
                                                titulo, _
                                                mensagem, _
                                                X509SelectionFlag.SingleSelection)

        ' A cancelled dialog returns an empty collection, which clears any earlier choice.
        If oCollection.Count > 0 Then
            Cert = oCollection(0)
        Else
            Cert = Nothing
        End If

        Return (Not (Cert Is Nothing))
    End Function

    Public Function BySerialNumber(ByVal serialNumber As String) As Boolean
        Dim oStore As X509Store = New X509Store(StoreName.My, StoreLocation.CurrentUser)
        Cert = Nothing
        Dim dtAtual As DateTime = DateTime.Now

        'Open the MY store for reading - this is necessary to access the certificates
        oStore.Open(OpenFlags.MaxAllowed)

        For i As Integer = 0 To oStore.Certificates.Count - 1
            ' Only certificates valid at this moment are considered, with both bounds inclusive.
            If dtAtual >= oStore.Certificates.Item(i).NotBefore And dtAtual <= oStore.Certificates.Item(i).NotAfter Then
                ' The comparison ignores case, so "ab12" matches "AB12"; the first match in store
                ' order wins.
                If serialNumber.ToUpper = oStore.Certificates(i).SerialNumber.ToUpper Then
                    Cert = oStore.Certificates(i)
                    Exit For
                End If
            End If
        Next

        Return (Not (Cert Is Nothing))
    End Function

End Class
