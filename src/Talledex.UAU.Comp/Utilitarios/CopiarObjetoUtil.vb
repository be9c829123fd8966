' Copies objects by reflection: a new instance is made from the type's public parameterless
' constructor, then each readable, writable, non-indexed public property is copied across.
' CopiarObjeto(Object) copies values as they are and skips null columns on Info-derived sources.
' CopiarLista copies each element through the private generic overload, which copies value types
' and strings directly and sends other non-null values to a nested copy.
Namespace Utilitarios
Public Class CopiarObjetoUtil

    Function CopiarObjeto(ByVal ObjetoOrigem As Object) As Object

        Try

            Dim tipo As Type = ObjetoOrigem.GetType()

            Dim objetoRetorno As New Object

            objetoRetorno = Activator.CreateInstance(tipo)

            Dim propriedades() As Reflection.PropertyInfo
            propriedades = tipo.GetProperties()

            For Each p As Reflection.PropertyInfo In propriedades

                ' Indexed properties such as Item are skipped because GetValue and SetValue would
                ' need index arguments for them.
                If Not p.CanRead OrElse Not p.CanWrite OrElse p.GetIndexParameters().Length > 0 Then Continue For

                ' Only a direct base type of Info qualifies. IsColumnNull is bound at run time,
                ' and properties whose column is null keep the new instance's default.
                If ObjetoOrigem.GetType().BaseType.Equals(GetType(Talledex.UAU.DAL.Info)) Then

                    If Not ObjetoOrigem.IsColumnNull(p.Name) Then

                        p.SetValue(objetoRetorno, p.GetValue(ObjetoOrigem, Nothing), Nothing)

                    End If

                Else

                    p.SetValue(objetoRetorno, p.GetValue(ObjetoOrigem, Nothing), Nothing)

                End If

            Next p

            Return objetoRetorno

        Catch ex As Exception

            Throw

        End Try

    End Function

    Public Function CopiarLista(Of T)(listaOrigem As List(Of T)) As List(Of T)

        Dim listaCopiada As New List(Of T)

        For Each objetoOrigem In listaOrigem

            Dim objetoCopiado = CopiarObjeto(objetoOrigem)
            listaCopiada.Add(objetoCopiado)

        Next

        Return listaCopiada

    End Function

    Private Function CopiarObjeto(Of T)(objetoOrigem As T) As T

        Try

            Dim objetoRetorno As T
            Dim tipo As Type = If(objetoOrigem IsNot Nothing, objetoOrigem.GetType(), GetType(T))

            objetoRetorno = CType(Activator.CreateInstance(tipo), T)

            For Each p As Reflection.PropertyInfo In tipo.GetProperties()

                If Not p.CanRead OrElse Not p.CanWrite OrElse p.GetIndexParameters().Length > 0 Then Continue For

                Dim valorPropriedade As Object = p.GetValue(objetoOrigem)
                Dim valorCopiado As Object = Nothing

                ' Nothing and DBNull leave valorCopiado as Nothing, so the target property is
                ' cleared.
                If valorPropriedade IsNot Nothing AndAlso
                    Not IsDBNull(valorPropriedade) Then

                    If valorPropriedade.GetType().IsValueType OrElse
                        TypeOf valorPropriedade Is String Then

                        valorCopiado = valorPropriedade

                    Else

                        ' With an Object argument this call binds to the public non-generic
                        ' CopiarObjeto, so the nested value gets a one-level copy of its
                        ' properties.
                        valorCopiado = CopiarObjeto(valorPropriedade)

                    End If

                End If

                p.SetValue(objetoRetorno, valorCopiado)

            Next

            Return objetoRetorno

        Catch ex As Exception
            ' Unlike the public overload, failures here are wrapped with a fixed message, and the
            ' original exception is kept as the inner exception.
            Throw New Exception("Erro ao copiar objeto.", ex)
        End Try

    End Function

End Class
End Namespace
