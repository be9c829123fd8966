''' <summary>
''' Pairs an FPAS code with the classification strings accepted for it, built from an array.
''' </summary>
Public Class FpasDto
    Public Sub New(codigoFpas As String, classificaoValida() As String)
        _codigo = codigoFpas
        ' ToList copies the array into a new list, so later edits to the caller's array do not
        ' reach this object.
        _classificaoValida = classificaoValida.ToList
    End Sub
    Private _codigo As String
    Private _classificaoValida As List(Of String)

    Public Property Codigo() As String
        Get
            Return _codigo
        End Get
        Set(ByVal value As String)
            _codigo = value
        End Set
    End Property

    Public Property ClassificacaoValida() As List(Of String)
        Get
            Return _classificaoValida
        End Get
        Set(ByVal value As List(Of String))
            _classificaoValida = value
        End Set
    End Property
End Class
