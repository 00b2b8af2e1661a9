Imports System.ComponentModel

Partial Public Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Private Sub InitializeComponentPart2()
        Dim resources As ComponentResourceManager = New ComponentResourceManager(GetType(frmAdressManager))
        Me.RibbonButton_AnschriftKopieren.Text = "Anschrift kopieren"
        Me.RibbonButton_SBAnschriftKopieren.Name = "RibbonButton_SBAnschriftKopieren"
        Me.RibbonButton_SBAnschriftKopieren.SmallImage = CType(resources.GetObject("RibbonButton_SBAnschriftKopieren.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_SBAnschriftKopieren.Text = "SB Anschrift kopieren"
        Me.RibbonButton_ZusAnschriftKopieren.Name = "RibbonButton_ZusAnschriftKopieren"
        Me.RibbonButton_ZusAnschriftKopieren.SmallImage = CType(resources.GetObject("RibbonButton_ZusAnschriftKopieren.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_ZusAnschriftKopieren.Text = "Zusatzadresse kopieren"
        Me.RibbonButton_Einfuegen.Name = "RibbonButton_Einfuegen"
        Me.RibbonButton_Einfuegen.SmallImage = CType(resources.GetObject("RibbonButton_Einfuegen.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_Einfuegen.Text = "Einfügen"
        Me.RibbonButton_Einfuegen.ToolTip = "Einfügen"
        Me.RibbonButton_DeleteRecord.Name = "RibbonButton_DeleteRecord"
        Me.RibbonButton_DeleteRecord.SmallImage = CType(resources.GetObject("RibbonButton_DeleteRecord.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_DeleteRecord.Text = "Löschen"
        Me.RibbonButton_DeleteRecord.ToolTip = "Löschen"
        Me.RibbonMenu4.Items.Add(Me.RibbonButton_MehrfachauswahlKategorien)
        Me.RibbonMenu4.Items.Add(Me.RibbonButton_MehrfachAuswEntfernen)
        Me.RibbonMenu4.Items.Add(Me.RibbonButton_MehrfachAuswSuchKZ)
        Me.RibbonMenu4.Items.Add(Me.RibbonButton_SelectAll)
        Me.RibbonMenu4.Items.Add(Me.RibbonMenu6)
        Me.RibbonMenu4.LargeImage = CType(resources.GetObject("RibbonMenu4.LargeImage"), System.Drawing.Image)
        Me.RibbonMenu4.Name = "RibbonMenu4"
        Me.RibbonMenu4.Text = "Zuordnung"
        Me.RibbonButton_MehrfachauswahlKategorien.Name = "RibbonButton_MehrfachauswahlKategorien"
        Me.RibbonButton_MehrfachauswahlKategorien.SmallImage = CType(resources.GetObject("RibbonButton_MehrfachauswahlKategorien.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_MehrfachauswahlKategorien.Text = "Mehrfachauswahl Kategorie zuordnen"
        Me.RibbonButton_MehrfachAuswEntfernen.Name = "RibbonButton_MehrfachAuswEntfernen"
        Me.RibbonButton_MehrfachAuswEntfernen.SmallImage = CType(resources.GetObject("RibbonButton_MehrfachAuswEntfernen.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_MehrfachAuswEntfernen.Text = "Mehrfachauswahl Kategorie entfernen"
        Me.RibbonButton_MehrfachAuswSuchKZ.Name = "RibbonButton_MehrfachAuswSuchKZ"
        Me.RibbonButton_MehrfachAuswSuchKZ.SmallImage = CType(resources.GetObject("RibbonButton_MehrfachAuswSuchKZ.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_MehrfachAuswSuchKZ.Text = "Mehrfachauswahl Suchkennzeichen"
        Me.RibbonButton_SelectAll.Name = "RibbonButton_SelectAll"
        Me.RibbonButton_SelectAll.SmallImage = CType(resources.GetObject("RibbonButton_SelectAll.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_SelectAll.Text = "Alle Adressen markieren"
        Me.RibbonMenu6.Items.Add(Me.RibbonButton_Rot)
        Me.RibbonMenu6.Items.Add(Me.RibbonButton_Gelb)
        Me.RibbonMenu6.Items.Add(Me.RibbonButton_Gruen)
        Me.RibbonMenu6.Items.Add(Me.RibbonButton_Blau)
        Me.RibbonMenu6.Items.Add(Me.RibbonButton_Orange)
        Me.RibbonMenu6.Items.Add(Me.RibbonButton_DeleteColor)
        Me.RibbonMenu6.Name = "RibbonMenu6"
        Me.RibbonMenu6.SmallImage = CType(resources.GetObject("RibbonMenu6.SmallImage"), System.Drawing.Image)
        Me.RibbonMenu6.Text = "Farbmerker setzen für markierte Adressen"
        Me.RibbonButton_Rot.Name = "RibbonButton_Rot"
        Me.RibbonButton_Rot.SmallImage = CType(resources.GetObject("RibbonButton_Rot.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_Rot.Text = "Rot"
        Me.RibbonButton_Gelb.Name = "RibbonButton_Gelb"
        Me.RibbonButton_Gelb.SmallImage = CType(resources.GetObject("RibbonButton_Gelb.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_Gelb.Text = "Gelb"
        Me.RibbonButton_Gruen.Name = "RibbonButton_Gruen"
        Me.RibbonButton_Gruen.SmallImage = CType(resources.GetObject("RibbonButton_Gruen.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_Gruen.Text = "Grün"
        Me.RibbonButton_Blau.Name = "RibbonButton_Blau"
        Me.RibbonButton_Blau.SmallImage = CType(resources.GetObject("RibbonButton_Blau.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_Blau.Text = "Blau"
        Me.RibbonButton_Orange.Name = "RibbonButton_Orange"
        Me.RibbonButton_Orange.SmallImage = CType(resources.GetObject("RibbonButton_Orange.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_Orange.Text = "Orange"
        Me.RibbonButton_DeleteColor.Name = "RibbonButton_DeleteColor"
        Me.RibbonButton_DeleteColor.SmallImage = CType(resources.GetObject("RibbonButton_DeleteColor.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_DeleteColor.Text = "Farbmarkierung löschen"
        Me.RibbonGroup10.Items.Add(Me.RibbonMenu2)
        Me.RibbonGroup10.Name = "RibbonGroup10"
        Me.RibbonGroup10.Text = "Sachbearbeiter"
        Me.RibbonMenu2.Items.Add(Me.RibbonButton_SBneu)
        Me.RibbonMenu2.Items.Add(Me.RibbonButton_SBloeschen)
        Me.RibbonMenu2.Items.Add(Me.RibbonButton_SBbearbeiten)
        Me.RibbonMenu2.Items.Add(Me.RibbonButton_SBView)
        Me.RibbonMenu2.LargeImage = CType(resources.GetObject("RibbonMenu2.LargeImage"), System.Drawing.Image)
        Me.RibbonMenu2.Name = "RibbonMenu2"
        Me.RibbonMenu2.Text = "Sachbearbeiter"
        Me.RibbonButton_SBneu.Name = "RibbonButton_SBneu"
        Me.RibbonButton_SBneu.SmallImage = CType(resources.GetObject("RibbonButton_SBneu.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_SBneu.Text = "Neuer Sachbearbeiter"
        Me.RibbonButton_SBloeschen.Name = "RibbonButton_SBloeschen"
        Me.RibbonButton_SBloeschen.SmallImage = CType(resources.GetObject("RibbonButton_SBloeschen.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_SBloeschen.Text = "Sachbearbeiter löschen"
        Me.RibbonButton_SBbearbeiten.Name = "RibbonButton_SBbearbeiten"
        Me.RibbonButton_SBbearbeiten.SmallImage = CType(resources.GetObject("RibbonButton_SBbearbeiten.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_SBbearbeiten.Text = "Sachbearbeiter bearbeiten"
        Me.RibbonButton_SBView.Name = "RibbonButton_SBView"
        Me.RibbonButton_SBView.SmallImage = CType(resources.GetObject("RibbonButton_SBView.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_SBView.Text = "Sachbearbeiteransicht laden"
        Me.RibbonButton_SBView.Visible = False
        Me.RibbonGroup6.Items.Add(Me.RibbonMenu3)
        Me.RibbonGroup6.Name = "RibbonGroup6"
        Me.RibbonGroup6.Text = "Zusatzadressen"
        Me.RibbonMenu3.Items.Add(Me.RibbonButton_ZusAdrNeu)
        Me.RibbonMenu3.Items.Add(Me.RibbonButton_ZusAdrDelete)
        Me.RibbonMenu3.Items.Add(Me.RibbonButton_ZusAdrWork)
        Me.RibbonMenu3.LargeImage = CType(resources.GetObject("RibbonMenu3.LargeImage"), System.Drawing.Image)
        Me.RibbonMenu3.Name = "RibbonMenu3"
        Me.RibbonMenu3.Text = "Zusatzadressen"
        Me.RibbonButton_ZusAdrNeu.Name = "RibbonButton_ZusAdrNeu"
        Me.RibbonButton_ZusAdrNeu.SmallImage = CType(resources.GetObject("RibbonButton_ZusAdrNeu.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_ZusAdrNeu.Text = "Neue Zusatzadresse"
        Me.RibbonButton_ZusAdrDelete.Name = "RibbonButton_ZusAdrDelete"
        Me.RibbonButton_ZusAdrDelete.SmallImage = CType(resources.GetObject("RibbonButton_ZusAdrDelete.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_ZusAdrDelete.Text = "Zusatzadresse löschen"
        Me.RibbonButton_ZusAdrWork.Name = "RibbonButton_ZusAdrWork"
        Me.RibbonButton_ZusAdrWork.SmallImage = CType(resources.GetObject("RibbonButton_ZusAdrWork.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_ZusAdrWork.Text = "Zusatzadresse bearbeiten"
        Me.RibbonGroup4.Items.Add(Me.RibbonButton5)
        Me.RibbonGroup4.Items.Add(Me.RibbonButtonSuchen)
        Me.RibbonGroup4.Name = "RibbonGroup4"
        Me.RibbonGroup4.Text = "Suchen"
        Me.RibbonGroup4.Visible = False
        Me.RibbonButton5.Name = "RibbonButton5"
        Me.RibbonButton5.SmallImage = CType(resources.GetObject("RibbonButton5.SmallImage"), System.Drawing.Image)
        Me.RibbonButton5.Text = "Weitersuchen"
        Me.RibbonButton5.Visible = False
        Me.RibbonButtonSuchen.Name = "RibbonButtonSuchen"
        Me.RibbonButtonSuchen.SmallImage = CType(resources.GetObject("RibbonButtonSuchen.SmallImage"), System.Drawing.Image)
        Me.RibbonButtonSuchen.Text = "Erweitere Suche"
        Me.RibbonButtonSuchen.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        Me.RibbonGroup7.Items.Add(Me.RibbonButton_MoveFirst_Record)
        Me.RibbonGroup7.Items.Add(Me.RibbonButton_MovePrevious_Record)
        Me.RibbonGroup7.Items.Add(Me.RibbonButton_MoveNext_Record)
        Me.RibbonGroup7.Items.Add(Me.RibbonButton_MoveLast_Record)
        Me.RibbonGroup7.Items.Add(Me.RibbonButton_Speichern)
        Me.RibbonGroup7.Name = "RibbonGroup7"
        Me.RibbonGroup7.Text = "Datensatz"
        Me.RibbonButton_MoveFirst_Record.Name = "RibbonButton_MoveFirst_Record"
        Me.RibbonButton_MoveFirst_Record.SmallImage = CType(resources.GetObject("RibbonButton_MoveFirst_Record.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_MoveFirst_Record.Text = "Anfang"
        Me.RibbonButton_MoveFirst_Record.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        Me.RibbonButton_MovePrevious_Record.Name = "RibbonButton_MovePrevious_Record"
        Me.RibbonButton_MovePrevious_Record.SmallImage = CType(resources.GetObject("RibbonButton_MovePrevious_Record.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_MovePrevious_Record.Text = "Vorheriger"
        Me.RibbonButton_MovePrevious_Record.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        Me.RibbonButton_MoveNext_Record.Name = "RibbonButton_MoveNext_Record"
        Me.RibbonButton_MoveNext_Record.SmallImage = CType(resources.GetObject("RibbonButton_MoveNext_Record.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_MoveNext_Record.Text = "Nächster"
        Me.RibbonButton_MoveNext_Record.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        Me.RibbonButton_MoveLast_Record.Name = "RibbonButton_MoveLast_Record"
        Me.RibbonButton_MoveLast_Record.SmallImage = CType(resources.GetObject("RibbonButton_MoveLast_Record.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_MoveLast_Record.Text = "Ende"
        Me.RibbonButton_MoveLast_Record.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageBeforeText
        Me.RibbonButton_Speichern.Name = "RibbonButton_Speichern"
        Me.RibbonButton_Speichern.SmallImage = CType(resources.GetObject("RibbonButton_Speichern.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_Speichern.Text = "Speichern"
        Me.RibbonGroup2.Items.Add(Me.RibbonButtonLV_Uebersicht_Adresse)
        Me.RibbonGroup2.Name = "RibbonGroup2"
        Me.RibbonGroup2.Text = "Info"
        Me.RibbonButtonLV_Uebersicht_Adresse.LargeImage = CType(resources.GetObject("RibbonButtonLV_Uebersicht_Adresse.LargeImage"), System.Drawing.Image)
        Me.RibbonButtonLV_Uebersicht_Adresse.Name = "RibbonButtonLV_Uebersicht_Adresse"
        Me.RibbonButtonLV_Uebersicht_Adresse.Text = "LV-Übersicht zur Adresse"
        Me.RibbonGroup3.Items.Add(Me.RibbonButton_Drucken)
        Me.RibbonGroup3.Items.Add(Me.RibbonButton_VorschauSchnelldruck)
        Me.RibbonGroup3.Items.Add(Me.RibbonButton_Schnelldruck)
        Me.RibbonGroup3.Items.Add(Me.RibbonSeparator3)
        Me.RibbonGroup3.Items.Add(Me.RibbonMenu5)
        Me.RibbonGroup3.Name = "RibbonGroup3"
        Me.RibbonGroup3.Text = "Reports"
        Me.RibbonButton_Drucken.Name = "RibbonButton_Drucken"
        Me.RibbonButton_Drucken.SmallImage = CType(resources.GetObject("RibbonButton_Drucken.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_Drucken.Text = "Drucken"
        Me.RibbonButton_VorschauSchnelldruck.Name = "RibbonButton_VorschauSchnelldruck"
        Me.RibbonButton_VorschauSchnelldruck.SmallImage = CType(resources.GetObject("RibbonButton_VorschauSchnelldruck.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_VorschauSchnelldruck.Text = "Vorschau Schnelldruck"
        Me.RibbonButton_Schnelldruck.Name = "RibbonButton_Schnelldruck"
        Me.RibbonButton_Schnelldruck.SmallImage = CType(resources.GetObject("RibbonButton_Schnelldruck.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_Schnelldruck.Text = "Schnelldruck"
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        Me.RibbonMenu5.Items.Add(Me.RibbonButton_SendMailAdresse)
        Me.RibbonMenu5.Items.Add(Me.RibbonButton_SendMailSachbearbeiter)
        Me.RibbonMenu5.LargeImage = CType(resources.GetObject("RibbonMenu5.LargeImage"), System.Drawing.Image)
        Me.RibbonMenu5.Name = "RibbonMenu5"
        Me.RibbonMenu5.Text = "Sende Email an"
        Me.RibbonButton_SendMailAdresse.Name = "RibbonButton_SendMailAdresse"
        Me.RibbonButton_SendMailAdresse.SmallImage = CType(resources.GetObject("RibbonButton_SendMailAdresse.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_SendMailAdresse.Text = "Adresse"
        Me.RibbonButton_SendMailSachbearbeiter.Name = "RibbonButton_SendMailSachbearbeiter"
        Me.RibbonButton_SendMailSachbearbeiter.SmallImage = CType(resources.GetObject("RibbonButton_SendMailSachbearbeiter.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_SendMailSachbearbeiter.Text = "Sachbearbeiter"
        Me.RibbonGroup25.Items.Add(Me.RibbonButton_DummyTake)
        Me.RibbonGroup25.Items.Add(Me.RibbonButton_DummyTakeExit)
        Me.RibbonGroup25.Items.Add(Me.RibbonButton_DummyHierTree)
        Me.RibbonGroup25.Name = "RibbonGroup25"
        Me.RibbonGroup25.Text = "Group"
        Me.RibbonGroup25.Visible = False
        Me.RibbonButton_DummyTake.Name = "RibbonButton_DummyTake"
        Me.RibbonButton_DummyTake.Text = "Take"
        Me.RibbonButton_DummyTakeExit.Name = "RibbonButton_DummyTakeExit"
        Me.RibbonButton_DummyTakeExit.Text = "Take and Exit"
        Me.RibbonButton_DummyHierTree.Name = "RibbonButton_DummyHierTree"
        Me.RibbonButton_DummyHierTree.SmallImage = CType(resources.GetObject("RibbonButton_DummyHierTree.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_DummyHierTree.Text = "Sortierung/Filter anzeigen"
        Me.RibbonGroup26.Items.Add(Me.RibbonButton_FilterRaus)
        Me.RibbonGroup26.Name = "RibbonGroup26"
        Me.RibbonGroup26.Text = "Optionen"
        Me.RibbonButton_FilterRaus.Name = "RibbonButton_FilterRaus"
        Me.RibbonButton_FilterRaus.SmallImage = CType(resources.GetObject("RibbonButton_FilterRaus.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_FilterRaus.Text = "Filter ausschalten"
        Me.RibbonTab2.Groups.Add(Me.RibbonGroup11)
        Me.RibbonTab2.Groups.Add(Me.RibbonGroup12)
        Me.RibbonTab2.Groups.Add(Me.RibbonGroup13)
        Me.RibbonTab2.Groups.Add(Me.RibbonGroup14)
        Me.RibbonTab2.Name = "RibbonTab2"
        Me.RibbonTab2.Text = "Daten"
        Me.RibbonGroup11.Items.Add(Me.RibbonMenuBtn_DatenbankRepair)
        Me.RibbonGroup11.Items.Add(Me.RibbonMenuBtn_SperrkennzeichenLoeschen)
        Me.RibbonGroup11.Items.Add(Me.RibbonMenuBtn_AdressNrReorg)
        Me.RibbonGroup11.Name = "RibbonGroup11"
        Me.RibbonGroup11.Text = "Reorganisieren"
        Me.RibbonMenuBtn_DatenbankRepair.Name = "RibbonMenuBtn_DatenbankRepair"
        Me.RibbonMenuBtn_DatenbankRepair.SmallImage = CType(resources.GetObject("RibbonMenuBtn_DatenbankRepair.SmallImage"), System.Drawing.Image)
        Me.RibbonMenuBtn_DatenbankRepair.Text = "Datenbank reparieren"
        Me.RibbonMenuBtn_SperrkennzeichenLoeschen.Name = "RibbonMenuBtn_SperrkennzeichenLoeschen"
        Me.RibbonMenuBtn_SperrkennzeichenLoeschen.SmallImage = CType(resources.GetObject("RibbonMenuBtn_SperrkennzeichenLoeschen.SmallImage"), System.Drawing.Image)
        Me.RibbonMenuBtn_SperrkennzeichenLoeschen.Text = "Sperrkennzeichen löschen"
        Me.RibbonMenuBtn_SperrkennzeichenLoeschen.Visible = False
        Me.RibbonMenuBtn_AdressNrReorg.Name = "RibbonMenuBtn_AdressNrReorg"
        Me.RibbonMenuBtn_AdressNrReorg.SmallImage = CType(resources.GetObject("RibbonMenuBtn_AdressNrReorg.SmallImage"), System.Drawing.Image)
        Me.RibbonMenuBtn_AdressNrReorg.Text = "Adress-Nr. reorg."
        Me.RibbonGroup12.Items.Add(Me.RibbonButton_VorgabenAktual)
        Me.RibbonGroup12.Name = "RibbonGroup12"
        Me.RibbonGroup12.Text = "Vorgaben"
        Me.RibbonButton_VorgabenAktual.Name = "RibbonButton_VorgabenAktual"
        Me.RibbonButton_VorgabenAktual.SmallImage = CType(resources.GetObject("RibbonButton_VorgabenAktual.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_VorgabenAktual.Text = "Vorgaben aktualisieren (SKZ, Kategorien)"
        Me.RibbonGroup13.Items.Add(Me.RibbonButtonAuftragssumme_Projekte)
        Me.RibbonGroup13.Items.Add(Me.RibbonSeparator4)
        Me.RibbonGroup13.Items.Add(Me.RibbonButton_LangtextNachStichSuchen)
        Me.RibbonGroup13.Name = "RibbonGroup13"
        Me.RibbonGroup13.Text = "Info"
        Me.RibbonButtonAuftragssumme_Projekte.LargeImage = CType(resources.GetObject("RibbonButtonAuftragssumme_Projekte.LargeImage"), System.Drawing.Image)
        Me.RibbonButtonAuftragssumme_Projekte.Name = "RibbonButtonAuftragssumme_Projekte"
        Me.RibbonButtonAuftragssumme_Projekte.SmallImage = CType(resources.GetObject("RibbonButtonAuftragssumme_Projekte.SmallImage"), System.Drawing.Image)
        Me.RibbonButtonAuftragssumme_Projekte.Text = "Auftragssummen über Projekte"
        Me.RibbonSeparator4.Name = "RibbonSeparator4"
        Me.RibbonButton_LangtextNachStichSuchen.Name = "RibbonButton_LangtextNachStichSuchen"
        Me.RibbonButton_LangtextNachStichSuchen.SmallImage = CType(resources.GetObject("RibbonButton_LangtextNachStichSuchen.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_LangtextNachStichSuchen.Text = "Langtext nach Stichwörtern durchsuchen"
        Me.RibbonGroup14.Items.Add(Me.RibbonMenu7)
        Me.RibbonGroup14.Name = "RibbonGroup14"
        Me.RibbonGroup14.Text = "Optionen"
        Me.RibbonMenu7.Items.Add(Me.RibbonButton_DatenfelderEinstellen)
        Me.RibbonMenu7.Items.Add(Me.RibbonButton_Tabelleneinstellungen)
        Me.RibbonMenu7.Items.Add(Me.RibbonButton_ErweiterteOptionen)
        Me.RibbonMenu7.Items.Add(Me.RibbonButton_AutoAdrAbgleich)
        Me.RibbonMenu7.LargeImage = CType(resources.GetObject("RibbonMenu7.LargeImage"), System.Drawing.Image)
        Me.RibbonMenu7.Name = "RibbonMenu7"
        Me.RibbonMenu7.Text = "Optionen"
        Me.RibbonButton_DatenfelderEinstellen.Name = "RibbonButton_DatenfelderEinstellen"
        Me.RibbonButton_DatenfelderEinstellen.SmallImage = CType(resources.GetObject("RibbonButton_DatenfelderEinstellen.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_DatenfelderEinstellen.Text = "Datenfelder einstellen"
        Me.RibbonButton_Tabelleneinstellungen.Name = "RibbonButton_Tabelleneinstellungen"
        Me.RibbonButton_Tabelleneinstellungen.SmallImage = CType(resources.GetObject("RibbonButton_Tabelleneinstellungen.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_Tabelleneinstellungen.Text = "Tabelleneinstellungen"
        Me.RibbonButton_ErweiterteOptionen.Name = "RibbonButton_ErweiterteOptionen"
        Me.RibbonButton_ErweiterteOptionen.SmallImage = CType(resources.GetObject("RibbonButton_ErweiterteOptionen.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_ErweiterteOptionen.Text = "Erweiterte Optionen"
        Me.RibbonButton_AutoAdrAbgleich.Name = "RibbonButton_AutoAdrAbgleich"
        Me.RibbonButton_AutoAdrAbgleich.Text = "Automatischer Adressabgleich"
        Me.RibbonButton_AutoAdrAbgleich.Visible = False
        Me.RibbonTab3.Groups.Add(Me.RibbonGroup16)
        Me.RibbonTab3.Groups.Add(Me.RibbonGroup17)
        Me.RibbonTab3.Groups.Add(Me.RibbonGroup18)
        Me.RibbonTab3.Groups.Add(Me.RibbonGroup19)
        Me.RibbonTab3.Groups.Add(Me.RibbonGroup20)
        Me.RibbonTab3.Name = "RibbonTab3"
        Me.RibbonTab3.Text = "Import/Export"
        Me.RibbonGroup16.Items.Add(Me.RibbonMenuBtn_Datensicherung)
        Me.RibbonGroup16.Items.Add(Me.RibbonMenuBtn_RuecklesenDatensicherung)
        Me.RibbonGroup16.Name = "RibbonGroup16"
        Me.RibbonGroup16.Text = "Datensicherung"
        Me.RibbonMenuBtn_Datensicherung.Name = "RibbonMenuBtn_Datensicherung"
        Me.RibbonMenuBtn_Datensicherung.SmallImage = CType(resources.GetObject("RibbonMenuBtn_Datensicherung.SmallImage"), System.Drawing.Image)
        Me.RibbonMenuBtn_Datensicherung.Text = "Datensicherung"
        Me.RibbonMenuBtn_RuecklesenDatensicherung.Name = "RibbonMenuBtn_RuecklesenDatensicherung"
        Me.RibbonMenuBtn_RuecklesenDatensicherung.SmallImage = CType(resources.GetObject("RibbonMenuBtn_RuecklesenDatensicherung.SmallImage"), System.Drawing.Image)
        Me.RibbonMenuBtn_RuecklesenDatensicherung.Text = "Rücklesen Datensicherung"
        Me.RibbonGroup17.Items.Add(Me.RibbonMenuBtn_Import)
        Me.RibbonGroup17.Name = "RibbonGroup17"
        Me.RibbonGroup17.Text = "Import"
        Me.RibbonMenuBtn_Import.Name = "RibbonMenuBtn_Import"
        Me.RibbonMenuBtn_Import.SmallImage = CType(resources.GetObject("RibbonMenuBtn_Import.SmallImage"), System.Drawing.Image)
        Me.RibbonMenuBtn_Import.Text = "Importieren aus"
        Me.RibbonGroup18.Items.Add(Me.RibbonMenuBtn_Import_AS_Data)
        Me.RibbonGroup18.Name = "RibbonGroup18"
        Me.RibbonGroup18.Text = "AS Import"
        Me.RibbonMenuBtn_Import_AS_Data.LargeImage = CType(resources.GetObject("RibbonMenuBtn_Import_AS_Data.LargeImage"), System.Drawing.Image)
        Me.RibbonMenuBtn_Import_AS_Data.Name = "RibbonMenuBtn_Import_AS_Data"
        Me.RibbonMenuBtn_Import_AS_Data.Text = "AS-Daten importieren"
        Me.RibbonGroup19.Items.Add(Me.RibbonMenuBtn_AdressübernahmeOutlook)
        Me.RibbonGroup19.Items.Add(Me.RibbonMenuBtn_AdressübernahmeOutlookALL)
        Me.RibbonGroup19.Items.Add(Me.RibbonCheckBox_AutoAbgleich)
        Me.RibbonGroup19.Name = "RibbonGroup19"
        Me.RibbonGroup19.Text = "Adressen aus Outlook"
        Me.RibbonMenuBtn_AdressübernahmeOutlook.Name = "RibbonMenuBtn_AdressübernahmeOutlook"
        Me.RibbonMenuBtn_AdressübernahmeOutlook.SmallImage = CType(resources.GetObject("RibbonMenuBtn_AdressübernahmeOutlook.SmallImage"), System.Drawing.Image)
        Me.RibbonMenuBtn_AdressübernahmeOutlook.Text = "Adressenübernahme aus Outlook"
        Me.RibbonMenuBtn_AdressübernahmeOutlookALL.Name = "RibbonMenuBtn_AdressübernahmeOutlookALL"
        Me.RibbonMenuBtn_AdressübernahmeOutlookALL.SmallImage = CType(resources.GetObject("RibbonMenuBtn_AdressübernahmeOutlookALL.SmallImage"), System.Drawing.Image)
        Me.RibbonMenuBtn_AdressübernahmeOutlookALL.Text = "Alle Adressen aus Outlook (Standard) übernehmen"
        Me.RibbonCheckBox_AutoAbgleich.Name = "RibbonCheckBox_AutoAbgleich"
        Me.RibbonCheckBox_AutoAbgleich.Text = "Automatischer Abgleich"
        Me.RibbonCheckBox_AutoAbgleich.Visible = False
        Me.RibbonGroup20.Items.Add(Me.RibbonMenuBtn_ExportCopy)
        Me.RibbonGroup20.Name = "RibbonGroup20"
        Me.RibbonGroup20.Text = "Export"
        Me.RibbonMenuBtn_ExportCopy.LargeImage = CType(resources.GetObject("RibbonMenuBtn_ExportCopy.LargeImage"), System.Drawing.Image)
        Me.RibbonMenuBtn_ExportCopy.Name = "RibbonMenuBtn_ExportCopy"
        Me.RibbonMenuBtn_ExportCopy.Text = "Exportieren / Kopieren  nach"
        Me.RibbonTab4.Groups.Add(Me.RibbonGroup15)
        Me.RibbonTab4.Groups.Add(Me.RibbonGroup5)
        Me.RibbonTab4.Groups.Add(Me.RibbonGroup21)
        Me.RibbonTab4.Name = "RibbonTab4"
        Me.RibbonTab4.Text = "Ansicht"
        Me.RibbonGroup15.Items.Add(Me.RibbonToggleButton_ADRview)
        Me.RibbonGroup15.Items.Add(Me.RibbonToggleButton_SBview)
        Me.RibbonGroup15.Items.Add(Me.RibbonToggleButton_COMPLETEview)
        Me.RibbonGroup15.Name = "RibbonGroup15"
        Me.RibbonGroup15.Text = "Anzeige"
        Me.RibbonToggleButton_ADRview.LargeImage = CType(resources.GetObject("RibbonToggleButton_ADRview.LargeImage"), System.Drawing.Image)
        Me.RibbonToggleButton_ADRview.Name = "RibbonToggleButton_ADRview"
        Me.RibbonToggleButton_ADRview.Text = "Adressen"
        Me.RibbonToggleButton_SBview.LargeImage = CType(resources.GetObject("RibbonToggleButton_SBview.LargeImage"), System.Drawing.Image)
        Me.RibbonToggleButton_SBview.Name = "RibbonToggleButton_SBview"
        Me.RibbonToggleButton_SBview.SmallImage = CType(resources.GetObject("RibbonToggleButton_SBview.SmallImage"), System.Drawing.Image)
        Me.RibbonToggleButton_SBview.Text = "Sachbearbeiter"
        Me.RibbonToggleButton_COMPLETEview.LargeImage = CType(resources.GetObject("RibbonToggleButton_COMPLETEview.LargeImage"), System.Drawing.Image)
        Me.RibbonToggleButton_COMPLETEview.Name = "RibbonToggleButton_COMPLETEview"
        Me.RibbonToggleButton_COMPLETEview.SmallImage = CType(resources.GetObject("RibbonToggleButton_COMPLETEview.SmallImage"), System.Drawing.Image)
        Me.RibbonToggleButton_COMPLETEview.Text = "Komplett"
        Me.RibbonGroup5.Items.Add(Me.RibbonCheckBox_HierarchiebaumSortierung)
        Me.RibbonGroup5.Items.Add(Me.RibbonCheckBox_AdressenDetails)
        Me.RibbonGroup5.Items.Add(Me.RibbonButton_FilterAus)
        Me.RibbonGroup5.Items.Add(Me.RibbonSeparator7)
        Me.RibbonGroup5.Items.Add(Me.RibbonButton_DatenfelderStellen)
        Me.RibbonGroup5.Items.Add(Me.RibbonButton_TabellenStellen)
        Me.RibbonGroup5.Name = "RibbonGroup5"
        Me.RibbonGroup5.Text = "Optionen"
        Me.RibbonCheckBox_HierarchiebaumSortierung.Checked = True
        Me.RibbonCheckBox_HierarchiebaumSortierung.Name = "RibbonCheckBox_HierarchiebaumSortierung"
        Me.RibbonCheckBox_HierarchiebaumSortierung.SelectableInListItem = True
        Me.RibbonCheckBox_HierarchiebaumSortierung.Text = "Hierarchiebaum für Sortierung/Filter"
        Me.RibbonCheckBox_AdressenDetails.Checked = True
        Me.RibbonCheckBox_AdressenDetails.Name = "RibbonCheckBox_AdressenDetails"
        Me.RibbonCheckBox_AdressenDetails.Text = "Adressen-Details ein/aus"
        Me.RibbonButton_FilterAus.Name = "RibbonButton_FilterAus"
        Me.RibbonButton_FilterAus.SmallImage = CType(resources.GetObject("RibbonButton_FilterAus.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_FilterAus.Text = "Filter ausschalten"
        Me.RibbonSeparator7.Name = "RibbonSeparator7"
        Me.RibbonButton_DatenfelderStellen.Name = "RibbonButton_DatenfelderStellen"
        Me.RibbonButton_DatenfelderStellen.SmallImage = CType(resources.GetObject("RibbonButton_DatenfelderStellen.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_DatenfelderStellen.Text = "Datenfelder einstellen"
        Me.RibbonButton_TabellenStellen.Name = "RibbonButton_TabellenStellen"
        Me.RibbonButton_TabellenStellen.SmallImage = CType(resources.GetObject("RibbonButton_TabellenStellen.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_TabellenStellen.Text = "Tabelleneinstellungen"
        Me.RibbonGroup21.Items.Add(Me.RibbonButton_Aktualisieren)
        Me.RibbonGroup21.Items.Add(Me.RibbonMenu10)
        Me.RibbonGroup21.Name = "RibbonGroup21"
        Me.RibbonGroup21.Text = "Aktualisieren"
        Me.RibbonButton_Aktualisieren.LargeImage = CType(resources.GetObject("RibbonButton_Aktualisieren.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_Aktualisieren.Name = "RibbonButton_Aktualisieren"
        Me.RibbonButton_Aktualisieren.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.RibbonButton_Aktualisieren.Text = "Aktualisieren"
        Me.RibbonMenu10.Items.Add(Me.RibbonButton_HierarchieBack)
        Me.RibbonMenu10.Items.Add(Me.RibbonButton_ErweiterteKonfi)
        Me.RibbonMenu10.Items.Add(Me.RibbonButton_HierarchiebaumAktualisieren)
        Me.RibbonMenu10.LargeImage = CType(resources.GetObject("RibbonMenu10.LargeImage"), System.Drawing.Image)
        Me.RibbonMenu10.Name = "RibbonMenu10"
        Me.RibbonMenu10.Text = "Hierarchiebaum"
        Me.RibbonButton_HierarchieBack.Name = "RibbonButton_HierarchieBack"
        Me.RibbonButton_HierarchieBack.SmallImage = CType(resources.GetObject("RibbonButton_HierarchieBack.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_HierarchieBack.Text = "Hierarchie zurücksetzen"
        Me.RibbonButton_HierarchieBack.Visible = False
        Me.RibbonButton_ErweiterteKonfi.Name = "RibbonButton_ErweiterteKonfi"
        Me.RibbonButton_ErweiterteKonfi.SmallImage = CType(resources.GetObject("RibbonButton_ErweiterteKonfi.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_ErweiterteKonfi.Text = "Erweiterte Konfiguration"
        Me.RibbonButton_ErweiterteKonfi.Visible = False
        Me.RibbonButton_HierarchiebaumAktualisieren.Name = "RibbonButton_HierarchiebaumAktualisieren"
        Me.RibbonButton_HierarchiebaumAktualisieren.SmallImage = CType(resources.GetObject("RibbonButton_HierarchiebaumAktualisieren.SmallImage"), System.Drawing.Image)
        Me.RibbonButton_HierarchiebaumAktualisieren.Text = "Hierarchiebaum aktualisieren"
        Me.RibbonTab5.Groups.Add(Me.RibbonGroup22)
        Me.RibbonTab5.Groups.Add(Me.RibbonGroup23)
        Me.RibbonTab5.Groups.Add(Me.RibbonGroup24)
        Me.RibbonTab5.Name = "RibbonTab5"
        Me.RibbonTab5.Text = "Module"
        Me.RibbonGroup22.Items.Add(Me.RibbonButton_StartProjektOrg)
        Me.RibbonGroup22.Items.Add(Me.RibbonButton_StartAVA)
        Me.RibbonGroup22.Items.Add(Me.RibbonButton_StartKoMa)
        Me.RibbonGroup22.Items.Add(Me.RibbonButton_StartRB)
        Me.RibbonGroup22.Items.Add(Me.RibbonButton_StartKoPla)
        Me.RibbonGroup22.Items.Add(Me.RibbonButton_StartProjKosAusw)
        Me.RibbonGroup22.Items.Add(Me.RibbonButton_StartDokumanager)
        Me.RibbonGroup22.Items.Add(Me.RibbonButton_StartDataNorm)
        Me.RibbonGroup22.Name = "RibbonGroup22"
        Me.RibbonGroup22.Text = "Modulstart"
        Me.RibbonButton_StartProjektOrg.LargeImage = CType(resources.GetObject("RibbonButton_StartProjektOrg.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_StartProjektOrg.Name = "RibbonButton_StartProjektOrg"
        Me.RibbonButton_StartProjektOrg.Tag = "PROORG"
        Me.RibbonButton_StartProjektOrg.Text = "Projekt- organisation"
        Me.RibbonButton_StartAVA.LargeImage = CType(resources.GetObject("RibbonButton_StartAVA.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_StartAVA.Name = "RibbonButton_StartAVA"
        Me.RibbonButton_StartAVA.Tag = "AVA"
        Me.RibbonButton_StartAVA.Text = "AVA"
        Me.RibbonButton_StartKoMa.LargeImage = CType(resources.GetObject("RibbonButton_StartKoMa.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_StartKoMa.Name = "RibbonButton_StartKoMa"
        Me.RibbonButton_StartKoMa.Tag = "KOMA"
        Me.RibbonButton_StartKoMa.Text = "Kosten- management"
        Me.RibbonButton_StartRB.LargeImage = CType(resources.GetObject("RibbonButton_StartRB.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_StartRB.Name = "RibbonButton_StartRB"
        Me.RibbonButton_StartRB.Tag = "RAUMBUCH"
        Me.RibbonButton_StartRB.Text = "Raumbuch"
        Me.RibbonButton_StartKoPla.LargeImage = CType(resources.GetObject("RibbonButton_StartKoPla.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_StartKoPla.Name = "RibbonButton_StartKoPla"
        Me.RibbonButton_StartKoPla.Tag = "KPL"
        Me.RibbonButton_StartKoPla.Text = "Kosten-planung"
        Me.RibbonButton_StartProjKosAusw.LargeImage = CType(resources.GetObject("RibbonButton_StartProjKosAusw.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_StartProjKosAusw.Name = "RibbonButton_StartProjKosAusw"
        Me.RibbonButton_StartProjKosAusw.Tag = "PROKOS"
        Me.RibbonButton_StartProjKosAusw.Text = "Projektkosten- auswertung"
        Me.RibbonButton_StartDokumanager.LargeImage = CType(resources.GetObject("RibbonButton_StartDokumanager.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_StartDokumanager.Name = "RibbonButton_StartDokumanager"
        Me.RibbonButton_StartDokumanager.SupportedGroupSizing = C1.Win.C1Ribbon.SupportedGroupSizing.LargeImageOnly
        Me.RibbonButton_StartDokumanager.Tag = "DOKU"
        Me.RibbonButton_StartDokumanager.Text = "Dokumanager"
        Me.RibbonButton_StartDataNorm.LargeImage = CType(resources.GetObject("RibbonButton_StartDataNorm.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_StartDataNorm.Name = "RibbonButton_StartDataNorm"
        Me.RibbonButton_StartDataNorm.Tag = "DATANORM"
        Me.RibbonButton_StartDataNorm.Text = "Datanorm"
        Me.RibbonGroup23.Items.Add(Me.RibbonButton_StartAdressen)
        Me.RibbonGroup23.Items.Add(Me.RibbonButton_StartListGen)
        Me.RibbonGroup23.Items.Add(Me.RibbonButton_StartStammtexte)
        Me.RibbonGroup23.Items.Add(Me.RibbonButton_StartEleKat)
        Me.RibbonGroup23.Name = "RibbonGroup23"
        Me.RibbonGroup23.Text = "Extras"
        Me.RibbonButton_StartAdressen.LargeImage = CType(resources.GetObject("RibbonButton_StartAdressen.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_StartAdressen.Name = "RibbonButton_StartAdressen"
        Me.RibbonButton_StartAdressen.Tag = "ADR"
        Me.RibbonButton_StartAdressen.Text = "Adressen"
        Me.RibbonButton_StartAdressen.Visible = False
        Me.RibbonButton_StartListGen.LargeImage = CType(resources.GetObject("RibbonButton_StartListGen.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_StartListGen.Name = "RibbonButton_StartListGen"
        Me.RibbonButton_StartListGen.Tag = "DESGEN"
        Me.RibbonButton_StartListGen.Text = "Listen-generator"
        Me.RibbonButton_StartStammtexte.LargeImage = CType(resources.GetObject("RibbonButton_StartStammtexte.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_StartStammtexte.Name = "RibbonButton_StartStammtexte"
        Me.RibbonButton_StartStammtexte.Tag = "STAMMTEXTE"
        Me.RibbonButton_StartStammtexte.Text = "Stammtexte"
        Me.RibbonButton_StartStammtexte.Visible = False
        Me.RibbonButton_StartEleKat.LargeImage = CType(resources.GetObject("RibbonButton_StartEleKat.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_StartEleKat.Name = "RibbonButton_StartEleKat"
        Me.RibbonButton_StartEleKat.Tag = "ELEKAT"
        Me.RibbonButton_StartEleKat.Text = "Elementkatalog"
        Me.RibbonButton_StartEleKat.Visible = False
        Me.RibbonGroup24.Items.Add(Me.RibbonButton_ZurueckStartMenu)
        Me.RibbonGroup24.Name = "RibbonGroup24"
        Me.RibbonGroup24.Text = "Home"
        Me.RibbonButton_ZurueckStartMenu.LargeImage = CType(resources.GetObject("RibbonButton_ZurueckStartMenu.LargeImage"), System.Drawing.Image)
        Me.RibbonButton_ZurueckStartMenu.Name = "RibbonButton_ZurueckStartMenu"
        Me.RibbonButton_ZurueckStartMenu.Text = "Startmenü"
        Me.RibbonTopToolBar1.Name = "RibbonTopToolBar1"
        Me.C1StatusBar.AutoSizeElement = C1.Framework.AutoSizeElement.Width
        Me.C1StatusBar.LeftPaneItems.Add(Me.StatusWinPfad)
        Me.C1StatusBar.Location = New System.Drawing.Point(0, 839)
        Me.C1StatusBar.Name = "C1StatusBar"
        Me.C1StatusBar.RightPaneItems.Add(Me.FilterStatusAnzeige)
        Me.C1StatusBar.RightPaneItems.Add(Me.LeseStatusAnzeige)
        Me.C1StatusBar.RightPaneItems.Add(Me.StatusSelectedCount)
        Me.C1StatusBar.RightPaneItems.Add(Me.StatusDummy)
        Me.C1StatusBar.RightPaneItems.Add(Me.StatusRecsCount)
        Me.C1StatusBar.Size = New System.Drawing.Size(1426, 22)
        Me.C1ThemeController1.SetTheme(Me.C1StatusBar, "(default)")
        Me.StatusWinPfad.Name = "StatusWinPfad"
        Me.StatusWinPfad.Text = "StatusWinPfad"
        Me.FilterStatusAnzeige.Name = "FilterStatusAnzeige"
        Me.FilterStatusAnzeige.Text = "FilterStatusAnzeige"
        Me.LeseStatusAnzeige.Name = "LeseStatusAnzeige"
        Me.LeseStatusAnzeige.Text = "LeseStatusAnzeige"
        Me.StatusSelectedCount.Name = "StatusSelectedCount"
        Me.StatusSelectedCount.Text = "StatusSelectedCount"
        Me.StatusDummy.Name = "StatusDummy"
        Me.StatusRecsCount.Name = "StatusRecsCount"
        Me.StatusRecsCount.Text = "StatusRecsCount"
        Me.splitLeftRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitLeftRight.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitLeftRight.Location = New System.Drawing.Point(0, 143)
        Me.splitLeftRight.Name = "splitLeftRight"
        '
        'splitLeftRight.Panel1
        '
        Me.splitLeftRight.Panel1.Controls.Add(Me.splitSortFilter)
        Me.splitLeftRight.Panel1MinSize = 1
        '
        'splitLeftRight.Panel2
        '
        Me.splitLeftRight.Panel2.Controls.Add(Me.splitTop)
        Me.splitLeftRight.Size = New System.Drawing.Size(1426, 696)
        Me.splitLeftRight.SplitterDistance = 285
        Me.splitLeftRight.TabIndex = 2
        Me.C1ThemeController1.SetTheme(Me.splitLeftRight, "(default)")
        '
        'splitSortFilter
        '
        Me.splitSortFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitSortFilter.Location = New System.Drawing.Point(0, 0)
        Me.splitSortFilter.Name = "splitSortFilter"
        Me.splitSortFilter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitSortFilter.Panel1
        '
        Me.splitSortFilter.Panel1.Controls.Add(Me.MultiSortEdit1)
        '
        'splitSortFilter.Panel2
        '
        Me.splitSortFilter.Panel2.Controls.Add(Me.FilterTree1)
        Me.splitSortFilter.Size = New System.Drawing.Size(285, 696)
        Me.splitSortFilter.SplitterDistance = 253
        Me.splitSortFilter.TabIndex = 0
        Me.C1ThemeController1.SetTheme(Me.splitSortFilter, "(default)")
        '
        'splitTop
        '
        Me.splitTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitTop.IsSplitterFixed = True
        Me.splitTop.Location = New System.Drawing.Point(0, 0)
        Me.splitTop.Name = "splitTop"
        Me.splitTop.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitTop.Panel1
        '
        Me.splitTop.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'splitTop.Panel2
        '
        Me.splitTop.Panel2.Controls.Add(Me.splitLetterPanel)
        Me.splitTop.Size = New System.Drawing.Size(1137, 696)
        Me.splitTop.SplitterDistance = 25
        Me.splitTop.TabIndex = 0
        Me.C1ThemeController1.SetTheme(Me.splitTop, "(default)")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripTextBoxSuchen, Me.ToolStripButtonWeiterSuchen, Me.ToolStripButtonSuchen, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1137, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        Me.C1ThemeController1.SetTheme(Me.ToolStrip1, "(default)")
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.Image = CType(resources.GetObject("ToolStripLabel1.Image"), System.Drawing.Image)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripLabel1.Text = "Adressen"
        '
        'ToolStripTextBoxSuchen
        '
        Me.ToolStripTextBoxSuchen.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripTextBoxSuchen.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBoxSuchen.MaxLength = 255
        Me.ToolStripTextBoxSuchen.Name = "ToolStripTextBoxSuchen"
        Me.ToolStripTextBoxSuchen.Size = New System.Drawing.Size(175, 25)
        '
        'ToolStripButtonWeiterSuchen
        '
        Me.ToolStripButtonWeiterSuchen.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonWeiterSuchen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonWeiterSuchen.Image = CType(resources.GetObject("ToolStripButtonWeiterSuchen.Image"), System.Drawing.Image)
        Me.ToolStripButtonWeiterSuchen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonWeiterSuchen.Name = "ToolStripButtonWeiterSuchen"
        Me.ToolStripButtonWeiterSuchen.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonWeiterSuchen.Text = "ToolStripButton1"
        Me.ToolStripButtonWeiterSuchen.ToolTipText = "weitersuchen"
        '
        'ToolStripButtonSuchen
        '
        Me.ToolStripButtonSuchen.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonSuchen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSuchen.Image = CType(resources.GetObject("ToolStripButtonSuchen.Image"), System.Drawing.Image)
        Me.ToolStripButtonSuchen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSuchen.Name = "ToolStripButtonSuchen"
        Me.ToolStripButtonSuchen.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonSuchen.Text = "ToolStripButton1"
        Me.ToolStripButtonSuchen.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator1.Visible = False
        '
        'splitLetterPanel
        '
        Me.splitLetterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitLetterPanel.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.splitLetterPanel.IsSplitterFixed = True
        Me.splitLetterPanel.Location = New System.Drawing.Point(0, 0)
        Me.splitLetterPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.splitLetterPanel.Name = "splitLetterPanel"
        '
        'splitLetterPanel.Panel1
        '
        Me.splitLetterPanel.Panel1.Controls.Add(Me.splitGridEdit)
        Me.splitLetterPanel.Panel1MinSize = 0
        '
        'splitLetterPanel.Panel2
        '
        Me.splitLetterPanel.Panel2.Controls.Add(Me.LetterPanel)
        Me.splitLetterPanel.Panel2MinSize = 0
    End Sub

End Class
