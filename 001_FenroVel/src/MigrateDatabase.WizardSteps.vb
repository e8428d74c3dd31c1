' Runs a nine-panel wizard that gives each existing component type a component type group,
' proposes unit category and unit equivalents, and then migrates the component database. The steps
' go forward in the order Panel1, 2, 5, 6, 7, 8, 9, 3, 4. Each Next handler fills its step's grid
' on the first visit and records the panel name in oPanalPopulated, so later visits reuse the
' rows. A step whose grid has no rows is passed straight on to the following step, and the Back
' handlers walk the same chain in reverse, skipping empty grids. The Assign handlers write the
' combo choice into the selected rows and enable Next only when every row has a group;
' cmdUpgrade_Click then reads all six type grids.
Option Explicit On

Imports FenroVel
Imports HyDraw
Imports HyDrawLibrary


Namespace FenroVel
Partial Public Class MigrateDatabase
    Inherits System.Windows.Forms.Form


#Region "Hydraulic Components"

    ''' <summary>
    ''' Fills and shows the pneumatic accessory step (Panel7); it is also the skip target of the
    ''' pneumatic component step, so it can run with no click from the user.
    ''' </summary>
    Private Sub BtnPneuCompNext_Click(sender As Object, e As EventArgs) Handles BtnPneuCompNext.Click
        ' On a revisit the rows from the first fill are kept as the user left them, because
        ' filling again would append a duplicate row for every type.
        If oPanalPopulated.Contains("Panel7") Then
            If DGVPneuAccessory.Rows.Count > 0 Then

                Panel1.Visible = False
                Panel2.Visible = False
                Panel3.Visible = False
                Panel4.Visible = False
                Panel5.Visible = False
                Panel6.Visible = False
                Panel7.Visible = True
                Panel8.Visible = False
                Panel9.Visible = False

                Panel7.Location = New Point(2, 2)
            Else
                ' An already-filled step with an empty grid is passed through, chaining on to the
                ' electrical component step and, if that is empty too, further on.
                BtnPneuAccessoryNext_Click(sender, e)
            End If
        Else
            ' Column 1 of a group row is the flag compared against bAccessory in ShowTypeStep, and
            ' column 3 is the pneumatic column (hydraulic uses 2, electrical 4), so only pneumatic
            ' accessory groups reach the combo, each added once.
            Dim datCompType As DataTable = objComp.GetComponentTypeGroup
            Dim intNRow As Integer
            If datCompType.Columns.Count <> 0 Then
                For i As Integer = 0 To datCompType.Rows.Count - 1
                    If datCompType.Rows(i).Item(1) = True And datCompType.Rows(i).Item(3) = True Then
                        If cmbPneuAccessory.Items.Contains(datCompType.Rows(i).Item(0)) = False Then
                            cmbPneuAccessory.Items.Add(datCompType.Rows(i).Item(0))
                        End If
                    End If
                Next
            End If

            ' Application 2 with False is the same pair that ShowTypeStep passes for an accessory
            ' step (it passes Not bAccessory).
            Dim datUnmigrateCompType As DataTable = objComp.GetAllComponentType(2, False)

            Try
                If datUnmigrateCompType.Rows.Count > 0 Then
                    For i As Integer = 0 To datUnmigrateCompType.Rows.Count - 1
                        intNRow = DGVPneuAccessory.Rows.Add
                        DGVPneuAccessory.Item(0, intNRow).Value = datUnmigrateCompType.Rows(i).Item(1).ToString
                        ' Proposes a group for each type by scanning every group. An exact match,
                        ' case-insensitive and trimmed, always wins. Otherwise a prefix match
                        ' takes the longest nested group in either order: for "Check Valve Pilot"
                        ' with groups "Check" and "Check Valve", "Check" is set first and then
                        ' replaced because "CHECK VALVE" contains "CHECK"; in the reverse order
                        ' "Check Valve" stays because "CHECK" does not contain "CHECK VALVE".
                        For j As Integer = 0 To datCompType.Rows.Count - 1
                            If datUnmigrateCompType.Rows(i).Item(1).ToString.ToUpper.Trim = datCompType.Rows(j).Item(0).ToString.ToUpper.Trim Then
                                DGVPneuAccessory.Item(1, intNRow).Value = datCompType.Rows(j).Item(0).ToString
                            ElseIf datUnmigrateCompType.Rows(i).Item(1).ToString.ToUpper.StartsWith(datCompType.Rows(j).Item(0).ToString.ToUpper) Then
                                If DGVPneuAccessory.Item(1, intNRow).Value Is Nothing Then
                                    DGVPneuAccessory.Item(1, intNRow).Value = datCompType.Rows(j).Item(0).ToString
                                ElseIf datCompType.Rows(j).Item(0).ToString.ToUpper.Contains(DGVPneuAccessory.Item(1, intNRow).Value.ToString.ToUpper) Then
                                    DGVPneuAccessory.Item(1, intNRow).Value = datCompType.Rows(j).Item(0).ToString
                                End If

                            End If
                        Next
                    Next

                    Panel1.Visible = False
                    Panel2.Visible = False
                    Panel3.Visible = False
                    Panel4.Visible = False
                    Panel5.Visible = False
                    Panel6.Visible = False
                    Panel7.Visible = True
                    Panel8.Visible = False
                    Panel9.Visible = False

                    Panel7.Location = New Point(2, 2)

                    ' Rows the matching left empty keep Next disabled until an Assign click fills
                    ' them. Only Nothing is counted here, while the Assign handlers also count
                    ' empty strings.
                    Dim intCount As Integer = 0
                    For i As Integer = 0 To DGVPneuAccessory.Rows.Count - 1
                        If DGVPneuAccessory.Item(1, i).Value Is Nothing Then
                            intCount += 1
                        End If
                    Next

                    If intCount > 0 Then
                        BtnPneuAccessoryNext.Enabled = False
                    Else
                        BtnPneuAccessoryNext.Enabled = True
                    End If

                    ' Recorded only after the grid is filled. If anything in the Try block throws,
                    ' the error is shown, the partial rows are cleared and the key is not recorded,
                    ' so the next visit runs this fill again.
                    oPanalPopulated.Add("Panel7", "Panel7")
                Else

                    ' With no types to map, the step is still recorded as done so a later visit
                    ' does not query again, and control moves on to the electrical component step.
                    oPanalPopulated.Add("Panel7", "Panel7")
                    BtnPneuAccessoryNext_Click(sender, e)
                End If
            Catch ex As Exception
                ' Partial rows are removed so a retry does not start from half a grid. Because the
                ' panel key is not recorded on this path, the next visit fills the grid again.
                DGVPneuAccessory.Rows.Clear()
                MessageBox.Show(ex.Message)
            End Try

            ' The lookup tables are disposed after the Try so that both the success path and the
            ' error path release them.
            datCompType.Dispose()
            datCompType = Nothing
            datUnmigrateCompType.Dispose()
            datUnmigrateCompType = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Fills and shows the electrical component step (Panel8), with the same visit rules, matching
    ''' and Next enabling as the pneumatic accessory step.
    ''' </summary>
    Private Sub BtnPneuAccessoryNext_Click(sender As Object, e As EventArgs) Handles BtnPneuAccessoryNext.Click
        If oPanalPopulated.Contains("Panel8") Then
            If DGVElectricalComp.Rows.Count > 0 Then

                Panel1.Visible = False
                Panel2.Visible = False
                Panel3.Visible = False
                Panel4.Visible = False
                Panel5.Visible = False
                Panel6.Visible = False
                Panel7.Visible = False
                Panel8.Visible = True
                Panel9.Visible = False

                Panel8.Location = New Point(2, 2)
            Else
                BtnElectricalCompNext_Click(sender, e)
            End If
        Else
            Dim datCompType As DataTable = objComp.GetComponentTypeGroup
            Dim intNRow As Integer
            If datCompType.Columns.Count <> 0 Then
                For i As Integer = 0 To datCompType.Rows.Count - 1
                    ' Non-accessory groups (column 1 False) that are set in the electrical column
                    ' 4.
                    If datCompType.Rows(i).Item(1) = False And datCompType.Rows(i).Item(4) = True Then
                        If cmbElectricalComp.Items.Contains(datCompType.Rows(i).Item(0)) = False Then
                            cmbElectricalComp.Items.Add(datCompType.Rows(i).Item(0))
                        End If
                    End If
                Next
            End If

            ' Application 3 with True, the component pair for the electrical application.
            Dim datUnmigrateCompType As DataTable = objComp.GetAllComponentType(3, True)

            Try
                If datUnmigrateCompType.Rows.Count > 0 Then
                    For i As Integer = 0 To datUnmigrateCompType.Rows.Count - 1
                        intNRow = DGVElectricalComp.Rows.Add
                        DGVElectricalComp.Item(0, intNRow).Value = datUnmigrateCompType.Rows(i).Item(1).ToString
                        For j As Integer = 0 To datCompType.Rows.Count - 1
                            If datUnmigrateCompType.Rows(i).Item(1).ToString.ToUpper.Trim = datCompType.Rows(j).Item(0).ToString.ToUpper.Trim Then
                                DGVElectricalComp.Item(1, intNRow).Value = datCompType.Rows(j).Item(0).ToString
                            ElseIf datUnmigrateCompType.Rows(i).Item(1).ToString.ToUpper.StartsWith(datCompType.Rows(j).Item(0).ToString.ToUpper) Then
                                If DGVElectricalComp.Item(1, intNRow).Value Is Nothing Then
                                    DGVElectricalComp.Item(1, intNRow).Value = datCompType.Rows(j).Item(0).ToString
                                ElseIf datCompType.Rows(j).Item(0).ToString.ToUpper.Contains(DGVElectricalComp.Item(1, intNRow).Value.ToString.ToUpper) Then
                                    DGVElectricalComp.Item(1, intNRow).Value = datCompType.Rows(j).Item(0).ToString
                                End If
                            End If
                        Next
                    Next

                    Panel1.Visible = False
                    Panel2.Visible = False
                    Panel3.Visible = False
                    Panel4.Visible = False
                    Panel5.Visible = False
                    Panel6.Visible = False
                    Panel7.Visible = False
                    Panel8.Visible = True
                    Panel9.Visible = False

                    Panel8.Location = New Point(2, 2)

                    Dim intCount As Integer = 0
                    For i As Integer = 0 To DGVElectricalComp.Rows.Count - 1
                        If DGVElectricalComp.Item(1, i).Value Is Nothing Then
                            intCount += 1
                        End If
                    Next

                    If intCount > 0 Then
                        BtnElectricalCompNext.Enabled = False
                    Else
                        BtnElectricalCompNext.Enabled = True
                    End If

                    ' Recorded only after the rows are in, so an exception before this point leads
                    ' to a fresh fill on the next visit.
                    oPanalPopulated.Add("Panel8", "Panel8")
                Else

                    oPanalPopulated.Add("Panel8", "Panel8")
                    BtnElectricalCompNext_Click(sender, e)
                End If
            Catch ex As Exception
                DGVElectricalComp.Rows.Clear()
                MessageBox.Show(ex.Message)
            End Try
            datCompType.Dispose()
            datCompType = Nothing
            datUnmigrateCompType.Dispose()
            datUnmigrateCompType = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Fills and shows the electrical accessory step (Panel9), the last of the six type steps; its
    ''' Next and skip lead on to the unit categories.
    ''' </summary>
    Private Sub BtnElectricalCompNext_Click(sender As Object, e As EventArgs) Handles BtnElectricalCompNext.Click
        If oPanalPopulated.Contains("Panel9") Then
            If DGVElectricalAccessory.Rows.Count > 0 Then

                Panel1.Visible = False
                Panel2.Visible = False
                Panel3.Visible = False
                Panel4.Visible = False
                Panel5.Visible = False
                Panel6.Visible = False
                Panel7.Visible = False
                Panel8.Visible = False
                Panel9.Visible = True

                Panel9.Location = New Point(2, 2)
            Else
                ' An empty electrical accessory grid forwards to the unit category step, which may
                ' itself forward to the unit step.
                BtnElectricalANext_Click(sender, e)
            End If
        Else
            Dim datCompType As DataTable = objComp.GetComponentTypeGroup
            Dim intNRow As Integer

            If datCompType.Columns.Count <> 0 Then
                For i As Integer = 0 To datCompType.Rows.Count - 1
                    ' Accessory groups (column 1 True) that are set in the electrical column 4.
                    If datCompType.Rows(i).Item(1) = True And datCompType.Rows(i).Item(4) = True Then
                        If cmbElectricalAccessory.Items.Contains(datCompType.Rows(i).Item(0)) = False Then
                            cmbElectricalAccessory.Items.Add(datCompType.Rows(i).Item(0))
                        End If
                    End If
                Next
            End If

            ' Application 3 with False, the accessory pair for the electrical application.
            Dim datUnmigrateCompType As DataTable = objComp.GetAllComponentType(3, False)

            Try
                If datUnmigrateCompType.Rows.Count > 0 Then


                    For i As Integer = 0 To datUnmigrateCompType.Rows.Count - 1
                        intNRow = DGVElectricalAccessory.Rows.Add
                        DGVElectricalAccessory.Item(0, intNRow).Value = datUnmigrateCompType.Rows(i).Item(1).ToString
                        For j As Integer = 0 To datCompType.Rows.Count - 1
                            If datUnmigrateCompType.Rows(i).Item(1).ToString.ToUpper.Trim = datCompType.Rows(j).Item(0).ToString.ToUpper.Trim Then
                                DGVElectricalAccessory.Item(1, intNRow).Value = datCompType.Rows(j).Item(0).ToString
                            ElseIf datUnmigrateCompType.Rows(i).Item(1).ToString.ToUpper.StartsWith(datCompType.Rows(j).Item(0).ToString.ToUpper) Then
                                If DGVElectricalAccessory.Item(1, intNRow).Value Is Nothing Then
                                    DGVElectricalAccessory.Item(1, intNRow).Value = datCompType.Rows(j).Item(0).ToString
                                ElseIf datCompType.Rows(j).Item(0).ToString.ToUpper.Contains(DGVElectricalAccessory.Item(1, intNRow).Value.ToString.ToUpper) Then
                                    DGVElectricalAccessory.Item(1, intNRow).Value = datCompType.Rows(j).Item(0).ToString
                                End If
                            End If
                        Next
                    Next

                    Panel1.Visible = False
                    Panel2.Visible = False
                    Panel3.Visible = False
                    Panel4.Visible = False
                    Panel5.Visible = False
                    Panel6.Visible = False
                    Panel7.Visible = False
                    Panel8.Visible = False
                    Panel9.Visible = True

                    Panel9.Location = New Point(2, 2)

                    Dim intCount As Integer = 0
                    For i As Integer = 0 To DGVElectricalAccessory.Rows.Count - 1
                        If DGVElectricalAccessory.Item(1, i).Value Is Nothing Then
                            intCount += 1
                        End If
                    Next

                    If intCount > 0 Then
                        BtnElectricalANext.Enabled = False
                    Else
                        BtnElectricalANext.Enabled = True
                    End If

                    oPanalPopulated.Add("Panel9", "Panel9")
                Else

                    oPanalPopulated.Add("Panel9", "Panel9")
                    BtnElectricalANext_Click(sender, e)
                End If
            Catch ex As Exception
                DGVElectricalAccessory.Rows.Clear()
                MessageBox.Show(ex.Message)
            End Try

            datCompType.Dispose()
            datCompType = Nothing
            datUnmigrateCompType.Dispose()
            datUnmigrateCompType = Nothing

        End If
    End Sub

#End Region

#Region "Assign Criteria"

#Region "Back"

    ''' <summary>
    ''' Back from the unit step. Each Back handler shows the previous step when its grid has rows
    ''' and otherwise calls the previous step's Back handler, so empty steps are skipped the same
    ''' way Next skips them.
    ''' </summary>
    Private Sub BtnUnitsBack_Click(sender As Object, e As EventArgs) Handles BtnUnitsBack.Click
        If DGVUnitCategory.Rows.Count > 0 Then

            Panel1.Visible = False
            Panel2.Visible = False
            Panel3.Visible = True
            Panel4.Visible = False
            Panel5.Visible = False
            Panel6.Visible = False
            Panel7.Visible = False
            Panel8.Visible = False
            Panel9.Visible = False

            Panel3.Location = New Point(2, 2)
        Else
            BtnUnitCatBack_Click(sender, e)
        End If
    End Sub


    ''' <summary>
    ''' Back from the unit categories lands on the electrical accessories, the step that led here.
    ''' </summary>
    Private Sub BtnUnitCatBack_Click(sender As Object, e As EventArgs) Handles BtnUnitCatBack.Click
        If DGVElectricalAccessory.Rows.Count > 0 Then

            Panel1.Visible = False
            Panel2.Visible = False
            Panel3.Visible = False
            Panel4.Visible = False
            Panel5.Visible = False
            Panel6.Visible = False
            Panel7.Visible = False
            Panel8.Visible = False
            Panel9.Visible = True

            Panel9.Location = New Point(2, 2)
        Else
            BtnEAccBack_Click(sender, e)
        End If
    End Sub


    ''' <summary>
    ''' Back from the electrical accessories; an empty electrical component grid chains on further
    ''' back.
    ''' </summary>
    Private Sub BtnEAccBack_Click(sender As Object, e As EventArgs) Handles BtnEAccBack.Click
        If DGVElectricalComp.Rows.Count > 0 Then

            Panel1.Visible = False
            Panel2.Visible = False
            Panel3.Visible = False
            Panel4.Visible = False
            Panel5.Visible = False
            Panel6.Visible = False
            Panel7.Visible = False
            Panel8.Visible = True
            Panel9.Visible = False

            Panel8.Location = New Point(2, 2)
        Else
            BtnEcompBack_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Back from the electrical components to the pneumatic accessories.
    ''' </summary>
    Private Sub BtnEcompBack_Click(sender As Object, e As EventArgs) Handles BtnEcompBack.Click
        If DGVPneuAccessory.Rows.Count > 0 Then

            Panel1.Visible = False
            Panel2.Visible = False
            Panel3.Visible = False
            Panel4.Visible = False
            Panel5.Visible = False
            Panel6.Visible = False
            Panel7.Visible = True
            Panel8.Visible = False
            Panel9.Visible = False

            Panel7.Location = New Point(2, 2)
        Else
            BtnPneABack_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Back from the pneumatic accessories to the pneumatic components.
    ''' </summary>
    Private Sub BtnPneABack_Click(sender As Object, e As EventArgs) Handles BtnPneABack.Click
        If DGVPneuComponent.Rows.Count > 0 Then

            Panel1.Visible = False
            Panel2.Visible = False
            Panel3.Visible = False
            Panel4.Visible = False
            Panel5.Visible = False
            Panel6.Visible = True
            Panel7.Visible = False
            Panel8.Visible = False
            Panel9.Visible = False

            Panel6.Location = New Point(2, 2)
        Else
            BtnPneCompBack_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Back from the pneumatic components to the hydraulic accessories.
    ''' </summary>
    Private Sub BtnPneCompBack_Click(sender As Object, e As EventArgs) Handles BtnPneCompBack.Click
        If DGVHyAccessory.Rows.Count > 0 Then

            Panel1.Visible = False
            Panel2.Visible = False
            Panel3.Visible = False
            Panel4.Visible = False
            Panel5.Visible = True
            Panel6.Visible = False
            Panel7.Visible = False
            Panel8.Visible = False
            Panel9.Visible = False

            Panel5.Location = New Point(2, 2)
        Else
            BtnHyABack_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Back from the hydraulic accessories to the hydraulic components (Panel2).
    ''' </summary>
    Private Sub BtnHyABack_Click(sender As Object, e As EventArgs) Handles BtnHyABack.Click
        If DGVCompType.Rows.Count > 0 Then

            Panel1.Visible = False
            Panel2.Visible = True
            Panel3.Visible = False
            Panel4.Visible = False
            Panel5.Visible = False
            Panel6.Visible = False
            Panel7.Visible = False
            Panel8.Visible = False
            Panel9.Visible = False

            Panel2.Location = New Point(2, 2)
        Else
            BtnHyCompBack_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The first step has nothing before it, so this handler always shows Panel1 without a row
    ''' check.
    ''' </summary>
    Private Sub BtnHyCompBack_Click(sender As Object, e As EventArgs) Handles BtnHyCompBack.Click
        Panel1.Visible = True
        Panel2.Visible = False
        Panel3.Visible = False
        Panel4.Visible = False
        Panel5.Visible = False
        Panel6.Visible = False
        Panel7.Visible = False
        Panel8.Visible = False
        Panel9.Visible = False

        Panel1.Location = New Point(2, 2)
    End Sub

#End Region

#Region "Assign"

    ''' <summary>
    ''' Writes the combo text into column 1 of every selected hydraulic accessory row, then enables
    ''' Next only when no row is left without a group.
    ''' </summary>
    Private Sub BtnAssignHA_Click(sender As Object, e As EventArgs) Handles BtnAssignHA.Click
        For i As Integer = 0 To DGVHyAccessory.SelectedRows.Count - 1
            ' A selected row without an old type name in column 0 receives no group.
            If DGVHyAccessory.SelectedRows.Item(i).Cells(0).Value Is Nothing Then
                Continue For
            End If

            ' An empty combo text is written as well, and that row then counts as unassigned in
            ' the check below.
            DGVHyAccessory.SelectedRows.Item(i).Cells(1).Value = cmbHyAccessory.Text
        Next

        ' Both Nothing and an empty string count as unassigned, so clearing a group by assigning
        ' blank text disables Next again.
        Dim intCount As Integer = 0
        For i As Integer = 0 To DGVHyAccessory.Rows.Count - 1
            If DGVHyAccessory.Item(1, i).Value Is Nothing Then
                intCount += 1
            Else
                If DGVHyAccessory.Item(1, i).Value.ToString = "" Then
                    intCount += 1
                End If
            End If
        Next

        If intCount > 0 Then
            BtnHyAccessoryNext.Enabled = False
        Else
            BtnHyAccessoryNext.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same as BtnAssignHA_Click, for the pneumatic component grid and its Next button.
    ''' </summary>
    Private Sub BtnAssignPComp_Click(sender As Object, e As EventArgs) Handles BtnAssignPComp.Click
        For i As Integer = 0 To DGVPneuComponent.SelectedRows.Count - 1
            If DGVPneuComponent.SelectedRows.Item(i).Cells(0).Value Is Nothing Then
                Continue For
            End If

            DGVPneuComponent.SelectedRows.Item(i).Cells(1).Value = cmbPneuComp.Text
        Next

        Dim intCount As Integer = 0
        For i As Integer = 0 To DGVPneuComponent.Rows.Count - 1
            If DGVPneuComponent.Item(1, i).Value Is Nothing Then
                intCount += 1
            Else
                If DGVPneuComponent.Item(1, i).Value.ToString = "" Then
                    intCount += 1
                End If
            End If
        Next

        If intCount > 0 Then
            BtnPneuCompNext.Enabled = False
        Else
            BtnPneuCompNext.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same as BtnAssignHA_Click, for the pneumatic accessory grid and its Next button.
    ''' </summary>
    Private Sub BtnAssignPA_Click(sender As Object, e As EventArgs) Handles BtnAssignPA.Click
        For i As Integer = 0 To DGVPneuAccessory.SelectedRows.Count - 1
            If DGVPneuAccessory.SelectedRows.Item(i).Cells(0).Value Is Nothing Then
                Continue For
            End If

            DGVPneuAccessory.SelectedRows.Item(i).Cells(1).Value = cmbPneuAccessory.Text
        Next

        Dim intCount As Integer = 0
        For i As Integer = 0 To DGVPneuAccessory.Rows.Count - 1
            If DGVPneuAccessory.Item(1, i).Value Is Nothing Then
                intCount += 1
            Else
                If DGVPneuAccessory.Item(1, i).Value.ToString = "" Then
                    intCount += 1
                End If
            End If
        Next

        If intCount > 0 Then
            BtnPneuAccessoryNext.Enabled = False
        Else
            BtnPneuAccessoryNext.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same as BtnAssignHA_Click, for the electrical component grid and its Next button.
    ''' </summary>
    Private Sub BtnECAssign_Click(sender As Object, e As EventArgs) Handles BtnECAssign.Click
        For i As Integer = 0 To DGVElectricalComp.SelectedRows.Count - 1
            If DGVElectricalComp.SelectedRows.Item(i).Cells(0).Value Is Nothing Then
                Continue For
            End If

            DGVElectricalComp.SelectedRows.Item(i).Cells(1).Value = cmbElectricalComp.Text
        Next

        Dim intCount As Integer = 0
        For i As Integer = 0 To DGVElectricalComp.Rows.Count - 1
            If DGVElectricalComp.Item(1, i).Value Is Nothing Then
                intCount += 1
            Else
                If DGVElectricalComp.Item(1, i).Value.ToString = "" Then
                    intCount += 1
                End If
            End If
        Next

        If intCount > 0 Then
            BtnElectricalCompNext.Enabled = False
        Else
            BtnElectricalCompNext.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same as BtnAssignHA_Click, for the electrical accessory grid; its Next leads to the unit
    ''' categories.
    ''' </summary>
    Private Sub BtnEAAssign_Click(sender As Object, e As EventArgs) Handles BtnEAAssign.Click
        For i As Integer = 0 To DGVElectricalAccessory.SelectedRows.Count - 1
            If DGVElectricalAccessory.SelectedRows.Item(i).Cells(0).Value Is Nothing Then
                Continue For
            End If

            DGVElectricalAccessory.SelectedRows.Item(i).Cells(1).Value = cmbElectricalAccessory.Text
        Next

        Dim intCount As Integer = 0
        For i As Integer = 0 To DGVElectricalAccessory.Rows.Count - 1
            If DGVElectricalAccessory.Item(1, i).Value Is Nothing Then
                intCount += 1
            Else
                If DGVElectricalAccessory.Item(1, i).Value.ToString = "" Then
                    intCount += 1
                End If
            End If
        Next

        If intCount > 0 Then
            BtnElectricalANext.Enabled = False
        Else
            BtnElectricalANext.Enabled = True
        End If
    End Sub

#End Region

#Region "Click"

    ''' <summary>
    ''' One handler serves the cancel buttons of several steps and the exit command. Closing fires
    ''' FormClosed, which disposes the data objects.
    ''' </summary>
    Private Sub BtnHyAccessoryCancel_Click(sender As Object, e As EventArgs) Handles BtnHyAccessoryCancel.Click, cmdExit.Click, BtnPanelBrowseCancel.Click, BtnPanelCompTypeCancel.Click, BtnPanelUCategoryCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes the form from the pneumatic component step.
    ''' </summary>
    Private Sub BtnPneuCompCancel_Click(sender As Object, e As EventArgs) Handles BtnPneuCompCancel.Click
        Me.Close()
    End Sub

    Private Sub BtnPneuAccessoryCancel_Click(sender As Object, e As EventArgs) Handles BtnPneuAccessoryCancel.Click
        Me.Close()
    End Sub

    Private Sub BtnElectricalCompCancel_Click(sender As Object, e As EventArgs) Handles BtnElectricalCompCancel.Click
        Me.Close()
    End Sub

    Private Sub BtnElectricalACancel_Click(sender As Object, e As EventArgs) Handles BtnElectricalACancel.Click
        Me.Close()
    End Sub

#End Region

#End Region

#Region "Complex Event Handlers"

    ''' <summary>
    ''' Commits the cell being edited as soon as the pointer leaves it, so the grid's value matches
    ''' what the user typed or chose before any Next or migrate code reads it.
    ''' </summary>
    Private Sub DGVUnitCategory_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVUnitCategory.CellMouseLeave
        DGVUnitCategory.EndEdit()
    End Sub

    Private Sub DGVUnit_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVUnit.CellMouseLeave
        DGVUnit.EndEdit()
    End Sub

#End Region


#Region "UI Functions"

    ''' <summary>
    ''' Commits edits in both unit grids when the pointer comes back to the form itself.
    ''' </summary>
    Private Sub MigrateDatabase_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        DGVUnit.EndEdit()
        DGVUnitCategory.EndEdit()

    End Sub

#End Region

#Region "Steps"

    ''' <summary>
    ''' resManager is shared, and it is used here, so SetResourceManager must be called before any
    ''' instance is constructed; otherwise the call runs on Nothing and throws.
    ''' </summary>
    Public Sub New(ByVal DataPath As String)
        InitializeComponent()
        mvarDataPath = DataPath
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    ''' <summary>
    ''' Sets the resource manager for every instance of the form, including the message shown by the
    ''' backup step.
    ''' </summary>
    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    ''' <summary>
    ''' Disposes the designer components only on an explicit dispose, then lets the base form
    ''' release its own handles.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' The data objects and the populated-step collection are created here, not in the constructor,
    ''' so every handler that uses them depends on Load having run. The wizard opens on the backup
    ''' step.
    ''' </summary>
    Private Sub MigrateDatabase_Load(sender As Object, e As EventArgs) Handles Me.Load
        objComp = New ComponentData(mvarDataPath)
        objHyDrawData = New HyDrawGenData(mvarDataPath, Nothing)
        oPanalPopulated = New Collection
        ShowPanel(Panel1)
    End Sub

    ''' <summary>
    ''' Releases both data objects that Load created, whether the form closes through migrate,
    ''' cancel or exit.
    ''' </summary>
    Private Sub MigrateDatabase_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        objComp.Dispose()
        objHyDrawData.Dispose()
    End Sub

    ''' <summary>Shows one step panel, at the corner where every step sits.</summary>
    Private Sub ShowPanel(ByVal oPanel As Panel)
        ' Exactly one of the nine panels is visible after this loop; the chosen one is moved to
        ' (2, 2), the spot every step shares.
        For Each oStep As Panel In New Panel() {Panel1, Panel2, Panel3, Panel4, Panel5, Panel6, Panel7, Panel8, Panel9}
            oStep.Visible = oStep Is oPanel
        Next
        oPanel.Location = New Point(2, 2)
    End Sub

    ''' <summary>
    ''' A component type step, as BtnPneuCompNext_Click fills it: the first visit lists the groups
    ''' of the application (column iGroupColumn of GetComponentTypeGroup) in the combo and the old
    ''' types in the grid, with the group proposed by the same rules; a step with no rows goes on to
    ''' the next one.
    ''' </summary>
    Private Sub ShowTypeStep(ByVal oPanel As Panel, ByVal oGrid As DataGridView, ByVal oCombo As ComboBox, ByVal oNext As Button,
                             ByVal bAccessory As Boolean, ByVal iGroupColumn As Integer, ByVal iApplicationID As Integer, ByVal oSkip As EventHandler, sender As Object, e As EventArgs)
        ' The grid is filled only on the first visit. The panel name is recorded only after the
        ' rows are added, so an exception during the fill leaves the step unrecorded.
        If Not oPanalPopulated.Contains(oPanel.Name) Then
            Dim datCompType As DataTable = objComp.GetComponentTypeGroup
            For Each oGroup As DataRow In datCompType.Rows
                ' Group column iGroupColumn is the application's column (2 hydraulic, 3 pneumatic
                ' in the calls below), and column 1 must equal bAccessory; each group name enters
                ' the combo once.
                If oGroup(1) = bAccessory And oGroup(iGroupColumn) = True And Not oCombo.Items.Contains(oGroup(0)) Then oCombo.Items.Add(oGroup(0))
            Next
            ' Components pass True and accessories pass False as the second argument, matching the
            ' hand-filled steps.
            For Each oType As DataRow In objComp.GetAllComponentType(iApplicationID, Not bAccessory).Rows
                Dim intNRow As Integer = oGrid.Rows.Add
                Dim sOldType As String = oType(1).ToString
                oGrid.Item(0, intNRow).Value = sOldType
                ' Same proposal rules as BtnPneuCompNext_Click: an exact match wins, and among
                ' prefix matches the longest nested group wins whatever the group order.
                For Each oGroup As DataRow In datCompType.Rows
                    Dim sGroup As String = oGroup(0).ToString
                    If sOldType.ToUpper.Trim = sGroup.ToUpper.Trim Then
                        oGrid.Item(1, intNRow).Value = sGroup
                    ElseIf sOldType.ToUpper.StartsWith(sGroup.ToUpper) Then
                        ' OrElse keeps the Contains test from touching a cell that is still
                        ' Nothing.
                        If oGrid.Item(1, intNRow).Value Is Nothing OrElse sGroup.ToUpper.Contains(oGrid.Item(1, intNRow).Value.ToString.ToUpper) Then
                            oGrid.Item(1, intNRow).Value = sGroup
                        End If
                    End If
                Next
            Next
            ' Next is enabled only when the matching proposed a group for every row. A grid with
            ' no rows gives 0, but that step is skipped anyway.
            oNext.Enabled = UnassignedRows(oGrid) = 0
            oPanalPopulated.Add(oPanel.Name, oPanel.Name)
        End If
        ' This check runs on every visit, so a step with no types is always passed through to
        ' oSkip, and oSkip receives the original sender.
        If oGrid.Rows.Count > 0 Then
            ShowPanel(oPanel)
        Else
            oSkip(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Counts rows whose group cell is Nothing or empty; the callers treat 0 as complete.
    ''' </summary>
    Private Function UnassignedRows(ByVal oGrid As DataGridView) As Integer
        Dim intCount As Integer = 0
        For i As Integer = 0 To oGrid.Rows.Count - 1
            If oGrid.Item(1, i).Value Is Nothing OrElse oGrid.Item(1, i).Value.ToString = "" Then intCount += 1
        Next
        Return intCount
    End Function

    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        ' The chosen folder is only copied into the text box here; it is checked when the user
        ' presses Next.
        If FolderBrowserDialog.ShowDialog() = DialogResult.OK Then txtbackupPath.Text = FolderBrowserDialog.SelectedPath
    End Sub

    ''' <summary>Backup step: the backup folder must exist when the files are to be backed up.</summary>
    Private Sub BtnPanelBrowseNext_Click(sender As Object, e As EventArgs) Handles BtnPanelBrowseNext.Click
        ' The folder is required only when backup is checked; with backup off, any text is
        ' accepted and ignored.
        If chkBackupFiles.Checked AndAlso (txtbackupPath.Text.Trim = String.Empty OrElse Not IO.Directory.Exists(txtbackupPath.Text.Trim)) Then
            MsgBox(resManager.GetString("InvalidRootPathPleaseSelectAValidPath"), MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        ' Hydraulic components: non-accessory groups, group column 2, application 1; an empty step
        ' forwards to the hydraulic accessories.
        ShowTypeStep(Panel2, DGVCompType, cmbCompGroup, BtnPanalCompTypeNext, False, 2, 1, AddressOf BtnPanalCompTypeNext_Click, sender, e)
    End Sub

    Private Sub BtnPanalCompTypeNext_Click(sender As Object, e As EventArgs) Handles BtnPanalCompTypeNext.Click
        ' Hydraulic accessories: accessory groups in column 2 for application 1; an empty step
        ' forwards to the pneumatic components.
        ShowTypeStep(Panel5, DGVHyAccessory, cmbHyAccessory, BtnHyAccessoryNext, True, 2, 1, AddressOf BtnHyAccessoryNext_Click, sender, e)
    End Sub

    Private Sub BtnHyAccessoryNext_Click(sender As Object, e As EventArgs) Handles BtnHyAccessoryNext.Click
        ' Pneumatic components: non-accessory groups in column 3 for application 2; an empty step
        ' forwards to the pneumatic accessories.
        ShowTypeStep(Panel6, DGVPneuComponent, cmbPneuComp, BtnPneuCompNext, False, 3, 2, AddressOf BtnPneuCompNext_Click, sender, e)
    End Sub

    ''' <summary>Same as BtnAssignHA_Click, for the hydraulic component grid and its Next button.</summary>
    Private Sub BtnAssign_Click(sender As Object, e As EventArgs) Handles BtnAssign.Click
        ' Only selected rows with an old type in column 0 take the combo text.
        For i As Integer = 0 To DGVCompType.SelectedRows.Count - 1
            If DGVCompType.SelectedRows.Item(i).Cells(0).Value IsNot Nothing Then DGVCompType.SelectedRows.Item(i).Cells(1).Value = cmbCompGroup.Text
        Next
        ' Recomputed after every assignment, so Next switches off again if a blank group was
        ' assigned.
        BtnPanalCompTypeNext.Enabled = UnassignedRows(DGVCompType) = 0
    End Sub

    ''' <summary>
    ''' Unit category step: each category of the library with its equivalent, proposed as itself; a
    ''' library with no categories goes on to the units.
    ''' </summary>
    Private Sub BtnElectricalANext_Click(sender As Object, e As EventArgs) Handles BtnElectricalANext.Click
        ' Unit categories are read from objHyDrawData, not from the component database, and are
        ' filled once.
        If Not oPanalPopulated.Contains("Panel3") Then
            Dim datCategories As DataTable = objHyDrawData.GetUnitCategories
            For Each oRow As DataRow In datCategories.Rows
                ' The choices are filled before the rows, so each category proposed in column 1 is
                ' already among them.
                EquivalentCategory.Items.Add(oRow("UnitCategory").ToString)
            Next
            For Each oRow As DataRow In datCategories.Rows
                Dim intNRow As Integer = DGVUnitCategory.Rows.Add
                DGVUnitCategory.Item(0, intNRow).Value = oRow("UnitCategory").ToString
                ' Each category is proposed as its own equivalent; the user changes column 1 to
                ' remap it.
                DGVUnitCategory.Item(1, intNRow).Value = oRow("UnitCategory").ToString
            Next
            oPanalPopulated.Add("Panel3", "Panel3")
        End If
        If DGVUnitCategory.Rows.Count > 0 Then
            ShowPanel(Panel3)
        Else
            BtnPanelUCategoryNext_Click(sender, e)
        End If
    End Sub

    ''' <summary>Unit step, the last one: the units of every category with their equivalent, proposed as themselves.</summary>
    Private Sub BtnPanelUCategoryNext_Click(sender As Object, e As EventArgs) Handles BtnPanelUCategoryNext.Click
        ' Commits a pending category edit before the rows are read below.
        DGVUnitCategory.EndEdit()
        If Not oPanalPopulated.Contains("Panel4") Then
            For Each oCategory As DataGridViewRow In DGVUnitCategory.Rows
                ' Units are looked up by the category name in column 0, the library's own name,
                ' not by the equivalent chosen in column 1.
                Dim datUnits As DataTable = objHyDrawData.GetUnitsByCategoryID(objHyDrawData.GetUnitCategoryID(oCategory.Cells(0).Value.ToString))
                For Each oRow As DataRow In datUnits.Rows
                    ' A unit shared by several categories is listed only once, so it also gets
                    ' only one row below.
                    If Not DataGridViewComboBoxColumn1.Items.Contains(oRow("Unit").ToString) Then DataGridViewComboBoxColumn1.Items.Add(oRow("Unit").ToString)
                Next
            Next
            ' One row per distinct unit, proposed as its own equivalent. Because the step is
            ' filled only once, changing the categories later does not rebuild this list.
            For Each sUnit As String In DataGridViewComboBoxColumn1.Items
                Dim intNRow As Integer = DGVUnit.Rows.Add
                DGVUnit.Item(0, intNRow).Value = sUnit
                DGVUnit.Item(1, intNRow).Value = sUnit
            Next
            oPanalPopulated.Add("Panel4", "Panel4")
        End If
        ' Migrate is enabled only once the last step has been reached, even when it has no units.
        cmdUpgrade.Enabled = True
        ShowPanel(Panel4)
    End Sub

    ''' <summary>
    ''' Migrate: backs up the component data, adds the component type groups and gives every old
    ''' type the group chosen for it, then closes with OK. An error is shown and the screen stays.
    ''' </summary>
    Private Sub cmdUpgrade_Click(sender As Object, e As EventArgs) Handles cmdUpgrade.Click
        ' Commits a pending unit edit before migrating.
        DGVUnit.EndEdit()
        Try
            If chkBackupFiles.Checked Then
                ' The backup overwrites any ComponentData.mdb already in the chosen folder, and it
                ' runs before any schema change so that the copy holds the data as it was before
                ' migration.
                IO.File.Copy(IO.Path.Combine(mvarDataPath, "ComponentData.mdb"), IO.Path.Combine(txtbackupPath.Text.Trim, "ComponentData.mdb"), True)
            End If
            ' The schema and group updates run before the type updates, since those need group ids
            ' from GetCompGroupId.
            objComp.AddColumnToTableComponentTypes()
            objComp.UpdateDatabaseForComponentTypeGroup()
            ' The steps go hydraulic, pneumatic, electrical (applications 1 to 3), each components then accessories:
            ' a type takes the group of its step's application and kind.
            Dim oGrids As DataGridView() = {DGVCompType, DGVHyAccessory, DGVPneuComponent, DGVPneuAccessory, DGVElectricalComp, DGVElectricalAccessory}
            ' The grid index gives both the application and the kind: for example, i = 3
            ' (pneumatic accessories) gives 3 \ 2 + 1 = 2 and 3 Mod 2 = 1, so accessory; i = 4
            ' gives application 3 and component.
            For i As Integer = 0 To oGrids.Length - 1
                For Each oRow As DataGridViewRow In oGrids(i).Rows
                    ' Each old type name is updated to the id of its chosen group, looked up with
                    ' the same application and kind; rows with no old type are skipped.
                    If oRow.Cells(0).Value IsNot Nothing Then objComp.UpdateComponentTypesForMultiSelection(oRow.Cells(0).Value.ToString, objComp.GetCompGroupId(CStr(oRow.Cells(1).Value), i \ 2 + 1, i Mod 2 = 1), i \ 2 + 1)
                Next
            Next
            ' This runs last, after every type has its group, and only on success is the dialog
            ' result set to OK.
            objComp.AddColumnInTableCompAccessories()
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' Any failure in the backup or in the database calls is shown, and the form stays open
            ' on the unit step so that Migrate can be pressed again.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

#End Region

End Class
End Namespace
