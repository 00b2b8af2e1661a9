' Stand-in for the maker's grid control Qualevia.AldeTra.Allgemein.BechFlex.BechFlex: a C1FlexGrid with one
' row-header column whose bound columns follow a schema, a named column layout kept in the suite's ini
' ([BechFlex] <schema>=Name,Width;Name,Width … of the columns shown, in their order); a schema that was
' never saved shows all columns. The user changes the layout in a dialog (show/hide, order).
Imports C1.Win.C1FlexGrid

Namespace Qualevia.AldeTra.Allgemein.BechFlex

    Public Class BechFlex
        Inherits C1FlexGrid

        Private Const SEKTION As String = "BechFlex"

        ''' <summary>Name of the schema loaded last.</summary>
        Public Property BechFLEXname As String = ""
        ''' <summary>Database of the schemas; Nothing (the only value the callers set) keeps them in the ini.</summary>
        Public Property BechFLEXconfigDB As Object
        ''' <summary>True: a layout changed in the dialog is saved into the schema.</summary>
        Public Property BechFLEXsaveProfileChanges As Boolean

        ''' <summary>Binding makes a column per property; the schema is then laid over them.</summary>
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                If TypeOf MyBase.DataSource Is BindingSource Then RemoveHandler CType(MyBase.DataSource, BindingSource).ListChanged, AddressOf SpaltenNeu
                MyBase.DataSource = value
                If TypeOf value Is BindingSource Then AddHandler CType(value, BindingSource).ListChanged, AddressOf SpaltenNeu
                If value IsNot Nothing Then SchemaAnwenden()
            End Set
        End Property

        ''' <summary>A new list in the bound BindingSource makes the grid build its columns anew: the schema is laid over them again.</summary>
        Private Sub SpaltenNeu(sender As Object, e As System.ComponentModel.ListChangedEventArgs)
            If e.ListChangedType >= System.ComponentModel.ListChangedType.PropertyDescriptorAdded Then SchemaAnwenden()
        End Sub

        ''' <summary>Makes parSchema the grid's layout (the second argument, empty at every call, is not used).</summary>
        Public Sub BechFlexLoadSCHEMA(ByVal parSchema As String, ByVal parZusatz As String)
            BechFLEXname = parSchema
            If Cols.Fixed <> 1 Then Cols.Fixed = 1
            If MyBase.DataSource IsNot Nothing Then SchemaAnwenden()
        End Sub

        ''' <summary>The layout of the grid as the ini keeps it: the shown columns in their order.</summary>
        Private Function SchemaText() As String
            Dim l As New List(Of String)
            For i As Integer = Cols.Fixed To Cols.Count - 1
                If Cols(i).Visible Then l.Add(Cols(i).Name & "," & Cols(i).Width)
            Next
            Return String.Join(";", l)
        End Function

        Private Sub SchemaAnwenden()
            Dim s As String = If(BechFLEXname = "", "", ModBpIniNET.Bechwin_Eintrag(SEKTION, BechFLEXname, ""))
            Dim pos As Integer = Cols.Fixed
            For Each eintrag As String In If(s = "", {}, s.Split(";"c))
                Dim t() As String = eintrag.Split(","c)
                Dim i As Integer = Cols.IndexOf(t(0))
                If i < pos Then Continue For
                Cols.Move(i, pos)
                Cols(pos).Visible = True
                If t.Length > 1 Then Cols(pos).Width = CInt(Val(t(1)))
                pos += 1
            Next
            For i As Integer = pos To Cols.Count - 1
                Cols(i).Visible = (s = "")
            Next
        End Sub

        ''' <summary>Dialog to show, hide and order the columns; OK applies it (and saves the schema when wanted).</summary>
        Public Sub BechFLEXshowCONFIGdialog()
            Using f As New Form With {.Text = "Tabelle einstellen", .Size = New Size(360, 460), .StartPosition = FormStartPosition.CenterParent,
                                      .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False}
                Dim lst As New CheckedListBox With {.Location = New Point(10, 10), .Size = New Size(230, 400), .CheckOnClick = True}
                For i As Integer = Cols.Fixed To Cols.Count - 1
                    lst.Items.Add(Cols(i).Name, Cols(i).Visible)
                Next
                Dim verschiebe = Sub(d As Integer)
                                     Dim i As Integer = lst.SelectedIndex
                                     If i < 0 OrElse i + d < 0 OrElse i + d >= lst.Items.Count Then Return
                                     Dim o As Object = lst.Items(i), c As Boolean = lst.GetItemChecked(i)
                                     lst.Items.RemoveAt(i)
                                     lst.Items.Insert(i + d, o)
                                     lst.SetItemChecked(i + d, c)
                                     lst.SelectedIndex = i + d
                                 End Sub
                Dim btnAuf As New Button With {.Text = "Nach oben", .Location = New Point(250, 10), .Width = 90}
                Dim btnAb As New Button With {.Text = "Nach unten", .Location = New Point(250, 40), .Width = 90}
                Dim btnOK As New Button With {.Text = "OK", .Location = New Point(250, 350), .Width = 90, .DialogResult = DialogResult.OK}
                Dim btnAbbruch As New Button With {.Text = "Abbrechen", .Location = New Point(250, 380), .Width = 90, .DialogResult = DialogResult.Cancel}
                AddHandler btnAuf.Click, Sub() verschiebe(-1)
                AddHandler btnAb.Click, Sub() verschiebe(1)
                f.Controls.AddRange({lst, btnAuf, btnAb, btnOK, btnAbbruch})
                f.AcceptButton = btnOK
                f.CancelButton = btnAbbruch
                If f.ShowDialog(FindForm()) <> DialogResult.OK Then Return
                For k As Integer = 0 To lst.Items.Count - 1
                    Dim i As Integer = Cols.IndexOf(CStr(lst.Items(k)))
                    Cols.Move(i, Cols.Fixed + k)
                    Cols(Cols.Fixed + k).Visible = lst.GetItemChecked(k)
                Next
            End Using
            If BechFLEXsaveProfileChanges AndAlso BechFLEXname <> "" Then ModBpIniNET.Bechwin_Schreiben(SEKTION, BechFLEXname, SchemaText())
        End Sub
    End Class

End Namespace
