Imports System.Windows.Forms

''' <summary>
''' Helpers for a Windows Forms control hosted as an ActiveX control.
''' </summary>
Public Class ActiveXControlHelpers

    ''' <summary>
    ''' Hooks the handler to focus leaving the control and each of its children, children added
    ''' later included.
    ''' </summary>
    Public Shared Sub WireUpHandlers(ByVal ctl As Control, ByVal ValidationHandler As EventHandler)
        If ctl Is Nothing Then Return
        AddHandler ctl.LostFocus, ValidationHandler
        AddHandler ctl.ControlAdded, Sub(sender As Object, e As ControlEventArgs) WireUpHandlers(e.Control, ValidationHandler)
        For Each child As Control In ctl.Controls
            WireUpHandlers(child, ValidationHandler)
        Next
    End Sub

End Class
