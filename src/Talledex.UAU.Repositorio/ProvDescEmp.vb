' Makes _ProvDescEmp listable through IListable and adds two loaders. One runs caller-supplied
' SQL. The other loads one company's rows through the Where filter, optionally keeping only rows
' with AtInat_PDEmp = 0. All of them fill the same row set that QuantidadeRegistros and Registros
' then report.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProvDescEmp
    Inherits _ProvDescEmp
    Implements IListable

#Region "Properties"
    Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return Me.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private, so it is reachable only through IListable; it returns the current DefaultView.
    ''' </summary>
    Private ReadOnly Property IListable_Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property
#End Region

#Region "Métodos da Interface"
    Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
        Me.LoadFromSql(query)
    End Sub
#End Region

#Region "Load By"
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' With somenteAtivos False, every row of the company loads; with True, only rows whose
    ''' AtInat_PDEmp is 0 load.
    ''' </summary>
    Public Sub CarregarPorEmpresa(ByVal empresa As Integer, Optional ByVal somenteAtivos As Boolean = False)

        Try
            ' Reset first so filters from an earlier query on this instance do not narrow this
            ' load.
            Me.Where.WhereClauseReset()
            ' filtrando pela empresa informada
            Me.Where.CodEmp_PDEmp.Value = empresa
            ' se somente ativos
            If somenteAtivos Then
                ' Set only when requested, so the default call applies no AtInat_PDEmp condition
                ' at all.
                Me.Where.AtInat_PDEmp.Value = 0
            End If
            ' carrega os registros de acordo com o filtro
            Me.Query.Load()          ' carregando os resultados pesquisados do banco

        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
