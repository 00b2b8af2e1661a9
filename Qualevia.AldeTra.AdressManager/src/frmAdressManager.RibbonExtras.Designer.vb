Partial Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Friend WithEvents RibbonButton_MehrfachAuswEntfernen As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_MehrfachAuswSuchKZ As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_SelectAll As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonMenu6 As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents RibbonButton_Rot As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_Gruen As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_Blau As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_Gelb As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_Orange As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_DeleteColor As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonGroup11 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonGroup12 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonGroup13 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonButtonAuftragssumme_Projekte As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonGroup14 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonGroup15 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonToggleButton_ADRview As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents RibbonToggleButton_SBview As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents RibbonToggleButton_COMPLETEview As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents RibbonGroup16 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonMenuBtn_Datensicherung As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonMenuBtn_RuecklesenDatensicherung As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonMenuBtn_DatenbankRepair As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonMenuBtn_SperrkennzeichenLoeschen As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonMenuBtn_AdressNrReorg As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonGroup17 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonMenuBtn_Import As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonGroup18 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonGroup19 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonGroup20 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonMenuBtn_ExportCopy As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonMenuBtn_Import_AS_Data As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonMenuBtn_AdressübernahmeOutlook As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonMenuBtn_AdressübernahmeOutlookALL As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonCheckBox_AutoAbgleich As C1.Win.C1Ribbon.RibbonCheckBox
    Friend WithEvents RibbonGroup3 As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonButton_Drucken As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_VorschauSchnelldruck As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_Schnelldruck As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator3 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents RibbonMenu5 As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents RibbonButton_SendMailAdresse As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_SendMailSachbearbeiter As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton_VorgabenAktual As C1.Win.C1Ribbon.RibbonButton
End Class
