Imports System.Windows.Forms
Imports System.DateTime
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Security.Permissions

''' <summary>
''' Dialog over the current user's personal store. ChosenCertificate stays Nothing unless OK is
''' pressed with a row selected.
''' </summary>
Public Class CertificatePicker

    Public ReadOnly Property ChosenCertificate() As X509Certificate2
        Get
            Return cert
        End Get
    End Property

    Private cert As X509Certificate2
    Private store As X509Store

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' The store stays open from LoadingCerts until here. OK also ends up here, so every exit
        ' path closes it.
        store.Close()
        Me.Close()
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        If DgCerts.CurrentRow IsNot Nothing AndAlso DgCerts.CurrentRow.Index >= 0 Then
            ' The row's place in the table, which LoadingCerts filled in store order, whatever
            ' order the grid shows.
            cert = store.Certificates(CType(DgCerts.DataSource, DataTable).Rows.IndexOf(CType(DgCerts.CurrentRow.DataBoundItem, DataRowView).Row))
        End If
        ' Reuses the cancel path, so the store and form close the same way whether or not a row
        ' was chosen.
        BtnCancel_Click(sender, e)

    End Sub

    Private Sub CertificatePicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears any earlier choice so reopening the form starts with no certificate.
        cert = Nothing
        LoadingCerts()
    End Sub

    Private Sub LoadingCerts()
        Dim oDT As New DataTable
        Dim oRow As DataRow
        Dim i As Integer


        oDT.Columns.Add("Responável", GetType(String))
        oDT.Columns.Add("Emissor", GetType(String))
        oDT.Columns.Add("Válido a partir de", GetType(DateTime))
        oDT.Columns.Add("Válido até", GetType(DateTime))

        DgCerts.DataSource = oDT

        ' Kept in a field because BtnOk_Click reads certificates from it after loading.
        store = New X509Store(StoreName.My, StoreLocation.CurrentUser)

        'Open the MY store for reading - this is necessary to access the certificates
        store.Open(OpenFlags.MaxAllowed)

        'iterates through the certificates in the store
        'and adds them to the store list
        For i = 0 To store.Certificates.Count - 1
            oRow = oDT.NewRow
            oRow(0) = FormatName(store.Certificates(i).GetNameInfo(X509NameType.SimpleName, False))
            oRow(1) = FormatIssuer(store.Certificates(i).Issuer)
            oRow(2) = store.Certificates(i).NotBefore
            oRow(3) = store.Certificates(i).NotAfter
            oDT.Rows.Add(oRow)
        Next

        ' adjust colum sizes
        DgCerts.Columns(0).Width = 180
        DgCerts.Columns(1).Width = 130
        DgCerts.Columns(2).Width = 115
        DgCerts.Columns(3).Width = 115

    End Sub

    Private Function FormatName(ByVal value As String) As String
        Dim i As Integer

        ' Keeps only the text before the first colon, e.g. "ABC:123" gives "ABC". A name with no
        ' colon is returned unchanged.
        i = value.IndexOf(":")
        If i < 0 Then Return value
        Return Strings.Left(value, i)

    End Function

    Private Function FormatIssuer(ByVal value As String) As String
        Dim i As Integer
        Dim j As Integer

        i = value.IndexOf("CN=")
        j = value.IndexOf(",", i + 1)

        If j < 0 Then
            ' With no comma after "CN=", the rest is the name, e.g. "O=X, CN=Root" gives "Root".
            Return Mid(value, i + 4)
        End If
        ' Mid is 1-based, so i + 4 is the first character after "CN=". E.g. "O=X, CN=Root CA, C=BR"
        ' gives i = 5, j = 15, Mid(value, 9, 7) = "Root CA".
        Return Mid(value, i + 4, j - i - 3)
    End Function

    Private Structure MyGrid
        Dim Col1 As String
        Dim Col2 As String
        Dim Col3 As DateTime
        Dim Col4 As DateTime
    End Structure

End Class
