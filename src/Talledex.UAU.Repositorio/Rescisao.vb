' Wraps the generated _Rescisao class. The instance can be filled from raw SQL through
' IListable.CarregarConsulta or loadDefaultView. It can also be filled by
' CarregarPorEmpresaFuncionario, which builds a joined and filtered query on the instance's own
' Where, Joins and Query objects. Afterwards, QuantidadeRegistros and the private Registros read
' whatever the instance holds.
Imports System.Data
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Rescisao
    Inherits _Rescisao
    Implements IListable

    Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property
    Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub

    Public Sub New()

    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Pegando a rescisão de sua capacitacao correspondente
    Public Sub CarregarPorEmpresaFuncionario(ByVal _Empresa As Integer, ByVal _CodigoFuncionario As Integer)
        Try
            Dim empresa As New Empresas

            ' Clears earlier Where filters so that only the conditions set below take part in this
            ' load.
            Me.Where.WhereClauseReset()
            ' The inner join keeps only rows with a matching CapacitacaoRH record, where
            ' NumCapRH_Res equals Num_CapRH.
            Me.Joins.Add("CapacitacaoRH", JoinParameter.enumJoinType.InnerJoin)
            Me.Joins("CapacitacaoRH").NumCapRH_Res.JoinColumn = "Num_CapRH"
            Me.Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
            ' Empresas is joined on CapacitacaoRH.Empresa_CapRH, not on this table, so the company
            ' filter acts through the linked CapacitacaoRH row.
            Me.Joins("Empresas").AddJoinCondition(Me.Joins("CapacitacaoRH"), _CapacitacaoRH.Parameters.Empresa_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"


            'filtro de empresa e matricula
            Me.Where.NumCapRH_Res.Value = _CodigoFuncionario

            ' The company column belongs to a joined table, so its parameter is taken with TearOff
            ' from a separate Empresas instance and added to this query.
            Dim param As WhereParameter
            param = empresa.Where.TearOff.Codigo_emp
            param.Value = _Empresa
            Me.Query.AddWhereParemeter(param)


            ' Runs the query with the conditions combined by "AND". For example, (5, 120) keeps
            ' rows where NumCapRH_Res is 120 and the linked Empresas row has Codigo_emp 5.
            Me.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
