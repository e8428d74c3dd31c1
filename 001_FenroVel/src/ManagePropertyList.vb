' Maintains the list of stored values for one model property. The form loads the values into a
' list box and lets the user select, add, rename or delete them, writing each change through a
' ComponentData instance that is created on load and disposed on close. Selecting a value copies
' it into an edit box whose Tag keeps the original text. An empty Tag sends a save down the insert
' path, and any other Tag sends it down the rename path. Before the selection moves, a placeholder
' is added or the form closes, IsAnyChange offers to save a differing Text. If that save is
' rejected, the caller restores the previous selection. SetResourceManager must run before any
' instance is constructed.
Imports VestLocalization

Namespace FenroVel
Public Class ManagePropertyList

    Private mvarComdata As ComponentData
    Private mvarUpdatingList As Boolean = False
    Private mvarPropertyInternalName As String
    Private mvarPropertyName As String

    ''' <summary>
    ''' Shared by every instance of the form; supplies all localized labels and message texts.
    ''' </summary>
    Private Shared resManager As ResManager

    Public Shared Sub SetResourceManager(ByVal oResourceManager As ResManager)
        resManager = oResourceManager
    End Sub
    ''' <summary>
    ''' Releases the data object created in the Load handler, so the form cannot touch stored values
    ''' after closing.
    ''' </summary>
    Private Sub ManagePropertyList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        mvarComdata.Dispose()
        mvarComdata = Nothing
    End Sub

    Private Sub ManageCavities_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        mvarComdata = New ComponentData("", Nothing)
        mvarPropertyName = mvarComdata.GetPropertyDisplayname(mvarPropertyInternalName)

        ' Lowercasing with a fixed en-US culture keeps the label text independent of the current
        ' thread culture.
        lblavilable.Text = resManager.GetString("AvailableLbl") & " " & mvarPropertyName.ToLower(New System.Globalization.CultureInfo("en-US"))
        lblselected.Text = resManager.GetString("Selected") & " " & mvarPropertyName.ToLower(New System.Globalization.CultureInfo("en-US")) & " " & resManager.GetString("Property")
        lblResultStatus.Text = resManager.GetString("ThereIsNo") & " " & mvarPropertyName & " " & resManager.GetString("ToDisplay")

        Me.PopulatePropertyList()

        ' The edit panel stays disabled until a value is selected.
        SplitContainer2.Panel2.Enabled = False
    End Sub
    Private Sub PopulatePropertyList()
        ' Only the first column of each row is shown; a Nothing table leaves the list empty.
        Dim dt As DataTable = mvarComdata.GetModelPropertyValues(mvarPropertyInternalName, Nothing)
        lsbProperties.Items.Clear()
        If dt IsNot Nothing Then
            For i As Integer = 0 To dt.Rows.Count - 1
                lsbProperties.Items.Add(dt.Rows(i)(0))
            Next
        End If
        ' Clearing the selection keeps the edit panel empty and disabled after loading.
        lsbProperties.SelectedItem = Nothing
    End Sub
    Public Sub New(ByVal PropertyInternalName As String)
        InitializeComponent()
        Me.mvarPropertyInternalName = PropertyInternalName
        ' Uses the shared resource manager, so SetResourceManager must have been called first.
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)

    End Sub


    ''' <summary>
    ''' True while code changes the list or editor itself, which makes IsAnyChange skip its save
    ''' prompt; typing in the editor resets it.
    ''' </summary>
    Private oIsPopulating As Boolean = False
    ''' <summary>
    ''' Index of the last item loaded into the editor; used to restore the selection after a
    ''' rejected save and by SavePropertyList to remove the renamed entry.
    ''' </summary>
    Private oSelIndex As Integer

    Private Sub lsbProperties_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsbProperties.SelectedIndexChanged
        ' oSave asks SavePropertyList to reselect the item the user just clicked once the pending
        ' edit is saved.
        oSave = True
        IsAnyChange()


        ' A rejected save puts the old item back. The SetSelected call re-enters this handler with
        ' oIsPopulating set, so it passes without a second prompt.
        If oLeaveSelected Then
            oLeaveSelected = False
            oIsPopulating = True
            lsbProperties.SetSelected(oSelIndex, True)
            Exit Sub
        End If

        If SplitContainer2.Panel2.Enabled Then

            ' Reselecting the item already in the editor must not reload it, or unsaved text would
            ' be overwritten.
            If oSelIndex = lsbProperties.SelectedIndex Then Exit Sub
        End If

        oIsPopulating = True
        If lsbProperties.SelectedItem Is Nothing Then
            tbsDelete.Enabled = False
            txtSelctdPropertyName.Text = String.Empty
            txtSelctdPropertyName.Tag = String.Empty
            SplitContainer2.Panel2.Enabled = False
        Else

            tbsDelete.Enabled = True
            txtSelctdPropertyName.Text = lsbProperties.Text.Trim
            txtSelctdPropertyName.Tag = txtSelctdPropertyName.Text
            SplitContainer2.Panel2.Enabled = True
            oSelIndex = lsbProperties.SelectedIndex
        End If

    End Sub

    Private Sub tbsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbsDelete.Click
        ' The store is updated first, and the list item is removed only when the delete reports
        ' success.
        If MsgBox(resManager.GetString("AreYouSureYouWantToDelete") & " " & lsbProperties.Text.Trim & "?", MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then

            If Me.mvarComdata.DeletePropertyValueFromMaster(mvarPropertyInternalName, lsbProperties.Text.Trim) Then
                Me.lsbProperties.Items.Remove(lsbProperties.Text)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing the selection raises SelectedIndexChanged, which empties the editor and disables
    ''' the panel.
    ''' </summary>
    Private Sub ClearSelection()
        lsbProperties.SelectedItem = Nothing
        SplitContainer2.Panel2.Enabled = False

    End Sub

    ''' <summary>
    ''' Same checks as SavePropertyList, but a failure only shows a message; the selection is not
    ''' restored.
    ''' </summary>
    Private Sub tbsSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbsSave.Click


        If txtSelctdPropertyName.Text.Trim = String.Empty Then

            MsgBox(resManager.GetString("NameCanNotBeEmpty"), MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        Else
            If txtSelctdPropertyName.Tag = String.Empty Then
                If mvarComdata.IsMasterPropertyValueExists(mvarPropertyInternalName, txtSelctdPropertyName.Text) Then
                    MsgBox(txtSelctdPropertyName.Text & " " & resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.OkOnly, Me.Text)
                    Exit Sub
                Else
                    mvarComdata.InsertMasterPropertyValue(mvarPropertyInternalName, txtSelctdPropertyName.Text)
                    oIsPopulating = True
                    lsbProperties.Items.Add(txtSelctdPropertyName.Text)
                End If
            Else
                ' Comparison ignores case and surrounding spaces, so renaming "Steel" to "steel "
                ' skips the duplicate check and goes straight to the update.
                If txtSelctdPropertyName.Tag.ToString().ToLower.Trim <> txtSelctdPropertyName.Text.ToLower.Trim Then

                    If mvarComdata.IsMasterPropertyValueExists(mvarPropertyInternalName, txtSelctdPropertyName.Text) Then
                        MsgBox(txtSelctdPropertyName.Text & " " & resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.OkOnly, Me.Text)
                        Exit Sub
                    End If

                End If
                mvarComdata.UpdateMasterPropertyValue(mvarPropertyInternalName, CStr(txtSelctdPropertyName.Tag), txtSelctdPropertyName.Text)
                oIsPopulating = True
                Dim selectedName As String = txtSelctdPropertyName.Text
                ' The old entry is removed by its text and the new name is appended, so a renamed
                ' value moves to the end of the list.
                lsbProperties.Items.Remove(lsbProperties.Text)
                lsbProperties.Items.Add(selectedName)
                Me.ClearSelection()
            End If
            oLeaveSelected = False
            lblResultStatus.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Set by the selection and add handlers, and cleared by SavePropertyList after a rename.
    ''' </summary>
    Private oSave As Boolean
    ''' <summary>
    ''' Set when a save is rejected, so the calling handler restores oSelIndex and stops its own
    ''' action.
    ''' </summary>
    Private oLeaveSelected As Boolean = False
    Private Sub SavePropertyList()
        ' Captured before the list changes; this is the item the user moved to, not the one being
        ' saved.
        Dim pSelIndex As Integer = lsbProperties.SelectedIndex
        If txtSelctdPropertyName.Text.Trim = String.Empty Then
            MsgBox(resManager.GetString("NameCanNotBeEmpty"), MsgBoxStyle.OkOnly, Me.Text)
            oLeaveSelected = True
            Exit Sub
        Else

            If txtSelctdPropertyName.Tag = String.Empty Then
                If mvarComdata.IsMasterPropertyValueExists(mvarPropertyInternalName, txtSelctdPropertyName.Text) Then
                    MsgBox(txtSelctdPropertyName.Text & " " & resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.OkOnly, Me.Text)
                    oLeaveSelected = True
                    Exit Sub
                Else
                    mvarComdata.InsertMasterPropertyValue(mvarPropertyInternalName, txtSelctdPropertyName.Text)
                    oIsPopulating = True
                    lsbProperties.Items.Add(txtSelctdPropertyName.Text)
                    Me.ClearSelection()
                    ' Reselects by position after the insert, which leaves existing indices
                    ' unchanged.
                    If oSave Then lsbProperties.SetSelected(pSelIndex, True)
                End If
            Else
                If txtSelctdPropertyName.Tag.ToString().ToLower.Trim <> txtSelctdPropertyName.Text.ToLower.Trim Then
                    If mvarComdata.IsMasterPropertyValueExists(mvarPropertyInternalName, txtSelctdPropertyName.Text) Then
                        MsgBox(txtSelctdPropertyName.Text & " " & resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.OkOnly, Me.Text)
                        oLeaveSelected = True
                        Exit Sub
                    End If
                End If
                mvarComdata.UpdateMasterPropertyValue(mvarPropertyInternalName, CStr(txtSelctdPropertyName.Tag), txtSelctdPropertyName.Text)
                Dim selectedName As String = txtSelctdPropertyName.Text
                oIsPopulating = True
                Dim pSelItem As Object = lsbProperties.SelectedItem
                ' The edited entry is removed at its stored index, since the selection has already
                ' moved on. The target is then found by object because indices shift. For example,
                ' editing index 1 with target 3 leaves the target at 2.
                lsbProperties.Items.RemoveAt(oSelIndex)
                lsbProperties.Items.Add(selectedName)
                Me.ClearSelection()
                If oSave AndAlso pSelItem IsNot Nothing Then lsbProperties.SelectedIndex = lsbProperties.Items.IndexOf(pSelItem)
                oSave = False
            End If
            oLeaveSelected = False
            lblResultStatus.Visible = False
        End If

    End Sub
    Private Sub tbsAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbsAddNew.Click
        oSave = True
        IsAnyChange()
        If oLeaveSelected Then
            oLeaveSelected = False
            oIsPopulating = True
            lsbProperties.SetSelected(oSelIndex, True)
            Exit Sub
        End If
        ' Appends a placeholder entry and selects it, which loads it into the editor through
        ' SelectedIndexChanged.
        Dim oIndex As Integer = lsbProperties.Items.Add(resManager.GetString("New") & " " & mvarPropertyName)
        lsbProperties.SelectedIndex = oIndex


    End Sub
    Private Sub IsAnyChange()
        If oIsPopulating Then Exit Sub

        ' A differing Text means the user edited the loaded value.
        If txtSelctdPropertyName.Tag <> txtSelctdPropertyName.Text Then
            Dim oRes As MsgBoxResult = MsgBox(resManager.GetString("DoYouWantToSaveTheChanges"), MsgBoxStyle.YesNo, Me.Text)
            If oRes = MsgBoxResult.Yes Then
                SavePropertyList()
            Else
                ' Declining suppresses further prompts for this action; the edit is discarded when
                ' the next item loads.
                oIsPopulating = True
            End If
        End If
    End Sub


    Private Sub txtSelctdPropertyName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSelctdPropertyName.TextChanged
        ' Any real edit re-arms the save prompt.
        If txtSelctdPropertyName.Tag <> txtSelctdPropertyName.Text Then oIsPopulating = False
    End Sub

    ''' <summary>
    ''' Unsaved text prompts before closing, and a rejected save cancels the close and restores the
    ''' previous selection.
    ''' </summary>
    Private Sub ManagePropertyList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        IsAnyChange()
        If oLeaveSelected Then
            oLeaveSelected = False
            oIsPopulating = True
            lsbProperties.SetSelected(oSelIndex, True)
            e.Cancel = True
        End If
    End Sub
End Class
End Namespace
