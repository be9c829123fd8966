''' <summary>
''' Reads relationship records through Repositorio.Relacionamento, either filtered by number and
''' active/inactive status or all records ordered by Num_rlc ascending. Each method builds the
''' repository inside a Using block and returns it, so Dispose has already been called on that
''' object when the caller receives it. The class's own Dispose only records that it was called.
''' </summary>
<ComClass()> _
Public Class GerRelacionamento
    Implements IDisposable

#Region " IDisposable Support "
    ' Necessário para detectar chamadas redundantes
    Private disposedValue As Boolean = False

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The disposing branch is empty, so both paths only set the flag and no resources are
        ' released.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Este código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


    Public Enum EnumAtInatRelacionamento
        Ativo = 0
        Inativo = 1
        Todos = 2
    End Enum

    Public Function ConsultarRelacionamentoPorCodigoStatus(ByVal intNumRelacionamento As Integer, ByVal EnumAtInatRel As EnumAtInatRelacionamento) As Repositorio.Relacionamento
        Try
            Using oRepRel As New Repositorio.Relacionamento
                With oRepRel
                    .Where.Num_rlc.Value = intNumRelacionamento
                    ' The enum's numeric value (0, 1 or 2) goes straight into the filter, and
                    ' Load("AND") requires both conditions to match.
                    .Where.AtInat_rlc.Value = EnumAtInatRel
                    .Query.Load("AND")
                    Return oRepRel
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultarTodosRelacionamentos() As Repositorio.Relacionamento
        Try
            Using oRepRel As New Repositorio.Relacionamento
                With oRepRel
                    .Query.AddOrderBy("Num_rlc", DAL.WhereParameter.Dir.ASC)
                    .LoadAll()

                    Return oRepRel
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
