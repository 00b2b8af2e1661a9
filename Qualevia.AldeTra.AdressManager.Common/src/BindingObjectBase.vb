Imports System.Runtime.CompilerServices

''' <summary>Lets a caller raise PropertyChanged for a property from outside (after a rollback, or for a joined row).</summary>
Public Interface IPropertyChangedEventRaiser
    Sub RaisePropertyChangedEvent(ByVal propertyName As String)
End Interface

''' <summary>A property of an inner object was set while that inner object is Nothing.</summary>
Public Class InnerNullReferenceEventArgs
    Inherits EventArgs
End Class

''' <summary>
''' Base of the bound business objects. Every property set raises PropertyChanging (the change
''' tracker records the old value there) and then PropertyChanged, also when the value stays the
''' same: the callers set a property to itself to have it recorded.
''' </summary>
Public MustInherit Class BindingObjectBase
    Implements INotifyPropertyChanged, INotifyPropertyChanging, IPropertyChangedEventRaiser

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event InnerNullReference(ByVal sender As Object, ByVal e As InnerNullReferenceEventArgs)

    Public Sub RaisePropertyChangedEvent(ByVal propertyName As String) Implements IPropertyChangedEventRaiser.RaisePropertyChangedEvent
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    Protected Sub SetField(Of T)(ByRef parFeld As T, ByVal parWert As T, <CallerMemberName> Optional ByVal propertyName As String = "")
        RaiseEvent PropertyChanging(Me, New PropertyChangingEventArgs(propertyName))
        parFeld = parWert
        RaisePropertyChangedEvent(propertyName)
    End Sub

    Protected Sub RaiseInnerNullReference()
        RaiseEvent InnerNullReference(Me, New InnerNullReferenceEventArgs)
    End Sub
End Class
