Namespace MDFe.ClassesEventos.Factory

    ''' <summary>
    ''' Classe pública usada para criar outras instâncias de eventos.
    ''' </summary>
    Public NotInheritable Class EventoFactory

#Region " Construtores "
        ''' <summary>
        ''' Construtor padrão.
        ''' </summary>
        Private Sub New()
        End Sub
#End Region

#Region " Metodos "

        ''' <summary>
        ''' Faz a criação de novos eventos com base no parametro de entrada que representa a partir de qual classe você está tentando instanciar.
        ''' </summary>
        ''' <returns>A nova instancia do evento.</returns>
        Public Shared Function RetornaEvento(ByVal infoEvento As Eventos.Base.InfoEventoMDFe) As Modelo.EventoMDFe

            Try
                ' A Nothing ClasseEvento makes the method return Nothing instead of raising, so
                ' callers must check the result. A Nothing infoEvento is not guarded and fails on
                ' this line.
                If Not IsNothing(infoEvento.ClasseEvento) Then


                    ' The class must have a public parameterless constructor and must be
                    ' assignable to EventoMDFe. Otherwise Activator or the implicit conversion
                    ' throws, and the Catch below rethrows it unchanged.
                    Dim xEvento As Modelo.EventoMDFe = Activator.CreateInstance(infoEvento.ClasseEvento)

                    Return xEvento

                End If
            Catch ex As Exception
                Throw
            End Try

            ' This is reached only when ClasseEvento is Nothing.
            Return Nothing

        End Function

        ''' <summary>
        ''' Faz a criação de novos eventos com base no parametro de entrada que representa o código do evento.
        ''' </summary>
        ''' <returns>A nova instancia do evento.</returns>
        Public Shared Function RetornaInstanciaEvento(ByVal tipoEvento As Enumeradores.EnMDFeGerais) As IMDFeEvento

            Dim xReturn As IMDFeEvento = Nothing

            Select Case tipoEvento
                Case Enumeradores.EnMDFeGerais.Manifesto
                    xReturn = Nothing
                Case Else
                    xReturn = Nothing
            End Select

            Return xReturn

        End Function

#End Region

    End Class

End Namespace
