''' <summary>
''' Base of the model, units and options classes. They are saved with the BinaryFormatter, so the
''' handlers of PropertyChanged are not serialized with them.
''' </summary>
<Serializable()>
Public Class NotifyPropertyChangedClass
    Implements INotifyPropertyChanged

    <NonSerialized()>
    Private propertyChangedHandlers As PropertyChangedEventHandler

    Public Custom Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        AddHandler(value As PropertyChangedEventHandler)
            propertyChangedHandlers = CType([Delegate].Combine(propertyChangedHandlers, value), PropertyChangedEventHandler)
        End AddHandler
        RemoveHandler(value As PropertyChangedEventHandler)
            propertyChangedHandlers = CType([Delegate].Remove(propertyChangedHandlers, value), PropertyChangedEventHandler)
        End RemoveHandler
        RaiseEvent(sender As Object, e As PropertyChangedEventArgs)
            If propertyChangedHandlers IsNot Nothing Then propertyChangedHandlers.Invoke(sender, e)
        End RaiseEvent
    End Event

    Protected Sub OnPropertyChanged(propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class
