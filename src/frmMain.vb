' Declares part of the main form, which implements ITerminator: it disposes the designer component
' container, exposes toolbar buttons and menu items with WithEvents, and holds private state such
' as the last tree node, link nodes, a settings manager, a serialized object saver, byte buffers,
' security records and processing flags.
#Region "Imports"

Imports System.ComponentModel
Imports EDIUtils
Imports ControlFramework.ucNavigateMultiple
Imports TELTANOR.GLOBALS
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.AHRSUtils
Imports TELTANORSystem.Databases.DBLookup
Imports TELTANORSystem.Databases.GLDSYS
Imports TELTANORSystem.Databases.PERSONNEL
Imports ValdeTro.modGlobal
Imports ValdeTro.InputFields
#End Region


Partial Public Class frmMain
    Inherits Form
    Implements ITerminator

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only an explicit Dispose call passes disposing as True, so the designer components are
        ' released only then, and the check skips a container that was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not the components were released, so the form's own
        ' resources are always freed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these items, and assigning a new instance moves the
    ''' handlers with it. Each menu item has a matching toolbar button, but tsbSelect has no menu
    ''' item.
    ''' </summary>
    Friend WithEvents tsbSearch As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tsbInspect As ToolStripButton
    Friend WithEvents tsbAdd As ToolStripButton
    Friend WithEvents tsbChange As ToolStripButton
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents tsbDelete As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents tsbGridOutput As ToolStripButton
    Friend WithEvents tsbPrint As ToolStripButton
    Friend WithEvents tsbSelect As ToolStripButton
    Friend WithEvents tsmAdd As ToolStripMenuItem
    Friend WithEvents tsmChange As ToolStripMenuItem
    Friend WithEvents tsmInspect As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsmDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents tsmGridOutput As ToolStripMenuItem
    Friend WithEvents tsmPrint As ToolStripMenuItem
    Friend WithEvents tsmSearch As ToolStripMenuItem

#Region "Class variables"

    ''' <summary>
    ''' Friend access lets other classes in the same assembly read and set this node.
    ''' </summary>
    Friend LastNode As TreeNode
    Private _LinkNodes() As LinkNode

    'Wizard
    Private _CurrNodeText As String
    'General
    Private _EmployeeIcon As Image
    Private _MouseUpPending As Boolean
    Private _SSManager As TELTANORStatusStripManager
    Private tspStatus As ToolStripProgressBar

    'Local
    Private _ignoreRecentlyViewedEmployeeComboSelection As Boolean

    Private _myAppSettingsMgr As ApplicationSettingsManager
    Private _mySLO As SerializedObjectSaver

    Private _SaveBytes() As Byte
    Private _SaveBytesG() As Byte
    Private _SaveBytesD() As Byte
    Private _SaveBytesU() As Byte

    Private _GPP2PTG As UserSecurityManager.USERSEC_GPP2TG
    Private _GPP2PDTREC As UserSecurityManager.USERSEC_GPP2PTD_N_REC
    Private _CanChangeDistrictSettings As Boolean
    Private _FocusOnTxtName As Boolean
    Private _IsProcessing As Boolean
    Private _invokedByGridDoubleClick As Boolean
    Private _invokedByDropdownSelection As Boolean
    Private _SelectionID As String
    Private _XferRec As PAYROLL_ENC


    ''' <summary>
    ''' These three constants hold the distinct values 0, 1 and 2, and any code that tells the cases
    ''' apart relies on them staying different.
    ''' </summary>
    Private Const TAB_SSN As Integer = 0
    Private Const TAB_EXTREF As Integer = 1
    Private Const TAB_NAME As Integer = 2
#End Region
End Class
