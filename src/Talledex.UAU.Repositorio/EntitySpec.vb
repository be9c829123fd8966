''' <summary>
''' What the business components read of a table class without an instance: es.TableName, the
''' table the class reads and writes (its QuerySource), the name they join it by.
''' </summary>
Public Class EntitySpec
    Public Sub New(ByVal tableName As String)
        Me.TableName = tableName
    End Sub

    Public ReadOnly Property TableName() As String
End Class

Partial Public MustInherit Class _Empresas
    Public Shared ReadOnly Property es() As New EntitySpec("Empresas")
End Class

Partial Public MustInherit Class _InsumosGeral
    Public Shared ReadOnly Property es() As New EntitySpec("InsumosGeral")
End Class

Partial Public MustInherit Class _ItensCotComparativos_temp
    Public Shared ReadOnly Property es() As New EntitySpec("ItensCotComparativos_temp")
End Class

Partial Public MustInherit Class _MarcaInsumo
    Public Shared ReadOnly Property es() As New EntitySpec("MarcaInsumo")
End Class

Partial Public MustInherit Class _Obras
    Public Shared ReadOnly Property es() As New EntitySpec("Obras")
End Class

Partial Public MustInherit Class _Pedidos
    Public Shared ReadOnly Property es() As New EntitySpec("Pedidos")
End Class

Partial Public MustInherit Class _RequisicaoCompra
    Public Shared ReadOnly Property es() As New EntitySpec("RequisicaoCompra")
End Class
