Imports Talledex.UAU.Repositorio

''' <summary>
''' Environment of the installment calculations: holds the shared globals (clsGlobaisParcelas) and
''' hands out RotinasCalcParcela objects that use them. Index plans of sales that do not exist yet
''' (a sale model or a proposal) are loaded into the shared plan under a stand-in sale number.
''' </summary>
Public Class AmbienteCalcVendas

    Private ReadOnly GlobaisParcelas As clsGlobaisParcelas

    Public Sub New()
        Me.New(Nothing)
    End Sub

    ''' <summary>With no globals given, new ones are created and loaded from the database.</summary>
    Public Sub New(globais As clsGlobaisParcelas)
        If globais Is Nothing Then
            globais = New clsGlobaisParcelas()
            globais.Carregar()
        End If
        If globais.GetGerPlanoIndexador Is Nothing Then globais.SetGerPlanoIndexador(New GerPlanoIndexador(False))
        If globais.GetGerValIdx Is Nothing Then globais.SetGerValIdx(New GerValIdx())
        GlobaisParcelas = globais
    End Sub

    Public Function GetGlobaisParcelas() As clsGlobaisParcelas
        Return GlobaisParcelas
    End Function

    Public Function GetNewRotinasCalculoParcelas() As RotinasCalcParcela
        Return New RotinasCalcParcela(GlobaisParcelas)
    End Function

    ''' <summary>
    ''' Loads the index plan of sale model NumMven_MvIdx as the plan of sale VendaFake of the given
    ''' company and project. A plan line set to follow the contract date starts QtdDifMesesDtContr
    ''' months after DataProposta; any other starts on its own date.
    ''' </summary>
    Public Sub CarregarPlanoIndexadorDeModeloDeVenda(NumMven_MvIdx As Integer, Empresa As Short, Obra As String, VendaFake As Integer, DataProposta As Date)
        Dim plano As New ModVenPlanoIdx
        plano.Where.NumMven_MvIdx.Value = NumMven_MvIdx
        plano.Query.AddOrderBy("NumPlano_MvIdx", Talledex.UAU.DAL.WhereParameter.Dir.ASC)
        plano.Query.AddOrderBy("DataIni_MvIdx", Talledex.UAU.DAL.WhereParameter.Dir.ASC)
        If Not plano.Query.Load() Then Exit Sub
        Do While Not plano.DefaultView.EOF
            Dim data As Date = plano.DataIni_MvIdx
            If plano.BuscaDtContr_MvIdx = 1 Then
                data = DateAdd(DateInterval.Month, plano.QtdDifMesesDtContr_MvIdx, DataProposta)
            End If
            GlobaisParcelas.GetGerPlanoIndexador.AddItemPlanoParcela(data, plano.CodIdx_MvIdx, plano.NumPlano_MvIdx, TipoIndice(plano.CodIdx_MvIdx), Empresa, Obra, VendaFake)
            plano.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' Loads the index plan of proposal numeroProposta as the plan of sale numeroProposta of the
    ''' proposal's company and project, the keys its installment rows carry.
    ''' </summary>
    Public Sub CarregarPlanoIndexadorDaProposta(numeroProposta As Integer)
        Dim plano As New PropostaPlanoIndexador
        plano.Where.NumProp_ppi.Value = numeroProposta
        plano.Query.AddOrderBy("GrupoIdx_ppi", Talledex.UAU.DAL.WhereParameter.Dir.ASC)
        plano.Query.AddOrderBy("Data_ppi", Talledex.UAU.DAL.WhereParameter.Dir.ASC)
        If Not plano.Query.Load() Then Exit Sub
        Dim proposta As New PropostaVenda
        proposta.LoadByPrimaryKey(numeroProposta)
        Do While Not plano.DefaultView.EOF
            GlobaisParcelas.GetGerPlanoIndexador.AddItemPlanoParcela(plano.Data_ppi, plano.CodIdx_ppi, plano.GrupoIdx_ppi, TipoIndice(plano.CodIdx_ppi), proposta.Empresa_pven, proposta.Obra_pven, numeroProposta)
            plano.MoveNext()
        Loop
    End Sub

    Private Shared Function TipoIndice(codIdx As String) As Integer
        Dim indice As New Indices
        indice.Where.Cod_idx.Value = codIdx
        If indice.Query.Load() Then Return indice.Tipo_idx
        Return 0
    End Function

End Class
