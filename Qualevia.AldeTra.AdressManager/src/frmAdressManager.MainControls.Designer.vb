Partial Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Friend WithEvents C1Ribbon1 As C1.Win.C1Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.C1Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.C1Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat1 As C1.Win.C1Ribbon.RibbonQat
    Friend WithEvents C1StatusBar As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents splitLeftRight As System.Windows.Forms.SplitContainer
    Friend WithEvents splitTop As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripTextBoxSuchen As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButtonWeiterSuchen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSuchen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents splitLetterPanel As System.Windows.Forms.SplitContainer
    Friend WithEvents LetterPanel As C1.Win.C1Command.C1DockingTab
    Friend WithEvents splitGridEdit As System.Windows.Forms.SplitContainer
    Friend WithEvents MyBechFlex As Qualevia.AldeTra.Allgemein.BechFlex.BechFlex
    Friend WithEvents splitEdit As System.Windows.Forms.SplitContainer
    Friend WithEvents TabEdit As C1.Win.C1Command.C1DockingTab
    Friend WithEvents TabPageZusAngaben As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPageSB As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPageKategorien As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents splitSortFilter As System.Windows.Forms.SplitContainer
    Friend WithEvents KatView1 As Components.KatView.KatView
    Friend WithEvents FilterTree1 As Components.AdrFilt.FilterTree
    Friend WithEvents MultiSortEdit1 As MultiSortEdit
    Friend WithEvents menuBtn_NewDB As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents menuBtn_OpenDB As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents menuBtn_OpenOrigDB As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator1 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents menuBtn_SaveAddresses As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents menuBtn_DeleteAddressFile As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator2 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents menuBtn_Print As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents menuBtn_PreviewQuickPrint As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonTab1 As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents RibbonGroup1 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonButton_NewAddress As C1.Win.C1Ribbon.RibbonButton
End Class
