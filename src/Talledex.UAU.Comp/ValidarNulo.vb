''' <summary>
''' Uses reflection to walk every public property of the entity and writes DBNull.Value into each
''' one that currently reads Nothing.
''' </summary>
Public Class ValidarNulo(Of TEntity)

    Public Sub IsNullPropriedade(ByVal entidade As TEntity)

        For Each Propriedade As System.Reflection.PropertyInfo In entidade.GetType().GetProperties()
            If Not Propriedade Is Nothing Then
                If Propriedade.GetValue(entidade, Nothing) Is Nothing Then
                    Propriedade.SetValue(entidade, DBNull.Value, Nothing)
                End If
            End If
        Next

    End Sub
End Class
