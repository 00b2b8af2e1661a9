' Records edits to the item currently selected in a BindingSource so that they can be committed or
' rolled back. The first PropertyChanging of each property stores that property's old value.
' Switching the current item commits any pending changes, and Commit reports only the values that
' really differ. Rollback writes the stored values back. All trackers share a map from each edited
' object to its owning tracker, plus a flag that suppresses every Commit while a Rollback runs.
Imports Qualevia.AldeTra.AdressManager.Common
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Event data for ChangeTracker. In the code shown, only Commit events fill CommittedObject and
''' Properties; the other actions leave both Nothing.
''' </summary>
Friend Class ChangeTrackingActionEventArgs
    Inherits EventArgs

    Private ReadOnly _ActionType As ActionTypeEnum
    Private ReadOnly _CommittedObject As Object
    Private ReadOnly _Properties As String()

    Public ReadOnly Property ActionType() As ActionTypeEnum
        Get
            Return _ActionType
        End Get
    End Property

    Public ReadOnly Property CommittedObject() As Object
        Get
            Return _CommittedObject
        End Get
    End Property

    Public ReadOnly Property Properties() As String()
        Get
            Return _Properties
        End Get
    End Property


    Public Enum ActionTypeEnum
        CurrentObjectModified = 1
        Commit = 2
        Rollback = 3
    End Enum

    Public Sub New(ByVal ActionType As ActionTypeEnum)
        Me.New(ActionType, Nothing, Nothing)
    End Sub

    Public Sub New(ByVal ActionType As ActionTypeEnum, ByVal CommittedObject As Object, ByVal properties As String())
        Me._ActionType = ActionType
        Me._CommittedObject = CommittedObject
        Me._Properties = properties
    End Sub

End Class

''' <summary>
''' Holds a property's value from before its first recorded change. Commit uses it to detect
''' unchanged values, and Rollback uses it to restore them.
''' </summary>
Friend Class ChangedProperty
    Private _PropertyName As String
    Private _ValueBefore As Object

    Public ReadOnly Property PropertyName() As String
        Get
            Return _PropertyName
        End Get
    End Property

    Public ReadOnly Property ValueBefore() As Object
        Get
            Return _ValueBefore
        End Get
    End Property

    Public Sub New(ByVal propertyName As String, ByVal valueBefore As Object)
        _PropertyName = propertyName
        _ValueBefore = valueBefore
    End Sub

End Class

''' <summary>
''' Keyed by property name, so each property appears at most once per tracker; adding a duplicate
''' name would throw, which the check in SaveProperty prevents.
''' </summary>
Friend Class ChangedPropertyCollection
    Inherits System.Collections.ObjectModel.KeyedCollection(Of String, ChangedProperty)

    Protected Overrides Function GetKeyForItem(ByVal item As ChangedProperty) As String
        Return item.PropertyName
    End Function
End Class

Friend Class ChangeTracker
    Public Event ChangeTrackingAction As EventHandler(Of ChangeTrackingActionEventArgs)

    ''' <summary>
    ''' Maps an edited object to the tracker that first recorded a change on it, so a second tracker
    ''' bound to the same object records nothing for it.
    ''' </summary>
    Private Shared ReadOnly trackedObjects As New Dictionary(Of Object, ChangeTracker)
    Private ReadOnly _BindingSource As BindingSource
    Private ReadOnly _ChangedProperties As New ChangedPropertyCollection
    Private _CurrentObject As Object
    Private ReadOnly _DataMember As String
    ''' <summary>
    ''' Set while any tracker's Rollback runs; during that time, Commit on every tracker does
    ''' nothing.
    ''' </summary>
    Private Shared bGlobalRollback As Boolean = False

    Public Property CurrentObject() As Object
        Get
            Return _CurrentObject
        End Get
        Set(ByVal value As Object)
            SetCurrentObject(value)
        End Set
    End Property

    Public ReadOnly Property DataMember() As String
        Get
            Return _DataMember
        End Get
    End Property

    Public ReadOnly Property Changed() As Boolean
        Get
            Return Me.ChangedProperties.Count > 0
        End Get
    End Property

    Public ReadOnly Property BindingSource() As BindingSource
        Get
            Return Me._BindingSource
        End Get
    End Property

    Public ReadOnly Property ChangedProperties() As ChangedPropertyCollection
        Get
            Return _ChangedProperties
        End Get
    End Property

    Public Sub New(ByVal BindingSource As BindingSource)
        Me.New(BindingSource, Nothing)
    End Sub

    ''' <summary>
    ''' The handler is called once here so that the item already current at construction time is
    ''' tracked immediately.
    ''' </summary>
    Public Sub New(ByVal BindingSource As BindingSource, ByVal DataMember As String)
        Me._BindingSource = BindingSource
        Me._DataMember = DataMember
        AddHandler Me._BindingSource.CurrentChanged, AddressOf BindingSource_CurrentChanged
        BindingSource_CurrentChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The new object, or the value of its DataMember property read through reflection, must
    ''' implement INotifyPropertyChanging, otherwise the cast throws. A Nothing value is simply left
    ''' untracked.
    ''' </summary>
    Private Sub SetCurrentObject(ByVal obj As Object)
        If Not Me._CurrentObject Is Nothing Then
            If Me.Changed Then Me.Commit()
            RemoveHandler CType(_CurrentObject, INotifyPropertyChanging).PropertyChanging, AddressOf CurrentObject_PropertyChanging
        End If

        If Not obj Is Nothing Then
            If String.IsNullOrEmpty(Me.DataMember) Then
                Me._CurrentObject = obj
            Else
                Me._CurrentObject = obj.GetType.GetProperty(Me.DataMember).GetValue(obj, Nothing)
            End If

            If Not Me._CurrentObject Is Nothing Then
                AddHandler CType(_CurrentObject, INotifyPropertyChanging).PropertyChanging, AddressOf CurrentObject_PropertyChanging
            End If
        End If
    End Sub

    Private Sub BindingSource_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CurrentObject = Me.BindingSource.Current
    End Sub

    Private Sub CurrentObject_PropertyChanging(ByVal sender As Object, ByVal e As PropertyChangingEventArgs)
        SaveProperty(e.PropertyName, sender)
    End Sub

    Private Sub SaveProperty(ByVal propertyName As String, ByVal owner As Object)
        ' Example: if Name changes from A to B and then to C, only the first PropertyChanging
        ' stores A; the second is skipped, so Rollback restores A. The CurrentObjectModified event
        ' is raised only on that first recording.
        If (Not trackedObjects.ContainsKey(owner) OrElse trackedObjects(owner) Is Me) AndAlso Not Me.ChangedProperties.Contains(propertyName) Then
            Me.ChangedProperties.Add(New ChangedProperty(propertyName, owner.GetType.GetProperty(propertyName).GetValue(owner, Nothing)))
            If Not trackedObjects.ContainsKey(owner) Then trackedObjects.Add(owner, Me)
            RaiseEvent ChangeTrackingAction(Me, New ChangeTrackingActionEventArgs(ChangeTrackingActionEventArgs.ActionTypeEnum.CurrentObjectModified))
        End If
    End Sub

    Public Sub Commit()
        If Not bGlobalRollback Then
            ' A value set back unchanged (Mono's bindings write every value they show back, Nothing as "") is no change;
            ' the ID that NewAdrCreation sets marks a new record, which is committed even so.
            For Each cp As ChangedProperty In Me.ChangedProperties.ToList
                ' Example: a stored Nothing and a current "" both become "" and count as equal, so
                ' the entry is dropped. An ID entry is never dropped this way.
                If cp.PropertyName <> "ID" AndAlso Equals(If(CurrentObject.GetType.GetProperty(cp.PropertyName).GetValue(CurrentObject, Nothing), ""), If(cp.ValueBefore, "")) Then Me.ChangedProperties.Remove(cp)
            Next
            If Me.Changed Then
                RaiseEvent ChangeTrackingAction(Me, New ChangeTrackingActionEventArgs(ChangeTrackingActionEventArgs.ActionTypeEnum.Commit, CurrentObject, (From cp As ChangedProperty In Me.ChangedProperties Select cp.PropertyName).ToArray))
                Me.ChangedProperties.Clear()

                ' Resets the current item after clearing, so that bound controls re-read the
                ' committed values.
                Me.BindingSource.ResetCurrentItem()
            End If
        End If
    End Sub

    Public Sub Rollback()
        bGlobalRollback = True

        If Me.Changed Then
            Dim objectType As Type = Me.CurrentObject.GetType()
            Dim propertChangedRaiser As IPropertyChangedEventRaiser = CType(Me.CurrentObject, IPropertyChangedEventRaiser)

            For Each cp As ChangedProperty In Me.ChangedProperties
                ' Values are restored in recording order, raising PropertyChanged for each one;
                ' this requires the object to implement IPropertyChangedEventRaiser.
                objectType.GetProperty(cp.PropertyName).SetValue(Me.CurrentObject, cp.ValueBefore, Nothing)
                propertChangedRaiser.RaisePropertyChangedEvent(cp.PropertyName)
            Next
            Me.BindingSource.ResetCurrentItem()
            Me.ChangedProperties.Clear()
        End If
        ' The Rollback event is raised even when nothing had changed.
        RaiseEvent ChangeTrackingAction(Me, New ChangeTrackingActionEventArgs(ChangeTrackingActionEventArgs.ActionTypeEnum.Rollback))

        bGlobalRollback = False
    End Sub
End Class
