' Holds the designer-managed half of frmProjTree: the WithEvents control fields, the state fields
' the rest of the partial class works with, and the cleanup of the component container on dispose.
' Several state fields get their defaults from ModBpIniNET.Bechwin_Eintrag as the instance is
' built, before New runs InitializeComponent. Option Strict Off is what lets those results be
' assigned to Boolean fields without an explicit conversion.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb
Imports Qualevia.Allgemein.BPSearchDialogNET
Imports Qualevia.Allgemein.BPSearchDialogNET.clsSearchCriteria
Imports Qualevia.AldeTra.BP_clsAppNET
Imports Qualevia.AldeTra.BPCoreLibNET

Imports BPStrukturIdReturnNET

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProjTree

    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls Friend WithEvents lets Handles clauses elsewhere in the class bind to
    ''' each control once InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents TreeAuswahl As System.Windows.Forms.TreeView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonTakeOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents NeuToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ÖffnenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SpeichernToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DruckenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AusschneidenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents KopierenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents EinfügenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HilfeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButtonSearch As ToolStripButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cmbProFilter As ComboBox
    Friend WithEvents btnProFilter As Button
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblHutStrukturBez As Label
    Friend WithEvents btnDelStrukturfilter As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents imlBtnProFilter As ImageList
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButtonNeueHierarchie As ToolStripButton
    Friend WithEvents ToolStripButtonNeueUnterhierarchie As ToolStripButton
    Friend WithEvents ToolStripButtonLoescheHierarchie As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents chkShowStruktur As CheckBox

    Dim mvarStartmenueKonstante As Integer = 0
    Dim mvarOutAufrufparameter As String = ""
    ''' <summary>
    ''' The last argument -1 becomes True when converted to Boolean, and whatever Bechwin_Eintrag
    ''' returns is narrowed to Boolean implicitly.
    ''' </summary>
    Dim mvarInShowUnassignedProjekts As Boolean = ModBpIniNET.Bechwin_Eintrag("Projektverwaltung", "ShowUnassignedProjects", -1)
    Dim mvarInIsStudent As Boolean = False
    ''' <summary>
    ''' The setting is inverted here: a result of 0 gives CBool False and so True for this field,
    ''' meaning closed projects are shown, while any nonzero result sets it to False.
    ''' </summary>
    Dim mvarInShowGeschlosseneProjekte As Boolean = Not CBool(ModBpIniNET.Bechwin_Eintrag("Projektfilter", "NurAktivStatus", 0))
    Dim mvarInProNrFilter As String = ""
    Dim mvarInStrukturIDFilter As Integer = -1
    Dim mvarInProjektIdToPositionTo As Integer = 0
    ''' <summary>
    ''' Like the unassigned-projects flag, this takes its default from Bechwin_Eintrag with -1 as
    ''' the last argument and is narrowed to Boolean implicitly.
    ''' </summary>
    Dim mvarShowStruktur As Boolean = ModBpIniNET.Bechwin_Eintrag("ProjektTree", "ShowStruktur", -1)
    Dim comeFromLoad As Boolean = False
    Dim mvarInMaxAnzProjs As Integer = 0
    Dim treeColumnInGrid As Integer = 0
    Dim archivID As Integer = 0

    ' Um zu wissen, welchen TypAntwort ich befülle.
    Dim whatKindOfTree As Int32 = 0
    ''' <summary>
    ''' The four tree kinds are distinct tags compared against whatKindOfTree, whose starting value
    ''' 0 matches none of them.
    ''' </summary>
    Const TREE_PROJEKTE_ONLY As Int32 = 200
    Const TREE_PROJEKTE_MIT_KPL As Int32 = 300
    Const TREE_PROJEKTE_MIT_RB As Int32 = 400
    Const TREE_PROJEKTE_MIT_LV As Int32 = 500

    ''' <summary>
    ''' Because the field is WithEvents, any handler declared with Handles on it only receives
    ''' events once a clsBPSearch instance is assigned here, and stops receiving them when the field
    ''' is set back to Nothing.
    ''' </summary>
    Private WithEvents _SearchDialog As clsBPSearch = Nothing

    Private mvarInFormPosX As Integer = 0
    Private mvarInFormPosY As Integer = 0
    Private mvarInFormHeight As Integer = 0
    Private mvarInFormWidth As Integer = 0

    Private _RowDisplayHeight As Integer = 17
    Private _RowDisplayHeightZA As Integer = 15

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if disposing the
        ' component container throws. The container is only disposed when disposing is True, and
        ' the Nothing check guards against a container that was never created.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
