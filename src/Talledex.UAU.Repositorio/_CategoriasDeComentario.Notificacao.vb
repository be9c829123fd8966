Imports System.ComponentModel

''' <summary>
''' The change notification the column properties of CategoriasDeComentario raise when a set
''' changes a column's value.
''' </summary>
Partial Public MustInherit Class _CategoriasDeComentario
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class
