' Holds the settings for one display column of a parameter lookup grid: the caption, the data
' field it binds to, the value in Largura, and the type of its values. The empty constructor lets
' the properties be set one by one afterwards.
Namespace ConsultasGerais
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class ColunaTipoParametro
        Public Property Caption As String
        Public Property DataField As String
        Public Property Largura As Integer
        Public Property Tipo As Type
        Public Sub New()

        End Sub
        Public Sub New(_caption As String, _datafield As String, _largura As Integer, _tipo As Type)
            Me.Caption = _caption
            Me.DataField = _datafield
            Me.Largura = _largura
            Me.Tipo = _tipo
        End Sub
    End Class
End Namespace
