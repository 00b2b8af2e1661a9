Imports C1.Win.C1Command

Partial Class frmAdressManager
	Inherits C1.Win.C1Ribbon.C1RibbonForm
	
	Friend WithEvents RibbonGroup6 As C1.Win.C1Ribbon.RibbonGroup
	Friend WithEvents RibbonGroup4 As C1.Win.C1Ribbon.RibbonGroup
	Friend WithEvents RibbonButton5 As C1.Win.C1Ribbon.RibbonButton
	Friend WithEvents RibbonButtonSuchen As C1.Win.C1Ribbon.RibbonButton
	Friend WithEvents RibbonGroup7 As C1.Win.C1Ribbon.RibbonGroup
	Friend WithEvents RibbonButton_MoveFirst_Record As C1.Win.C1Ribbon.RibbonButton
	Friend WithEvents RibbonButton_MovePrevious_Record As C1.Win.C1Ribbon.RibbonButton
	Friend WithEvents RibbonButton_MoveNext_Record As C1.Win.C1Ribbon.RibbonButton
	Friend WithEvents RibbonButton_MoveLast_Record As C1.Win.C1Ribbon.RibbonButton
	Friend WithEvents RibbonGroup2 As C1.Win.C1Ribbon.RibbonGroup
	Friend WithEvents RibbonButtonLV_Uebersicht_Adresse As C1.Win.C1Ribbon.RibbonButton
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents tBox_Hinweis As System.Windows.Forms.TextBox
	Friend WithEvents Label37 As System.Windows.Forms.Label
	Friend WithEvents Label36 As System.Windows.Forms.Label
	Friend WithEvents Label35 As System.Windows.Forms.Label
	Friend WithEvents PanelZusAng As System.Windows.Forms.Panel
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Friend WithEvents tBox_SteuerNR As System.Windows.Forms.TextBox
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents checkBox_Einzugsermaechtigung As System.Windows.Forms.CheckBox
	Friend WithEvents tBox_KTONR As System.Windows.Forms.TextBox
	Friend WithEvents Label34 As System.Windows.Forms.Label
	Friend WithEvents Label33 As System.Windows.Forms.Label
	Friend WithEvents Label32 As System.Windows.Forms.Label
	Friend WithEvents TabPageKontakt As C1.Win.C1Command.C1DockingTabPage
	Friend WithEvents PanelAK As System.Windows.Forms.Panel
	Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
	Friend WithEvents Label22 As System.Windows.Forms.Label
	Friend WithEvents TextBoxStrasse As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxName2 As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxName1 As System.Windows.Forms.TextBox
	Friend WithEvents Label21 As System.Windows.Forms.Label
	Friend WithEvents Label20 As System.Windows.Forms.Label
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents Label18 As System.Windows.Forms.Label
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
	Friend WithEvents Label29 As System.Windows.Forms.Label
	Friend WithEvents Label28 As System.Windows.Forms.Label
	Friend WithEvents Label27 As System.Windows.Forms.Label
	Friend WithEvents Label26 As System.Windows.Forms.Label
	Friend WithEvents Label25 As System.Windows.Forms.Label
	Friend WithEvents Label24 As System.Windows.Forms.Label
	Friend WithEvents Label23 As System.Windows.Forms.Label
	Friend WithEvents TextBoxInternet As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxEmail As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxMobil As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxTelefax As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxTelefon2 As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxTelefon1 As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxAnspr As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxAdrNr As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxSuchname As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxKundenNr As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
	Friend WithEvents Label30 As System.Windows.Forms.Label
	Friend WithEvents Label38 As System.Windows.Forms.Label
	Friend WithEvents Label31 As System.Windows.Forms.Label
	Friend WithEvents Label42 As System.Windows.Forms.Label
	Friend WithEvents Label41 As System.Windows.Forms.Label
	Friend WithEvents Label40 As System.Windows.Forms.Label
	Friend WithEvents Label39 As System.Windows.Forms.Label

End Class
