' Thin COM-visible layer over the GrupoRelacionamento, AgrupRelacionamento and Relacionamento data
' objects, covering groups and the links between groups and relationships. Each method creates a
' fresh data object and sets Where filters, joins and ordering on it. It then runs Load,
' LoadByPrimaryKey, Insert, Delete or DeleteFromQuery and returns the object for reading. No state
' is kept between calls, so the methods can be called in any order.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

<ComClass()> _
Public Class GerGrupoRelacionamento
    Implements IDisposable

    Public Enum EnumAtInatGrupoRelacionamento
        Ativo
        Inativo
        Todos
    End Enum

#Region "Exluir"
    Sub ExcluirGrupoRelacionamento(ByVal intNumGrupo As Integer)
        Try
            Using bobjGrupoRelacionamento As New GrupoRelacionamento
                bobjGrupoRelacionamento.Delete(intNumGrupo)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Consultar"
    Function ConsultarGrupoRelacionamento(ByVal EnumAtInatGrpRel As EnumAtInatGrupoRelacionamento, Optional ByVal strDescricao As String = "") As GrupoRelacionamento
        Try
            Using bobjGrupoRelacionamento As New GrupoRelacionamento
                Select Case EnumAtInatGrpRel
                    Case EnumAtInatGrupoRelacionamento.Ativo
                        bobjGrupoRelacionamento.Where.AtInat_grlc.Value = EnumAtInatGrupoRelacionamento.Ativo
                    Case EnumAtInatGrupoRelacionamento.Inativo
                        bobjGrupoRelacionamento.Where.AtInat_grlc.Value = EnumAtInatGrupoRelacionamento.Inativo
                End Select

                ' An empty description adds no condition; otherwise Descr_grlc is compared with
                ' Like using the text exactly as given, since this method adds no wildcard
                ' characters.
                If Not strDescricao.Equals(String.Empty) Then
                    bobjGrupoRelacionamento.Where.Descr_grlc.Operator = WhereParameter.Operand.Like
                    bobjGrupoRelacionamento.Where.Descr_grlc.Value = strDescricao
                End If

                bobjGrupoRelacionamento.Query.AddOrderBy("Num_grlc", WhereParameter.Dir.ASC)

                ' The "AND" argument combines the status and description conditions, so asking for
                ' Ativo with a description pattern returns only active groups that match it.
                bobjGrupoRelacionamento.Query.Load("AND")

                Return bobjGrupoRelacionamento
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Function ConsultarAgrupComDescrRelacPorGrupo(ByVal intNumGrupo As Integer) As AgrupRelacionamento
        Try
            Using bobjAgrupRelac As New AgrupRelacionamento
                ' The inner join on NumRlc_agr = Num_rlc adds the relationship description
                ' Descr_rlc to each link row and drops links whose relationship row is absent.
                bobjAgrupRelac.Joins.Add("Relacionamento", JoinParameter.enumJoinType.InnerJoin)
                bobjAgrupRelac.Joins("Relacionamento").NumRlc_agr.JoinColumn = "Num_rlc"
                bobjAgrupRelac.Joins("Relacionamento").AddResultColumn("Descr_rlc")
                bobjAgrupRelac.Where.NumGrlc_agr.Value = intNumGrupo
                ' The group filter makes the first sort key constant, so in effect rows are
                ' ordered by relationship number.
                bobjAgrupRelac.Query.AddOrderBy("NumGrlc_agr", WhereParameter.Dir.ASC)
                bobjAgrupRelac.Query.AddOrderBy("NumRlc_agr", WhereParameter.Dir.ASC)
                bobjAgrupRelac.Query.Load("AND")
                Return bobjAgrupRelac
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Function ConsultarAgrupRelacionamentoPorGrupo(ByVal intNumGrupo As Integer) As AgrupRelacionamento
        Try
            Using bobj As New AgrupRelacionamento
                bobj.Where.NumGrlc_agr.Value = intNumGrupo
                ' Loads every link row of the group with only the link table's columns and no
                ' ordering set here.
                bobj.Query.Load("AND")
                Return bobj
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Function ConsultarRelacionamentoPorGrupo(ByVal intNumGrupo As Integer) As Relacionamento
        Try
            Using bobjRelacionamento As New Relacionamento
                ' Relationships are reached through the link table, joined on Num_rlc =
                ' NumRlc_agr, so only relationships linked to the group are loaded.
                bobjRelacionamento.Joins.Add("AgrupRelacionamento")
                bobjRelacionamento.Joins("AgrupRelacionamento").Num_rlc.JoinColumn = "NumRlc_agr"
                Using bobjAgrupRelacionamento As New AgrupRelacionamento
                    bobjAgrupRelacionamento.Where.NumGrlc_agr.Value = intNumGrupo
                    ' A temporary link object is used only to build its NumGrlc_agr Where
                    ' parameter, which is added to the relationship query before that object is
                    ' disposed.
                    bobjRelacionamento.Query.AddWhereParemeter(bobjAgrupRelacionamento.Where.NumGrlc_agr)
                End Using
                bobjRelacionamento.Query.Load()
                Return bobjRelacionamento
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Inserir"
    Sub InserirAgrupRelacionamento(ByVal InfoAgrupRelacionamento As AgrupRelacionamentoInfo)
        Try
            Using bobjAgrupRelacionamento As New AgrupRelacionamento
                bobjAgrupRelacionamento.Insert(InfoAgrupRelacionamento)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Sub ExcluirAgrupRelacionamento(ByVal intNumGrupo As Integer, Optional ByVal intNumRelacionamento As Integer = 0)
        Try
            Using bobjAgrupRelacionamento As New AgrupRelacionamento
                bobjAgrupRelacionamento.Where.NumGrlc_agr.Value = intNumGrupo
                ' Zero means every link of the group is deleted. For example, (5) removes all rows
                ' with NumGrlc_agr 5, while (5, 3) removes only the link between group 5 and
                ' relationship 3.
                If Not intNumRelacionamento.Equals(0) Then
                    bobjAgrupRelacionamento.Where.NumRlc_agr.Value = intNumRelacionamento
                End If
                bobjAgrupRelacionamento.Query.DeleteFromQuery("AND")
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Alterar"
    Function ConsultarAgrupRelacionamentoPorChave(ByVal intNumGrupo As Integer, ByVal intNumRelacionamento As Integer) As AgrupRelacionamento
        Try
            Using bobjAgrupRelacionamento As New AgrupRelacionamento
                bobjAgrupRelacionamento.LoadByPrimaryKey(intNumGrupo, intNumRelacionamento)
                Return bobjAgrupRelacionamento
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "IDisposable Support"

    Private disposedValue As Boolean = False        ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The instance holds no resources, so Dispose only records that it ran; repeated calls
        ' have no further effect.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
    
End Class
