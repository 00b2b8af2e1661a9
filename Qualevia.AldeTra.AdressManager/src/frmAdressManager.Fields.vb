Option Strict On
Option Explicit On 

Imports bp_Runtime.bp_Runtime
Imports bp_Runtime.Tool
Imports C1.Win.C1Input
Imports BpAsImportHelper
Imports bp_Adressen_Import
Imports bp_Etikettendruck
Imports BpAsImportInterop
Imports bp_Outlook
Imports bp_runtime
Imports bp_Runtime.Language
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports System.Reflection
Imports bp_GetMailAddress
Imports C1.Common.DragDropHelper
Imports System.Threading
Imports bp_AdressLtFilter
Imports System.Drawing.Drawing2D

''' <summary>
''' Description: Dies ist die Hauptklasse des Projektes Adressenverwaltung
''' </summary>
''' <remarks>Anwendung auch in AVA und KoPla verwendet</remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Dragcursor-animation"
    ''' <summary>
    ''' All four fields start as False or Nothing for every new form instance. Drag state is never
    ''' shared between two open windows.
    ''' </summary>
    Private bDragSource As Boolean
    Private bIsValidCopy As Boolean
    Private bDragDropCursorActive As Boolean
    Private sGUID As String
#End Region

#Region "Search in Data"
    ''' <summary>
    ''' A class-level Dim is Private. Because the index lives on the form instance rather than in a
    ''' method, it keeps its value between searches. It starts at 0.
    ''' </summary>
    Dim iSearchInDataIndex As Integer
#End Region

    ''' <summary>
    ''' This is the designer-owned container for non-visual components, so they can be released
    ''' together when the form is disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmbZBIC As C1.Win.C1List.C1Combo
    ''' <summary>
    ''' These are four separate ucIBAN instances. State set on one of them is not visible in the
    ''' others.
    ''' </summary>
    Friend WithEvents UcIBAN1 As ucIBAN
    Friend WithEvents UcIBANPruef As ucIBAN
    Friend WithEvents UcZIBANpruef As ucIBAN
    Friend WithEvents UcZIBAN1 As ucIBAN
    Friend WithEvents lb_Akt_SB_ID As System.Windows.Forms.Label
    Friend WithEvents RibbonButton_ZusAnschriftKopieren As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents cmbLand As C1.Win.C1List.C1Combo
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents cmbZLand As C1.Win.C1List.C1Combo
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents cmbSB_Land As C1.Win.C1List.C1Combo
    Friend WithEvents ButtonAnschriftDialTel2 As System.Windows.Forms.Button
    Friend WithEvents ButtonAnschriftDialTel1 As System.Windows.Forms.Button
    Friend WithEvents ButtonSachDialTel2 As System.Windows.Forms.Button
    Friend WithEvents ButtonSachDialTel1 As System.Windows.Forms.Button
    Friend WithEvents ButtonZusatzDialTel1 As System.Windows.Forms.Button
    Friend WithEvents ButtonZusatzDialTel2 As System.Windows.Forms.Button
    Friend WithEvents ButtonAnschriftDialMobil As System.Windows.Forms.Button
    Friend WithEvents ButtonSachDialMobil As System.Windows.Forms.Button
    Friend WithEvents ButtonZusatzDialMobil As System.Windows.Forms.Button
    Friend WithEvents RibbonBottomToolBar1 As C1.Win.C1Ribbon.RibbonBottomToolBar
    Friend WithEvents C1ThemeController1 As C1.Win.C1Themes.C1ThemeController
    Friend WithEvents RibbonTopToolBar1 As C1.Win.C1Ribbon.RibbonTopToolBar

#Region "Langtext - Handling"
    ''' <summary>
    ''' These hosts are Protected, so derived forms can reach them. They are not WithEvents, so no
    ''' Handles clause can bind to their events, and handlers must be attached with AddHandler.
    ''' </summary>
    Protected briteRo_LangTXT As ctrlHeHost
    Protected briteRo_ZusAdr As ctrlHeHost

    'public Splashscreen - for Access from Module, should be filled from Application-Startup
    Public MySplashScreen As System.Windows.Forms.Form

    ''' <summary>
    ''' Signalisiert, ob in den Langtexten Änderungen vorgenommen wurden
    ''' </summary>
    Private bLangtextModified As Boolean

    ''' <summary>
    ''' Signalisiert, ob in den Langtexten der Zusatzadresse Änderungen vorgenommen wurden
    ''' </summary>
    Private bZusAdrLangtextModified As Boolean

    ''' <summary>
    ''' Merkt zu welcher AdressID der unmodifizierte Langtext gehört
    ''' </summary>
    Private lAdrIdChangedLT As Long

    ''' <summary>
    ''' Merkt zu welcher Zusatzadress-AdressID der unmodifizierte Langtext gehört
    ''' </summary>
    Private lZusAdrIdChangedLT As Long
#End Region

#Region "ContextMenus"

    ''' <summary>
    ''' The default String comparer matches keys case-sensitively. Reading a missing key through the
    ''' indexer throws KeyNotFoundException, while TryGetValue does not. Adding a key that already
    ''' exists throws ArgumentException. The field stays Nothing until a Dictionary is created.
    ''' </summary>
    Private dictCtxMenus As Dictionary(Of String, System.Windows.Forms.ToolStripMenuItem)
#End Region


    ''' <summary>
    ''' All six strings start as Nothing. VB's = operator treats Nothing and "" as equal, but Is
    ''' Nothing, .Length and .Equals do not. Mixing these tests gives different results for an unset
    ''' value.
    ''' </summary>
    Private strfFillTextBox, strfModulkennung, strfAdressID, strfDatabasePath, strfViewMode, strfSBIDwanted As String
    Private strfCaption As String

    ''' <summary>
    ''' This array is Nothing until a langtext snapshot is stored, and the next line is the same for
    ''' the additional address. Reading .Length or comparing bytes before then throws
    ''' NullReferenceException, so test Is Nothing first.
    ''' </summary>
    Private bA_LangtextUnmodified() As Byte
    Private bA_ZusAdr_LangtextUnmodified() As Byte

    Private clsPost As bp_Runtime.bp_Post
    Private clsClip As bp_Runtime.bp_Clip
    ''' <summary>
    ''' adrID and ZusAdrID are Integer, but the langtext owner IDs are Long. Comparing the two
    ''' widens implicitly. Copying a Long back into these fields needs CInt under Option Strict,
    ''' which throws OverflowException outside the Integer range. Both fields start at 0.
    ''' </summary>
    Private adrID, ZusAdrID As Integer
    Private lastSortName As String
    Private bFlex_Filter As Boolean
    ''' <summary>
    ''' This value is 0 until it is assigned.
    ''' </summary>
    Private lDefaultFieldForSearchName As Integer

    'Panelbreite vom aufklappbaren Panel (ZusAdr /LangTextZus) merken
    Private MerkPanelZusWidth, MerkPanelLangTextZusWidth As Integer

    'Status, ob Form bereits mindestens 1x OnActivate durchlaufen hat
    Private bWasActivated As Boolean

    'Formate oben und Labels
    Private GDIFaktor As Single

    'Flex Start-Edit
    Private sFlexStartEditText As String

    ''' <summary>
    ''' This array is Nothing until it is assigned. For Each or UBound on it before then throws, so
    ''' an empty selection needs either an empty array or a Nothing check.
    ''' </summary>
    Private merkSelectedRows() As Integer

End Class
