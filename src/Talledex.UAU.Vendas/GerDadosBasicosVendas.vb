' Supplies DTO lists of active basic sales records: charge parameters, installment types, cost
' types, collection statuses and deed statuses. Charge parameters come from hand-built SQL. A
' private base query joins ParametroCobranca to Bancos and CCorrente and ends with a WHERE on
' AtInat_pcb. Each narrower overload appends AND clauses to the output of the overload below it.
' The public overloads call the matching builder and map the rows to ParametroCobrancaDTO. The
' other lists use repository query objects: they add result columns aliased to DTO property names,
' set an equality filter on the status column, then call Load before converting.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' Classe responsável por manipular dados básicos de vendas
''' </summary>
Public Class GerDadosBasicosVendas

#Region "Métodos Privados"

    ''' <summary>
    ''' Column aliases come from ParametroCobrancaDTO.PropName, so each result column carries the
    ''' name of the DTO property it fills. The CCorrente join matches company, bank and account, so
    ''' a parameter without its checking account is left out.
    ''' </summary>
    Private Function RetornaConsultaParametroCobranca(ByVal ativoInativo As Comp.EnumStatusAtivoInativo) As String
        Try

            Dim sSql As New Text.StringBuilder

            sSql.Append(String.Format(" SELECT Bancos.Numero_banco                  AS {0}", ParametroCobrancaDTO.PropName.Banco))
            sSql.Append(String.Format("      , Bancos.Nome_banco                    AS {0}", ParametroCobrancaDTO.PropName.NomeBanco))
            sSql.Append(String.Format("      , CCorrente.Conta_banco                AS {0}", ParametroCobrancaDTO.PropName.Conta))
            sSql.Append(String.Format("      , CCorrente.Agencia_banco              AS {0}", ParametroCobrancaDTO.PropName.Agencia))
            sSql.Append(String.Format("      , ParametroCobranca.CarteiraCbc_pcb    AS {0}", ParametroCobrancaDTO.PropName.Carteira))
            sSql.Append(String.Format("      , ParametroCobranca.Num_pcb            AS {0}", ParametroCobrancaDTO.PropName.Codigo))
            sSql.Append(String.Format("      , ParametroCobranca.Descr_pcb          AS {0}", ParametroCobrancaDTO.PropName.Descricao))
            sSql.Append(String.Format("      , ParametroCobranca.Empresa_pcb        AS {0}", ParametroCobrancaDTO.PropName.Empresa))
            sSql.Append(String.Format("      , ParametroCobranca.CedenteRemessa_pcb AS {0}", ParametroCobrancaDTO.PropName.Cedente))
            sSql.Append(" FROM   ParametroCobranca  ")
            sSql.Append(" INNER JOIN   Bancos  ")
            sSql.Append("    ON  Bancos.Numero_banco = ParametroCobranca.NumeroBanco_pcb  ")
            sSql.Append(" INNER JOIN   CCorrente  ")
            sSql.Append("    ON  CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb  ")
            sSql.Append("    AND CCorrente.Numero_banco  = ParametroCobranca.NumeroBanco_pcb ")
            sSql.Append("    AND CCorrente.Conta_banco   = ParametroCobranca.ContaBanco_pcb  ")
            ' A status of 2 becomes the list 0,1, covering both states. Any other value is written
            ' as its integer, giving IN (n) for that single state.
            sSql.Append(String.Format(" WHERE ParametroCobranca.AtInat_pcb IN ({0}) ", IIf(Not ativoInativo = 2, CInt(ativoInativo), "0,1")))

            Return sSql.ToString

        Catch ex As Exception

            ' Every Catch in this class rethrows with Throw, which keeps the original stack trace,
            ' so callers see the underlying repository or SQL exception.
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Reuses the base query built for active records and appends the company filter. The AND works
    ''' only because that base query already ends in a WHERE clause.
    ''' </summary>
    Private Function RetornaConsultaParametroCobranca(ByVal ativoInativo As Comp.EnumStatusAtivoInativo, ByVal empresa As Short) As String
        Try

            Dim sSql As New Text.StringBuilder

            sSql.Append(RetornaConsultaParametroCobranca(Comp.EnumStatusAtivoInativo.Ativo))
            sSql.Append(String.Format(" AND ParametroCobranca.Empresa_pcb = {0}", empresa))

            Return sSql.ToString

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Chains one level further: active records, then company, then bank number, each appended as
    ''' another AND condition.
    ''' </summary>
    Private Function RetornaConsultaParametroCobranca(ByVal ativoInativo As Comp.EnumStatusAtivoInativo, ByVal empresa As Short, ByVal banco As Short) As String
        Try

            Dim sSql As New Text.StringBuilder

            sSql.Append( _
                RetornaConsultaParametroCobranca( _
                    Comp.EnumStatusAtivoInativo.Ativo _
                    , empresa))
            sSql.Append(String.Format(" AND ParametroCobranca.NumeroBanco_pcb = {0}", banco))

            Return sSql.ToString

        Catch ex As Exception

            Throw

        End Try
    End Function

#End Region

#Region "Métodos Públicos"

    Public Function ConsultarParametroCobrancaAtivo() As List(Of ParametroCobrancaDTO)
        Try

            Dim sSql As New Text.StringBuilder

            sSql.Append(RetornaConsultaParametroCobranca(Comp.EnumStatusAtivoInativo.Ativo))

            ' The query text is passed to ToList through the IListable interface of a new
            ' ParametroCobranca instance, which returns the DTO list.
            Return CType(New ParametroCobranca, IListable).ToList(Of ParametroCobrancaDTO)(sSql.ToString)

        Catch ex As Exception

            Throw

        End Try
    End Function

    Public Function ConsultarParametroCobrancaAtivo(ByVal empresa As Short) As List(Of ParametroCobrancaDTO)
        Try

            Dim sSql As New Text.StringBuilder

            sSql.Append(RetornaConsultaParametroCobranca(Comp.EnumStatusAtivoInativo.Ativo, empresa))

            Return CType(New ParametroCobranca, IListable).ToList(Of ParametroCobrancaDTO)(sSql.ToString)

        Catch ex As Exception

            Throw

        End Try
    End Function

    Public Function ConsultarParametroCobrancaAtivo(ByVal empresa As Short, ByVal banco As Short) As List(Of ParametroCobrancaDTO)
        Try

            Dim sSql As New Text.StringBuilder

            sSql.Append(RetornaConsultaParametroCobranca(Comp.EnumStatusAtivoInativo.Ativo, empresa, banco))

            Return CType(New ParametroCobranca, IListable).ToList(Of ParametroCobrancaDTO)(sSql.ToString)

        Catch ex As Exception

            Throw

        End Try
    End Function

    Public Function ConsultarTiposDeParcelasAtivas() As List(Of ParcelasDTO)
        Try

            Dim lParcelas As New Parcelas

            ' Each AddResultColumn pairs a table column with the DTO property it is loaded into;
            ' only these two columns are selected.
            lParcelas.Query.AddResultColumn(Parcelas.ColumnNames.Tipo_par, ParcelasDTO.PropName.Tipo)

            lParcelas.Query.AddResultColumn(Parcelas.ColumnNames.Descricao_par, ParcelasDTO.PropName.Descricao)

            ' The filter value and operator must be set before Query.Load, which runs the select
            ' with them. ToList afterwards converts the loaded rows.
            lParcelas.Where.AtInat_par.Value = Comp.EnumStatusAtivoInativo.Ativo
            lParcelas.Where.AtInat_par.Operator = WhereParameter.Operand.Equal

            lParcelas.Query.Load()

            Return CType(lParcelas, IListable).ToList(Of ParcelasDTO)()


        Catch ex As Exception

            Throw

        End Try
    End Function

    Public Function ConsultarTipoDeCustasAtivas() As List(Of CustasTipoDTO)
        Try

            Dim lCustasTipo As New Repositorio.CustasTipo

            lCustasTipo.Query.AddResultColumn(Repositorio.CustasTipo.ColumnNames.Num_Ctp, CustasTipoDTO.PropName.Codigo)

            lCustasTipo.Query.AddResultColumn(Repositorio.CustasTipo.ColumnNames.Descr_Ctp, CustasTipoDTO.PropName.Descricao)

            ' This follows the same pattern as the installment types, loading only CustasTipo rows
            ' whose AtInat_Ctp equals Ativo.
            lCustasTipo.Where.AtInat_Ctp.Value = Comp.EnumStatusAtivoInativo.Ativo
            lCustasTipo.Where.AtInat_Ctp.Operator = WhereParameter.Operand.Equal

            lCustasTipo.Query.Load()

            Return CType(lCustasTipo, IListable).ToList(Of CustasTipoDTO)()

        Catch ex As Exception

            Throw

        End Try
    End Function

    Public Function ConsultarStatusDecobrancaAtivos() As List(Of StatusCobrancaDTO)
        Try

            Dim lStatusCobranca As New StatusCobranca

            lStatusCobranca.Query.AddResultColumn(StatusCobranca.ColumnNames.Codigo_stc, StatusCobrancaDTO.PropName.Codigo)

            lStatusCobranca.Query.AddResultColumn(StatusCobranca.ColumnNames.Desc_stc, StatusCobrancaDTO.PropName.Descricao)

            ' In this table the active flag is Status_stc rather than an AtInat column.
            lStatusCobranca.Where.Status_stc.Value = Comp.EnumStatusAtivoInativo.Ativo
            lStatusCobranca.Where.Status_stc.Operator = WhereParameter.Operand.Equal

            lStatusCobranca.Query.Load()

            Return CType(lStatusCobranca, IListable).ToList(Of StatusCobrancaDTO)()

        Catch ex As Exception

            Throw

        End Try
    End Function

    Public Function ConsultarStatusDeEscrituraAtivos() As List(Of StatusDeEscrituraDTO)
        ' The object is declared outside the Try so the Finally block can clear the reference. The
        ' return value has already been computed when Finally runs.
        Dim stscEscritura As New StatusEscritura
        Try

            stscEscritura.Query.AddResultColumn(StatusEscritura.ColumnNames.Codigo_ste, StatusCobrancaDTO.PropName.Codigo)
            stscEscritura.Query.AddResultColumn(StatusEscritura.ColumnNames.Desc_ste, StatusCobrancaDTO.PropName.Descricao)
            stscEscritura.Where.Status_ste.Value = Comp.EnumStatusAtivoInativo.Ativo
            stscEscritura.Where.Status_ste.Operator = WhereParameter.Operand.Equal
            stscEscritura.Query.Load()

            Return CType(stscEscritura, IListable).ToList(Of StatusDeEscrituraDTO)()

        Catch ex As Exception

            Throw

        Finally
            stscEscritura = Nothing
        End Try
    End Function

#End Region

End Class
