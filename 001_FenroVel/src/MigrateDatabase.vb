' Declares the controls and private state of a Windows Forms form named MigrateDatabase, including
' grids, combo boxes, and Next, Cancel, Back and Assign buttons. The form also holds a data path,
' a shared resource manager, component and drawing data objects, and a collection. Because the
' controls are Friend WithEvents fields, event handlers declared with Handles on them attach
' automatically whenever a control is assigned to the field.
#Region "Option Statements"
Option Explicit On 
Option Strict On
#End Region

#Region "Decleration"
Imports System.Runtime.InteropServices
Imports HyDrawLibrary
Imports VestLocalization

#End Region

Namespace FenroVel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MigrateDatabase
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a different Button to any WithEvents field detaches Handles-clause handlers from
    ''' the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents BtnElectricalCompNext As System.Windows.Forms.Button
    Friend WithEvents BtnElectricalCompCancel As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents DGVElectricalComp As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmbElectricalComp As System.Windows.Forms.ComboBox
    Friend WithEvents BtnECAssign As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents BtnElectricalANext As System.Windows.Forms.Button
    Friend WithEvents BtnElectricalACancel As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DGVElectricalAccessory As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmbElectricalAccessory As System.Windows.Forms.ComboBox
    Friend WithEvents BtnEAAssign As System.Windows.Forms.Button
    Friend WithEvents ComponentType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ComponentGroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnitCategory As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The value of each cell in a combo box column must match an entry in the column's item list
    ''' or data source, or the grid raises its DataError event.
    ''' </summary>
    Friend WithEvents EquivalentCategory As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents BtnHyCompBack As System.Windows.Forms.Button
    Friend WithEvents BtnUnitCatBack As System.Windows.Forms.Button
    Friend WithEvents BtnUnitsBack As System.Windows.Forms.Button
    Friend WithEvents BtnHyABack As System.Windows.Forms.Button
    Friend WithEvents BtnPneCompBack As System.Windows.Forms.Button
    Friend WithEvents BtnPneABack As System.Windows.Forms.Button
    Friend WithEvents BtnEcompBack As System.Windows.Forms.Button
    Friend WithEvents BtnEAccBack As System.Windows.Forms.Button

#Region "Decleration"
    ''' <summary>
    ''' Stays Nothing until assigned, so code reading it must not assume a path is set.
    ''' </summary>
    Private mvarDataPath As String
    ''' <summary>
    ''' Shared, so every MigrateDatabase instance uses this one reference, and reassigning it from
    ''' one form changes it for all of them.
    ''' </summary>
    Private Shared resManager As ResManager
    Private objComp As ComponentData
    Private objHyDrawData As HyDrawGenData
    ''' <summary>
    ''' A VB Collection indexes from 1, and adding an item under a key that already exists throws an
    ''' ArgumentException.
    ''' </summary>
    Private oPanalPopulated As Collection
#End Region

End Class
End Namespace
