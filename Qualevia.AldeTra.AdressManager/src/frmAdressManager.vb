Imports System.Windows.Forms
Imports System.Drawing
Imports bp_AdrKatWahl

Partial Public Class frmAdressManager

#Region "File Ausbuchenpruefung"

#End Region ' File Ausbuchenpruefung

#Region "Datei Teilelistenpruefung"

#End Region ' Datei Teilelistenpruefung

End Class
