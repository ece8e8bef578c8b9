' Declares the fields of a Windows Forms form: menu items, a tab page and its panel, buttons, text
' boxes, labels, a split container, a table layout, a check box and a combo box, plus private
' state fields. The state fields hold a connection string, a user id, a password string, log text,
' selected and temporary tree-node lists, paste and copy modes, and a collection of
' sTelsaFrameWorkInputs. No methods appear here, so these fields only carry state between the
' members of the partial class.
Imports ZennoLin
Imports Telsa3ReadExistedDB
Imports TFConvertDataToXml
Imports TFImportExport2Xml
Imports TFHorizontalTable
Imports DraleDor
Imports TFDBScriptGenerator
Imports PELRAVELEncryptionDialog

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmGarsaLia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typed as an IContainer, the usual holder for designer components; like the other reference
    ''' fields, it is Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods with Handles clauses on these controls receive their events, and
    ''' assigning a new instance moves those handlers to it.
    ''' </summary>
    Friend WithEvents CProgramDefineExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TFDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RawDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tPageUpdateSite As System.Windows.Forms.TabPage
    Friend WithEvents pnlSiteMng As System.Windows.Forms.Panel
    Friend WithEvents btnDeleteAndCreateHZTablesFromSite As System.Windows.Forms.Button
    Friend WithEvents txtBoxSiteDBName As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtBoxSiteConnectionString As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnExportHZTables As System.Windows.Forms.Button
    Friend WithEvents btnImportDataFromLocalToSite As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnExportTable2Excel As System.Windows.Forms.Button
    Friend WithEvents chBoxAutoAddSubNodes As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBoxTable As System.Windows.Forms.ComboBox
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Private m_strConnection As String
    Private m_iUserId As Integer
    Private m_strPassword As String
    Private m_strLog As String
    Private m_SelectedTreeNode As System.Windows.Forms.TreeNode
    ''' <summary>
    ''' Unlike m_SelectedTreeNode, this List can hold several tree nodes at once.
    ''' </summary>
    Private m_listSelectedTreeNodes As System.Collections.Generic.List(Of System.Windows.Forms.TreeNode)
    Private m_bActivePaste As Boolean
    Private m_PasteMode As enumPasteMode
    Private m_CopyMode As enumCopyMode
    Private m_listTmpTreeNode As System.Collections.Generic.List(Of System.Windows.Forms.TreeNode)
    Private m_arrInputOfTelsaFrameWork As System.Collections.ObjectModel.Collection(Of ZennoLin.sTelsaFrameWorkInputs)
    ''' <summary>
    ''' Declared WithEvents like the controls, so this form can handle events raised by these
    ''' TFUITools objects.
    ''' </summary>
    Friend WithEvents m_Used As TFUITools.clsUsed
    Friend WithEvents m_Delete As TFUITools.clsDelete
End Class
