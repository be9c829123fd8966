' Extends the approval manager with a control-type enumeration and a nested EmpObra class that
' pairs an empresa value with an obra value.
Partial Public Class GerAprovacao
    Inherits DtoAprovacao
    Implements IDisposable
    ''' <summary>
    ''' The values are fixed explicitly at 1 and 2, so stored or compared integers keep their
    ''' meaning even if the members are reordered.
    ''' </summary>
    Public Enum EnTipoControle As Integer
        ControlaSeq = 1
        GerarProcAuto = 2
    End Enum
    Partial Public Class EmpObra

        Public Property empresa() As Short
            Get
                Return _empresa
            End Get
            Set(ByVal value As Short)
                _empresa = value
            End Set
        End Property

        Public Property obra() As String
            Get
                Return _obra
            End Get
            Set(ByVal value As String)
                _obra = value
            End Set
        End Property

    End Class

End Class
