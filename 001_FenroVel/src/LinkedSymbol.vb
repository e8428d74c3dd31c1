Namespace FenroVel
''' <summary>
''' Picks symbols of one component type from a symbol library, to link them to the model shown in
''' ManageModelData. After OK, SelectedLibrary names the library and SelectedSymbols holds the
''' ticked drawing names.
''' </summary>
Public Class LinkedSymbol
    Inherits System.Windows.Forms.Form

    Private Shared resManager As VestLocalization.ResManager
    Private mvarComponentTypeID As Integer
    Private mvarIsSubSystem As Boolean
    Private mvarSelectedSymbols As New Collection
    Private mvarSelectedLibrary As String = String.Empty

    Friend WithEvents cmbLibrary As ComboBox
    Friend WithEvents clbSymbols As CheckedListBox
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public ReadOnly Property SelectedSymbols() As Collection
        Get
            Return mvarSelectedSymbols
        End Get
    End Property

    Public ReadOnly Property SelectedLibrary() As String
        Get
            Return mvarSelectedLibrary
        End Get
    End Property

    Public Sub New(ByVal ComponentTypeID As Integer, ByVal IsSubSystem As Boolean)
        mvarComponentTypeID = ComponentTypeID
        mvarIsSubSystem = IsSubSystem
        cmbLibrary = New ComboBox With {.Name = "cmbLibrary", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(12, 12), .Size = New Size(300, 21)}
        clbSymbols = New CheckedListBox With {.Name = "clbSymbols", .Location = New Point(12, 40), .Size = New Size(300, 244), .CheckOnClick = True, .Sorted = True}
        butOK = New Button With {.Name = "butOK", .Text = "OK", .Location = New Point(156, 292), .Size = New Size(75, 23)}
        butCancel = New Button With {.Name = "butCancel", .Text = "Cancel", .Location = New Point(237, 292), .Size = New Size(75, 23), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {cmbLibrary, clbSymbols, butOK, butCancel})
        Me.AcceptButton = butOK
        Me.CancelButton = butCancel
        Me.ClientSize = New Size(324, 327)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "LinkedSymbol"
        Me.Text = "Link Symbols"
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub LinkedSymbol_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim oGenData As New HyDrawGenData("", Nothing)
        Try
            Dim oLibraries As DataTable = oGenData.GetLibraryDetailsWithSubSystem()
            For i As Integer = 0 To oLibraries.Rows.Count - 1
                If CBool(oLibraries.Rows(i)("IsSubSystem")) = mvarIsSubSystem Then cmbLibrary.Items.Add(oLibraries.Rows(i)("LibraryName").ToString)
            Next
        Finally
            oGenData.Dispose()
        End Try
        If cmbLibrary.Items.Count > 0 Then cmbLibrary.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Lists the symbols of the component type in the library's menu data file, found the way
    ''' ManageModelData finds it.
    ''' </summary>
    Private Sub cmbLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbLibrary.SelectedIndexChanged
        clbSymbols.Items.Clear()
        Dim oGenData As New HyDrawGenData("", Nothing)
        Dim oLibraryDetail As DataTable = oGenData.GetLibraryDetail(oGenData.GetLibraryID(cmbLibrary.Text))
        oGenData.Dispose()
        If oLibraryDetail.Rows.Count = 0 Then Exit Sub
        Dim oUtility As New HyDrawLibraryManager_Utility.CUtility
        Dim oPath As String
        If mvarIsSubSystem Then
            oPath = oUtility.SubSystemDataPath & "\MenuData\" & oLibraryDetail.Rows(0)(2).ToString
        Else
            oPath = oUtility.SymbolLibraryPath & "\" & oLibraryDetail.Rows(0)(3).ToString & "\MenuData\" & oLibraryDetail.Rows(0)(2).ToString
        End If
        Dim oLibrariesData As New LibrariesData(oPath, String.Empty, Nothing)
        Try
            Dim oSymbols As DataTable = oLibrariesData.SearchSymbols(New Integer() {mvarComponentTypeID})
            If oSymbols IsNot Nothing Then
                For i As Integer = 0 To oSymbols.Rows.Count - 1
                    clbSymbols.Items.Add(oSymbols.Rows(i)("DrawingName").ToString)
                Next
            End If
        Finally
            oLibrariesData.Dispose()
        End Try
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        mvarSelectedSymbols = New Collection
        For Each oItem As Object In clbSymbols.CheckedItems
            mvarSelectedSymbols.Add(oItem.ToString)
        Next
        mvarSelectedLibrary = cmbLibrary.Text
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
