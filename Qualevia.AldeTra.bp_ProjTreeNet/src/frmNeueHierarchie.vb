''' <summary>
''' Asks for the name of a new hierarchy level; for a level beside the selected one (BinNeueHierarchieEinfuegen)
''' also whether it goes before or after it.
''' </summary>
Public Class frmNeueHierarchie
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtHierarchieBez As New TextBox With {.Location = New Point(8, 28), .Width = 330}
    Friend WithEvents optVor As New RadioButton With {.Text = "Vor der aktuellen Hierarchie einfügen", .Location = New Point(8, 60), .AutoSize = True}
    ''' <summary>
    ''' optNach starts checked, so without a choice the new level goes after the current one.
    ''' </summary>
    Friend WithEvents optNach As New RadioButton With {.Text = "Nach der aktuellen Hierarchie einfügen", .Location = New Point(8, 82), .AutoSize = True, .Checked = True}
    Friend WithEvents cmdOK As New Button With {.Text = "&OK", .Location = New Point(176, 114)}
    ''' <summary>
    ''' Cancel closes through its DialogResult and leaves OkPressed False.
    ''' </summary>
    Friend WithEvents cmdCancel As New Button With {.Text = "&Abbrechen", .Location = New Point(262, 114), .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' Only cmdOK_Click sets this, and cmdOK has no DialogResult, so callers must read this
    ''' property after the dialog closes.
    ''' </summary>
    Public ReadOnly Property OkPressed As Boolean

    Public ReadOnly Property HierarchieBez As String
        Get
            ' The text is trimmed, so a name made only of spaces counts as empty.
            Return txtHierarchieBez.Text.Trim
        End Get
    End Property

    Public ReadOnly Property VorAktuellerHierarchieEinfuegen As Boolean
        Get
            Return optVor.Checked
        End Get
    End Property

    ''' <summary>True: a level beside the selected one (before/after can be chosen); False: a level below it.</summary>
    Public WriteOnly Property BinNeueHierarchieEinfuegen As Boolean
        Set(value As Boolean)
            Text = If(value, "Neue Hierarchie", "Neue Unterhierarchie")
            ' When the buttons are hidden, VorAktuellerHierarchieEinfuegen still reports the
            ' hidden button's state, which stays False unless optVor is checked by code.
            optVor.Visible = value
            optNach.Visible = value
        End Set
    End Property

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(346, 148)
        AcceptButton = cmdOK
        CancelButton = cmdCancel
        Controls.AddRange({New Label With {.Text = "Bezeichnung:", .Location = New Point(8, 10), .AutoSize = True},
                           txtHierarchieBez, optVor, optNach, cmdOK, cmdCancel})
    End Sub

    Private Sub frmNeueHierarchie_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TransForm(Me, Nothing)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' An empty name leaves the dialog open and shows no message; only a non-empty name sets
        ' OkPressed and closes.
        If HierarchieBez = "" Then Exit Sub
        _OkPressed = True
        Close()
    End Sub

End Class
