Partial Friend NotInheritable Class Logic

    ''' <summary>
    ''' A BindingSource that behaves as .NET's does where Mono's differs and the code relies on it: AddNew makes the
    ''' new item current, also in an empty list (AddNewADRrecord, AddNewSachbearbeiter, AddNewZusAdress), and
    ''' CurrentChanged comes once per change (Mono raises it twice in a row; the second raise made the change trackers
    ''' commit a new record early), ResetCurrentItem shows the current item's values in the bound controls, and the
    ''' controls of an empty list are empty.
    ''' </summary>
    Private Class BindingSourceMitNeuPosition
        Inherits BindingSource
        Private bCurrentGemeldet As Boolean ' between the first and the second raise of a pair
        Private oGemeldet As Object

        Public Overrides Function AddNew() As Object
            AddNew = MyBase.AddNew()
            Position = IndexOf(AddNew)
            If oGemeldet IsNot AddNew Then OnCurrentChanged(EventArgs.Empty) ' Mono moves onto the first item of an empty list silently
        End Function

        Protected Overrides Sub OnCurrentChanged(e As EventArgs)
            If bCurrentGemeldet AndAlso Current Is oGemeldet Then
                bCurrentGemeldet = False
                Exit Sub
            End If
            bCurrentGemeldet = True
            oGemeldet = Current
            MyBase.OnCurrentChanged(e)
        End Sub

        Protected Overrides Sub OnListChanged(e As ListChangedEventArgs)
            If Count = 0 AndAlso CurrencyManager IsNot Nothing Then
                For Each b As Binding In CurrencyManager.Bindings ' Mono leaves the last item's values in the controls of an empty list
                    If b.PropertyName = "Checked" Then DirectCast(b.Control, CheckBox).Checked = False Else b.Control.Text = ""
                Next
            End If
            MyBase.OnListChanged(e)
            If e.ListChangedType = ListChangedType.ItemChanged AndAlso e.PropertyDescriptor Is Nothing AndAlso e.NewIndex = Position Then
                For Each b As Binding In CurrencyManager.Bindings ' Mono's bindings don't read a reset current item again
                    b.ReadValue()
                Next
            End If
        End Sub
    End Class
End Class
