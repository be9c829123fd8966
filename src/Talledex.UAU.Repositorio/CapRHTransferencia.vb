' Loads _CapRHTransferencia rows for one NumCapRH_CapRhTra value into this object, either from raw
' SQL text or through the inherited Where and Query builders. The builder methods order by
' NumSeq_CapRhTra, so the sequence number decides both the listing order and which row counts as
' the latest one. Results stay in this instance for the IListable members to count and read.
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CapRHTransferencia
    Inherits _CapRHTransferencia
    Implements IListable

#Region "IListable"

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    Private ReadOnly Property IListable_Registros() As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub
#End Region

#Region "Estrutura"
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Métodos PErsonalizados"
    ''' <summary>
    ''' Método utilizado para consultar todas as Transferências Temporárias de acordo com o número da Capacitação.
    ''' Utilizado para o e-Social (Evento S-2300).
    ''' </summary>
    ''' <param name="_NumCapRH">Número da Capacitação a ser utilizada</param>
    Public Sub LoadByNumCapRH(ByVal _NumCapRH As Integer, Optional ByVal _OnlyESocial As Boolean = False, Optional ByVal _OnlyESucessao As Boolean = False)
        Try
            ' Clearing first keeps conditions from an earlier load on this instance out of the new
            ' query.
            Where.WhereClauseReset()

            Where.NumCapRH_CapRhTra.Value = _NumCapRH


            ' For example, (42, True, False) loads rows with NumCapRH_CapRhTra = 42 and
            ' ESocial_CapRhTra = True, in ascending NumSeq_CapRhTra order. With both flags False,
            ' only the number filter applies.
            If _OnlyESocial Then
                Where.ESocial_CapRhTra.Value = True
            End If

            If _OnlyESucessao Then
                Where.TipoTrans_CapRhTra.Value = 1
            End If

            Query.AddOrderBy(_CapRHTransferencia.ColumnNames.NumSeq_CapRhTra, DAL.WhereParameter.Dir.ASC)
            Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub CarregaUltimaTransferenciaFuncionario(ByVal capacitacao As Integer)
        Where.WhereClauseReset()
        ' Top 1 combined with descending NumSeq_CapRhTra keeps only the row with the highest
        ' sequence for that capacitacao. If no row matches, nothing is loaded.
        Query.Top = 1
        Where.NumCapRH_CapRhTra.Value = capacitacao
        Query.AddOrderBy(_CapRHTransferencia.ColumnNames.NumSeq_CapRhTra, DAL.WhereParameter.Dir.DESC)
        Query.Load("AND")
    End Sub
#End Region

End Class
