Imports System.Globalization

Namespace FenroVel
''' <summary>
''' The helpers of MComponent that the screens call: list and combo checks and the web address
''' check of the document screens.
''' </summary>
Partial Public Module MComponent

    ''' <summary>
    ''' Case-insensitive match under fixed en-US rules, as SelectDesignProperty does it.
    ''' </summary>
    Public Function isItemPresntInList(ByVal ListBosxItems As ListBox.ObjectCollection, ByVal ItemVal As String) As Boolean
        Dim ci As New CultureInfo("en-US")
        For ctrl As Integer = 0 To ListBosxItems.Count - 1
            If ListBosxItems.Item(ctrl).ToString.ToUpper(ci) = ItemVal.ToUpper(ci) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True for an absolute http, https or ftp address; WebUri then holds it.
    ''' </summary>
    Public Function isValidWebpath(ByVal WebPath As String, ByRef WebUri As Uri) As Boolean
        If Not Uri.TryCreate(WebPath, UriKind.Absolute, WebUri) Then Return False
        Return WebUri.Scheme = Uri.UriSchemeHttp OrElse WebUri.Scheme = Uri.UriSchemeHttps OrElse WebUri.Scheme = Uri.UriSchemeFtp
    End Function

    ''' <summary>
    ''' Adds a value to a combo's list unless it is empty or already listed.
    ''' </summary>
    Public Sub AddToDropDownList(ByVal DropDown As ComboBox, ByVal Value As String)
        If Value Is Nothing OrElse Value.Trim = String.Empty Then Exit Sub
        If DropDown.FindStringExact(Value) < 0 Then DropDown.Items.Add(Value)
    End Sub
End Module
End Namespace
