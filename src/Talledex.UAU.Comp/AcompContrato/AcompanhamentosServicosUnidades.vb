' Holds a COM-visible list of AcompanhamentoServico entries and offers lookups by Servico. Each
' lookup reads the collection passed as its first argument, not the instance it is called on, so
' any instance can query another. retornaIndiceUnidade finds the first matching position and
' retornaQuantasUnidAcompPorServ counts matches. retornaNumPer and retornaQtdeAcomp read one given
' index and only return its value when that entry's Servico matches.
Imports Talledex.UAU.Repositorio

Namespace AcompContrato
    <ComClass()>
    Public Class AcompanhamentosServicosUnidades

        Public Property ListaAcompUnidServ As New List(Of AcompanhamentoServico)

        Public Sub AdicionarAcompanhamentoDeUnidade(acompUnidServ As AcompanhamentoServico)
            Try
                ListaAcompUnidServ.Add(acompUnidServ)
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Returns -1 when the list is empty or no entry matches; with entries A, B, B and servico
        ''' B it returns 1, the first match.
        ''' </summary>
        Public Function retornaIndiceUnidade(ByVal listAcompServUnid As AcompanhamentosServicosUnidades, ByVal servico As String) As Integer
            retornaIndiceUnidade = -1
            Try
                For intI As Integer = 0 To listAcompServUnid.ListaAcompUnidServ.Count - 1
                    If listAcompServUnid.ListaAcompUnidServ(intI).Servico.Equals(servico) Then
                        retornaIndiceUnidade = intI
                        Exit For
                    End If
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Counts every match, not just the first: entries A, B, B and servico B give 2; an empty
        ''' list gives 0.
        ''' </summary>
        Public Function retornaQuantasUnidAcompPorServ(ByVal listAcompServUnid As AcompanhamentosServicosUnidades, ByVal servico As String) As Integer
            retornaQuantasUnidAcompPorServ = 0
            Try
                For intI As Integer = 0 To listAcompServUnid.ListaAcompUnidServ.Count - 1
                    If listAcompServUnid.ListaAcompUnidServ(intI).Servico.Equals(servico) Then
                        retornaQuantasUnidAcompPorServ += 1
                    End If
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' If the entry at intI has another Servico, nothing is assigned and the function returns
        ''' 0; an intI outside the list raises ArgumentOutOfRangeException, which is rethrown.
        ''' </summary>
        Public Function retornaNumPer(ByVal listAcompServUnid As AcompanhamentosServicosUnidades, ByVal servico As String, ByVal intI As Integer) As Integer
            Try
                If listAcompServUnid.ListaAcompUnidServ(intI).Servico.Equals(servico) Then
                    retornaNumPer = CInt(listAcompServUnid.ListaAcompUnidServ(intI).NumPerson)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Unlike the other lookups, exceptions here are caught and not rethrown, so a bad index or
        ''' a non-matching Servico both return 0.
        ''' </summary>
        Public Function retornaQtdeAcomp(ByVal listAcompServUnid As AcompanhamentosServicosUnidades, ByVal servico As String, ByVal intI As Integer) As Double
            Try
                If listAcompServUnid.ListaAcompUnidServ(intI).Servico.Equals(servico) Then
                    retornaQtdeAcomp = listAcompServUnid.ListaAcompUnidServ(intI).QtdeAcomp
                End If
            Catch ex As Exception
            End Try
        End Function
        '--------------------------------------------------------------------------------
        '-- Atualiza campo Retrabalho do primeiro registro da lista de acompanhamentos
        '-- TCM-415
        '--------------------------------------------------------------------------------
        Public Function MarcarComoRetrabalho(listAcomp As AcompanhamentosServicosUnidades) As AcompanhamentosServicosUnidades
            ' Only index 0 is changed; an empty list raises ArgumentOutOfRangeException, which is
            ' rethrown, and the object passed in is returned rather than a copy.
            Try
                listAcomp.ListaAcompUnidServ(0).Retrabalho = True
            Catch ex As Exception
                Throw ex
            End Try
            Return listAcomp
        End Function

    End Class
End Namespace
