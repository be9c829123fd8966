Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base

Namespace EFDREINF.Eventos.Modelo
    ''' <summary>
    ''' Creates REINF event objects from InfoEventoReinf. The private constructor means only the
    ''' shared method is used.
    ''' </summary>
    Public NotInheritable Class EventoFactory
        Private Sub New()

        End Sub

        ''' <summary>retorna um objeto destino EventoEFDReinf a partir de informações passadas por parâmetro</summary>
        ''' <returns>objeto com a classe base de um Evento EFDReinf</returns>
        Public Shared Function RetornaEvento(ByVal infoEvento As InfoEventoReinf) As EventoEFDReinf
            Try
                If Not IsNothing(infoEvento.ClasseEvento) Then
                    ' ClasseEvento needs a public parameterless constructor, or CreateInstance
                    ' throws and the Catch rethrows it unchanged.
                    Return Activator.CreateInstance(infoEvento.ClasseEvento)
                Else
                    ' A missing ClasseEvento returns Nothing instead of throwing, so callers must
                    ' check the result.
                    Return Nothing
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
