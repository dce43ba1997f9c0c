' Stand-in for Internet Explorer's ActiveX browser (AxSHDocVw.AxWebBrowser), which needs COM and
' a renderer that this program does not carry. It is a plain, empty control with the members that
' Form1 uses; Navigate only keeps the address it was last sent to, in LocationURL.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace AxSHDocVw

    Public Class AxWebBrowser
        Inherits Control
        Implements ISupportInitialize

        Public Property ContainingControl As ContainerControl
        Public Property OcxState As AxHost.State
        Public ReadOnly Property LocationURL As String

        Public Sub Navigate(ByVal URL As String)
            _LocationURL = URL
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
