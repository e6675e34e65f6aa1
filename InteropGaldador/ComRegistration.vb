Imports Microsoft.Win32
Imports System.Runtime.InteropServices

''' <summary>
''' Registry entries an ActiveX container needs to host a .NET control, under
''' HKEY_CLASSES_ROOT\CLSID\{class GUID}. Called from UCGaldador's ComRegisterFunction and
''' ComUnregisterFunction.
''' </summary>
Public Class ComRegistration

    ' OLEMISC_RECOMPOSEONRESIZE, INSIDEOUT, ACTIVATEWHENVISIBLE, SETCLIENTSITEFIRST
    Private Const MiscStatus As String = "131457"

    ''' <summary>
    ''' The "B" format wraps the GUID in braces, giving "CLSID\{...}". Registry key names are
    ''' case-insensitive, so this matches the key the host builds from UCGaldador.ClassId.
    ''' </summary>
    Private Shared Function ClsidKey(ByVal t As Type) As String
        Return "CLSID\" & t.GUID.ToString("B").ToUpper()
    End Function

    Public Shared Sub RegisterControl(ByVal t As Type)
        ' CreateSubKey opens the key if it already exists, so registering twice overwrites the
        ' values instead of failing.
        Using oKey As RegistryKey = Registry.ClassesRoot.CreateSubKey(ClsidKey(t))
            ' Only the presence of the empty "Control" subkey matters to containers, so it is
            ' closed at once.
            oKey.CreateSubKey("Control").Close()
            Using oMisc As RegistryKey = oKey.CreateSubKey("MiscStatus")
                oMisc.SetValue("", MiscStatus)
            End Using
            Using oTypeLib As RegistryKey = oKey.CreateSubKey("TypeLib")
                ' The TypeLib default value is the assembly's GuidAttribute, upper-cased and in
                ' braces.
                oTypeLib.SetValue("", "{" & CType(Attribute.GetCustomAttribute(t.Assembly, GetType(GuidAttribute)), GuidAttribute).Value.ToUpper() & "}")
            End Using
            Using oVersion As RegistryKey = oKey.CreateSubKey("Version")
                Dim v As Version = t.Assembly.GetName().Version
                ' Only major and minor are written, so assembly version 1.0.x.y registers as
                ' "1.0".
                oVersion.SetValue("", v.Major & "." & v.Minor)
            End Using
        End Using
    End Sub

    Public Shared Sub UnregisterControl(ByVal t As Type)
        ' The key is opened writable so that subkeys can be deleted. If the CLSID key is absent,
        ' unregistering does nothing.
        Using oKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(ClsidKey(t), True)
            If oKey Is Nothing Then Return
            ' False makes a missing subkey no error, so unregistering twice, or after a partial
            ' registration, still succeeds. The CLSID key itself is left in place.
            oKey.DeleteSubKey("Control", False)
            oKey.DeleteSubKey("MiscStatus", False)
            oKey.DeleteSubKey("TypeLib", False)
            oKey.DeleteSubKey("Version", False)
        End Using
    End Sub

End Class
