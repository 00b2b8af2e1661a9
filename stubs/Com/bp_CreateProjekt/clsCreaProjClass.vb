' Stand-in for the COM server bp_CreateProjekt (class clsCreaProj), which can't run here: asks for the number
' and name of a new project in a small dialog and inserts it into the table Projekt of the project database
' (PROJEKT.BP3DB in the folder [Pfade] PROJEKT), under the given hierarchy level.
Imports Qualevia.Allgemein.DB

Public Class clsCreaProjClass

    Public Property StrukFilterID As Integer

    ''' <summary>True once a project was created: the caller then stores the user's rights on it.</summary>
    Public ReadOnly Property bSetBerechtigungenInDic As Boolean

    ''' <summary>ID of the new project, 0 when the dialog is cancelled.</summary>
    Public Function CreateProjekt(parStrukturID As Integer) As Integer
        Dim db As String = ModBpIniNET.WinPfad("PROJEKT") & "PROJEKT.BP3DB"
        Dim txtNr As New TextBox With {.Location = New Point(110, 12), .Width = 200}
        Dim txtBez As New TextBox With {.Location = New Point(110, 40), .Width = 200}
        Dim btnOK As New Button With {.Text = "OK", .Location = New Point(154, 72), .DialogResult = DialogResult.OK}
        Dim btnAbbr As New Button With {.Text = "Abbrechen", .Location = New Point(235, 72), .DialogResult = DialogResult.Cancel}
        Using f As New Form With {.Text = "Neues Projekt", .ClientSize = New Size(322, 106), .FormBorderStyle = FormBorderStyle.FixedDialog,
                                  .StartPosition = FormStartPosition.CenterScreen, .AcceptButton = btnOK, .CancelButton = btnAbbr,
                                  .MinimizeBox = False, .MaximizeBox = False}
            f.Controls.AddRange({New Label With {.Text = "Projektnummer", .Location = New Point(8, 15), .AutoSize = True}, txtNr,
                                 New Label With {.Text = "Bezeichnung", .Location = New Point(8, 43), .AutoSize = True}, txtBez, btnOK, btnAbbr})
            Do
                If f.ShowDialog() <> DialogResult.OK Then Return 0
                If txtNr.Text.Trim() = "" Then Continue Do
                If BPDBEngine.SetUpSELECT(db, "SELECT ID FROM Projekt WHERE ProNr = @p0", txtNr.Text.Trim()).Count = 0 Then Exit Do
                MsgBox("Die Projektnummer ist schon vergeben.", MsgBoxStyle.Exclamation, f.Text)
            Loop
            Dim l As List(Of Hashtable) = BPDBEngine.SetUpSELECT(db, "INSERT INTO Projekt (ProNr, Probez, StrukturID) VALUES (@p0, @p1, @p2); SELECT last_insert_rowid() AS NEWID",
                                                                  txtNr.Text.Trim(), txtBez.Text.Trim(), parStrukturID)
            _bSetBerechtigungenInDic = True
            Return CInt(l(0)("NEWID"))
        End Using
    End Function
End Class
