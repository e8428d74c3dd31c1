' Offers, for one symbol in one library, only the models it lacks, and links those the user ticks.
' Load resolves the application and library IDs by name, gets the type ID and the IDs already
' linked, and keeps the remaining models in mvarModels keyed by model code. OK maps each ticked
' code back to its ID with that dictionary and the stored mvarLibraryID. SetResourceManager must
' run before the constructor, and the ComponentData object stays open from Load until FormClosed.
Namespace FenroVel
''' <summary>
''' Links existing models to one symbol of a library: lists the models of the symbol's application
''' and component type that are not yet linked to it there, and OK links the ticked ones
''' (ComponentData.LinkComponentToSymbol) and closes with DialogResult OK.
''' </summary>
Public Class AddSymbolDataLink
    Inherits System.Windows.Forms.Form

    Private Shared resManager As VestLocalization.ResManager
    Private mvarSymbolType As String
    Private mvarLibraryName As String
    Private mvarComponentType As String
    Private mvarSymbolName As String
    Private mvarComponentData As ComponentData
    Private mvarLibraryID As Integer
    ''' <summary>
    ''' Holds only unlinked models. If two rows share a model code, the later row's ID replaces the
    ''' earlier one and the code is shown once.
    ''' </summary>
    Private mvarModels As New Dictionary(Of String, Integer)

    Friend WithEvents lblSymbol As Label
    Friend WithEvents clbModels As CheckedListBox
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    ''' <param name="SymbolType">The symbol's application name.</param>
    ''' <param name="IsSubSystem">Sub-system symbols and models are matched the same way; it only names the type in the caption.</param>
    Public Sub New(ByVal SymbolType As String, ByVal LibraryName As String, ByVal ComponentType As String, ByVal SymbolName As String, ByVal IsSubSystem As Boolean)
        mvarSymbolType = SymbolType
        mvarLibraryName = LibraryName
        mvarComponentType = ComponentType
        mvarSymbolName = SymbolName
        lblSymbol = New Label With {.Name = "lblSymbol", .AutoSize = True, .Location = New Point(9, 12)}
        clbModels = New CheckedListBox With {.Name = "clbModels", .Location = New Point(12, 32), .Size = New Size(300, 252), .CheckOnClick = True, .Sorted = True}
        butOK = New Button With {.Name = "butOK", .Text = "OK", .Location = New Point(156, 292), .Size = New Size(75, 23)}
        butCancel = New Button With {.Name = "butCancel", .Text = "Cancel", .Location = New Point(237, 292), .Size = New Size(75, 23), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {lblSymbol, clbModels, butOK, butCancel})
        Me.AcceptButton = butOK
        Me.CancelButton = butCancel
        Me.ClientSize = New Size(324, 327)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "AddSymbolDataLink"
        Me.Text = "Link Models"
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
        lblSymbol.Text = resManager.GetString("Symbol") & ": " & SymbolName & "   " & resManager.GetString(If(IsSubSystem, "SubSystemType", "ComponentType")) & ": " & ComponentType
    End Sub

    Private Sub AddSymbolDataLink_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarComponentData = New ComponentData("", Nothing)
        ' HyDrawGenData serves only the two name lookups and is disposed at once, unlike
        ' mvarComponentData, which OK still needs.
        Dim oGenData As New HyDrawGenData("", Nothing)
        Dim oApplicationID As Integer = oGenData.GetApplicationID(mvarSymbolType)
        mvarLibraryID = oGenData.GetLibraryID(mvarLibraryName)
        oGenData.Dispose()

        ' A symbol with no type (ID 0) lists every model of its application.
        Dim oTypeID As Integer = mvarComponentData.GetCompTypeIDFromCompType(mvarComponentType, oApplicationID)
        Dim oLinked As New List(Of Integer)
        ' When GetLinkedModelCodeID returns Nothing, the loop runs over an empty Collection, so no
        ' model is excluded.
        For Each oID As Object In If(mvarComponentData.GetLinkedModelCodeID(mvarSymbolName, mvarLibraryID), New Collection)
            oLinked.Add(oID)
        Next
        Dim oModels As DataTable = mvarComponentData.GetComponentMindata(oApplicationID, oTypeID, String.Empty, String.Empty)
        For i As Integer = 0 To oModels.Rows.Count - 1
            ' For example, with linked IDs 4 and 9 and models with IDs 4, 7 and 9, only the model
            ' with ID 7 is listed.
            If Not oLinked.Contains(oModels.Rows(i)("ModelCodeID")) Then mvarModels(oModels.Rows(i)("ModelCode").ToString) = oModels.Rows(i)("ModelCodeID")
        Next
        ' The keys go in unsorted; the Sorted list box puts them in alphabetical order.
        clbModels.Items.AddRange(mvarModels.Keys.ToArray)
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        For Each oItem As Object In clbModels.CheckedItems
            ' Each listed item is a key of mvarModels, so the lookup finds its ID. One link call
            ' is made per ticked model, and none when nothing is ticked.
            mvarComponentData.LinkComponentToSymbol(mvarSymbolName, mvarModels(oItem.ToString), mvarLibraryID)
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub AddSymbolDataLink_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on OK and Cancel alike, releasing the object opened in Load.
        If mvarComponentData IsNot Nothing Then mvarComponentData.Dispose()
        mvarComponentData = Nothing
    End Sub
End Class
End Namespace
