' Form that navigates its web browser control to the address typed in the url box, localizing its
' controls through one resource manager shared by all instances.
Option Strict Off
Option Explicit On

Imports VestLocalization
Namespace FenroVel
Public Class SelectDocOnWeb

    Private Shared resManager As ResManager

    ''' <summary>
    ''' Call this before constructing any instance, because the constructor uses the shared manager
    ''' and would fail on Nothing.
    ''' </summary>
    Public Shared Sub SetResourceManager(ByVal oResourceManager As ResManager)
        resManager = oResourceManager
    End Sub

    Private Sub go_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles go.Click

        WebBrowser.Navigate(url.Text)

    End Sub

    Public Sub New(ByVal uri As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)

    End Sub

End Class
End Namespace
