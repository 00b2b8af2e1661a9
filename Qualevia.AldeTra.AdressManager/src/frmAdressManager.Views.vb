Partial Public Class frmAdressManager

    ''' <summary>The Ansicht tab's view buttons switch the view as the application menu's buttons do.</summary>
    Private Sub RibbonToggleButton_View_Click(sender As Object, e As EventArgs) Handles RibbonToggleButton_ADRview.Click, RibbonToggleButton_SBview.Click, RibbonToggleButton_COMPLETEview.Click
        RibbonToggleButton_SwitchView(sender, e)
    End Sub

    ''' <summary>A letter of the letter bar jumps to the first row whose current column starts with it.</summary>
    Private Sub LetterPanel_Wechsel(sender As Object, e As EventArgs) Handles LetterPanel.SelectedIndexChanged
        LetterPanel_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>Mono sizes a tool-strip text box by its text (0 wide when empty): the quick search box keeps the designed width.</summary>
    Private Sub Suchfeld_Breite(sender As Object, e As EventArgs) Handles Me.Load
        ToolStripTextBoxSuchen.Control.MinimumSize = New Size(175, 0)
    End Sub
End Class
