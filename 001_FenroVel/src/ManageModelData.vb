' Designer half of a Windows Forms form. It disposes the designer's component container before the
' base form, and declares the form's link label, context menu items, grid columns, labels and text
' boxes as WithEvents fields. It also holds private state for the model code, component type,
' application, unit type and paging.
Imports HyDrawLibraryManager_AddGeometry
Imports HyDrawLibraryManager_Utility
Imports System.Data.SqlClient
Imports HyDrawSystem
Imports System.Runtime.InteropServices
Imports System.String
Imports VestLocalization

Namespace FenroVel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ManageModelData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only on an explicit Dispose call, when managed objects may
        ' still be released; components stays Nothing when the designer created no container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not components existed, so the form's window handle and
        ' child controls are released in every case.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in any part of this partial class bind to these controls;
    ''' assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents LinkNxt As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkCADFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkDocsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveDocsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveCADFilesStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LinkAccessoriesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModelCodeID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModelCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModelFamily As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Manufacturer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtModelFamily As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtPartNumber As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Private fields like these are shared by every part of this partial class; the Integers start
    ''' at 0 and the String at Nothing.
    ''' </summary>
    Private mvarModelCodeID As Integer
    Private mvarSelctdModelCode As String
    Private SelectedComponentTypeID As Integer
    Private mvarApplicationID As Integer
    Private mvarUnitType As HyDrawSystem.Utilities.EnumUnitType
    ''' <summary>
    ''' A class-level Dim is Private, and this table stays Nothing until assigned.
    ''' </summary>
    Dim LinkdedSymbols As Data.DataTable

    Private oSelectedIndex As Integer
    ''' <summary>
    ''' This flag starts False.
    ''' </summary>
    Private oSave As Boolean

    '====================================
    '                   Pagination part:
    '====================================
    ''' <summary>
    ''' Remains Nothing until it is first assigned, so any code that pages through it must allow for
    ''' that.
    ''' </summary>
    Private tempTable As DataTable
    ''' <summary>
    ''' This field stays Nothing until assigned, like tempTable.
    ''' </summary>
    Private PrivoiusComponent As HyDrawSystem.Component
End Class
End Namespace
