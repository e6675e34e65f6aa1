Imports System
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.ComponentModel

''' <summary>
''' Exposed to COM hosts under these three GUIDs. Hosts that registered the control depend on them
''' staying unchanged.
''' </summary>
<ComClass(UCGaldador.ClassId, UCGaldador.InterfaceId, UCGaldador.EventsId)> _
Public Class UCGaldador
    Inherits System.Windows.Forms.UserControl

#Region "Class GUIDs"
    'These ClassIds are provided to bypass ProgId lookups.
    'The value is specified here so that external programs utilizing this assembly
    'late bound (GetTypeFromProgId(..), New Object, etc.) may bypass the "Guid"
    'attribute lookup. Note that the value of the Guid constant must match the
    'Guid attribute assigned to this class in order to work correctly.
    Public Const ClassId As String = "BDFE472E-82DF-4703-B601-CD4F017FDDF3"
#End Region
#Region "Interface GUIDs"
    'Consumers of AxHost utilize this interface to identify a proper "Event-
    'Sink" for events raised from ActiveX controls. The value is specified here
    'so that external programs utilizing this assembly late bound (GetTypeFromProgId(..),
    'New Object, etc.) may bypass the IID (interface identifier) lookup. Note
    'that the value of the constant provided here must match the assembly-wide
    'ComSourceInterfacesAttribute, event interface identifier (listed under Assembly Info).
    Public Const InterfaceId As String = "DC44F1C0-B13B-416f-AF8D-A82798259E0E"
#End Region
#Region "Event Bindings"
    'Event binding identifier for the events interface
    Public Const EventsId As String = "CD833A7A-8850-4757-AABA-9307DF9DEE37"
#End Region

    ' The InteropFormTools.ComRegistration methods provide easy to use wrappers for the lengthy
    ' registry entries required to register a .Net class that wraps an ActiveX control.  They are
    ' completely optional, but provide code with the ability to automate the frequently troublesome
    ' registration process.
    '
    ' The functions must be marked with the ComRegisterFunction attribute, and in turn they call
    ' the InteropFormTools.ComRegistration.RegisterControl and .UnregisterControl methods to
    ' perform the actual registration process.  An "Imports InteropGaldador" line must also
    ' be present at the top of the code file for the functions to compile. The attributes will
    ' be recognized by RegAsm.exe and handled accordingly.

    '[ This function added automatically to support ActiveX control registration ]
    <ComRegisterFunction(), EditorBrowsable(EditorBrowsableState.Never)> _
    Private Shared Sub Register(ByVal t As Type)
        ' Called by RegAsm when the assembly is registered; writes the registry entries the
        ' ActiveX host needs.
        InteropGaldador.ComRegistration.RegisterControl(t)
    End Sub

    '[ This function added automatically to support ActiveX control registration ]
    <ComUnregisterFunction(), EditorBrowsable(EditorBrowsableState.Never)> _
    Private Shared Sub Unregister(ByVal t As Type)
        InteropGaldador.ComRegistration.UnregisterControl(t)
    End Sub


    ' These events are raised to the COM host of this control
    Public Shadows Event Click()
    ''' <summary>
    ''' Shadows the Windows Forms events with parameterless ones the COM host can sink.
    ''' </summary>
    Public Shadows Event DblClick()

    Private Sub InteropUserControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        RaiseEvent Click()
    End Sub

    Private Sub InteropUserControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        RaiseEvent DblClick()
    End Sub


    Private oCertificateSelector As CertificateSelector
    Private oXmlSigner As XmlSigner
    Private oWs As GaldadorTISS

    Public Sub New()
        MyBase.New()

        oCertificateSelector = New CertificateSelector
        ' The web service client gets the same selector instance the CertificateSelector property
        ' exposes, so a certificate picked there is the one it holds.
        oWs = New GaldadorTISS(oCertificateSelector)

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        OnCreateControl()
    End Sub

#Region "ActiveX/COM Support Methods"

    ' [ This sub added automatically by using - Interop Form Tools - ]
    <SecurityPermissionAttribute(SecurityAction.LinkDemand, Flags:=SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_SETFOCUS As Integer = &H7
        Const WM_PARENTNOTIFY As Integer = &H210
        Const WM_LBUTTONDOWN As Integer = &H201
        Const WM_RBUTTONDOWN As Integer = &H204

        ' For containees to be displayed correctly, it is necessary to generate
        ' an OnEnter event when the control receives window message WM_SETFOCUS,
        ' or WM_PARENTNOTIFY for a left or right mouse button press.
        If m.Msg = WM_SETFOCUS Then
            Me.OnEnter(New EventArgs())
        ElseIf m.Msg = WM_PARENTNOTIFY AndAlso (m.WParam.ToInt32() = WM_LBUTTONDOWN OrElse m.WParam.ToInt32() = WM_RBUTTONDOWN) Then
            ' Only raises Enter when focus is not already inside this control, so a click between
            ' children does not repeat it.
            If Not Me.ContainsFocus Then
                Me.OnEnter(New EventArgs())
            End If
        ElseIf m.Msg = &H2 AndAlso Not Me.IsDisposed AndAlso Not Me.Disposing Then
            ' WM_DESTROY
            ' ---------------
            ' When this control is parenting sub-controls (ScrollableControl, PrintPreviewDialog, Form)
            ' and the control is released from the VB6 form, containees crash when they try to
            ' unregister themselves from this control's event. WM_DESTROY is sent to this control
            ' after the containees are finished being destroyed. Removing references to the containees
            ' solves this.
            Me.Dispose()
        End If
        ' Every message, including WM_DESTROY after Dispose, still reaches the base handler.
        MyBase.WndProc(m)
    End Sub

    ' [ This sub added automatically by using - Interop Form Tools - ]
    Private Sub InteropUserControl_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        ' Each child added gets the validation handler, so focus leaving any child can trigger
        ' this control's Leave and validation.
        ActiveXControlHelpers.WireUpHandlers(e.Control, New System.EventHandler(AddressOf ValidationHandler))
    End Sub

    ' [ This sub added automatically by using - Interop Form Tools - ]
    Friend Sub ValidationHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Focus only moved between children of this control, so nothing has been left.
        If Me.ContainsFocus Then
            Return
        End If
        Me.OnLeave(e)
        If Me.CausesValidation Then
            Dim ce As New System.ComponentModel.CancelEventArgs()
            OnValidating(ce)
            ' A cancelled validation sends focus back to the active child instead of letting it
            ' leave.
            If ce.Cancel AndAlso Not (ActiveControl Is Nothing) Then
                ActiveControl.Focus()
            Else
                OnValidated(e)
            End If
        End If
    End Sub

#End Region

#Region "Props"

    Public ReadOnly Property CertificateSelector() As CertificateSelector
        Get
            Return oCertificateSelector
        End Get
    End Property

    Public ReadOnly Property XmlSigner() As XmlSigner
        Get
            If oXmlSigner Is Nothing Then
                ' Created on first access and bound to the same selector instance as the other
                ' members.
                oXmlSigner = New XmlSigner(oCertificateSelector)
            End If
            Return oXmlSigner
        End Get
    End Property

    Public ReadOnly Property WS() As GaldadorTISS
        Get
            Return oWs
        End Get
    End Property

    Public ReadOnly Property T() As String
        Get
            Return "testando"
        End Get
    End Property

#End Region


#Region "Funcoes"

    Public Function GetVersio() As String
        Return LbVersion.Text
    End Function

    Public Function GetBuild() As Integer
        ' Parses the label text, so LbBuild.Text must stay an integer or this throws.
        Return Integer.Parse(LbBuild.Text)
    End Function

#End Region


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    End Sub

End Class
