Partial Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Friend WithEvents cmbPLZ As C1.Win.C1List.C1Combo
    Friend WithEvents cmbOrt As C1.Win.C1List.C1Combo
    Friend WithEvents cBox_Bank As C1.Win.C1List.C1Combo
    Friend WithEvents cBox_BLZ As C1.Win.C1List.C1Combo
    Friend WithEvents cBox_Briefanrede As C1.Win.C1List.C1Combo
    Friend WithEvents cmbBezeichnung As C1.Win.C1List.C1Combo
    Friend WithEvents cmbSKZ1 As C1.Win.C1List.C1Combo
    Friend WithEvents cmbSKZ2 As C1.Win.C1List.C1Combo
    Friend WithEvents cmbSKZ4 As C1.Win.C1List.C1Combo
    Friend WithEvents cmbSKZ3 As C1.Win.C1List.C1Combo
    Friend WithEvents TabPageZusAdresse As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents ImlFlex As System.Windows.Forms.ImageList
    Friend WithEvents RibbonTab2 As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents RibbonTab3 As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents RibbonTab4 As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents RibbonTab5 As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents RibbonGroup8 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonMenu1 As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents RibbonButton_NeueDB As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_OpenDB As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_OpenOrigDB As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton4 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_AdressenSpeichernUnter As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_Einfuegen As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_DeleteRecord As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonGroup10 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonMenu2 As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents RibbonMenu3 As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents RibbonButton_SBneu As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_SBloeschen As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_ZusAdrNeu As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_ZusAdrDelete As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_SBbearbeiten As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_ZusAdrWork As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonMenu4 As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents RibbonButton_MehrfachauswahlKategorien As C1.Win.C1Ribbon.RibbonButton
End Class
