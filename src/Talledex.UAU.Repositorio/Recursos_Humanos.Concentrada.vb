' Wraps generated data-access base classes, whose names begin with an underscore, in COM-visible
' subclasses, and adds loading helpers to some of them. The classes that implement IListable
' expose RowCount, DefaultView and LoadFromSql through one interface, so a caller can run any
' query and read the rows without knowing the concrete class. Filtered loaders clear the inherited
' Where object, set column values and call Query.Load("AND"), so those filters must be set between
' the reset and the load. ReceberRecebidaParcelas also builds T-SQL by hand to move staged parcel
' rows into a target table in batches and to delete rows by company and work.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Uteis.DatabaseUtils
Imports Talledex.UAU.DAL.Collections

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, including inherited
''' ones. Adding, removing or reordering public members changes that interface's layout, which
''' early-bound COM clients depend on.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProvDescFunc
    Inherits _ProvDescFunc
    Implements IListable

#Region "IListable Members"

    ''' <summary>
    ''' Returns the row count of whatever the last load put in this object, whether it came from
    ''' CarregarConsulta, loadDefaultView or CarregarPorEmpresa.
    ''' </summary>
    ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    ''' <summary>
    ''' This member is Private, so callers can reach it only through an IListable reference. VB lets
    ''' a private member implement an interface member.
    ''' </summary>
    Private ReadOnly Property Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    ''' <summary>
    ''' Passes the caller's complete SQL text straight to LoadFromSql, adding no filter and no
    ''' validation, so the caller owns the whole statement.
    ''' </summary>
    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region

    ''' <summary>
    ''' The bare Throw rethrows the original exception with its stack trace intact, so this behaves
    ''' just like calling LoadFromSql directly.
    ''' </summary>
    Public Sub loadDefaultView(sql As String)
        Try

            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads one company's rows. Passing True for somenteAtivos adds the condition AtInat_PDFunc =
    ''' 0. For example, empresa 3 with somenteAtivos True loads rows where CodEmp_PDFunc = 3 AND
    ''' AtInat_PDFunc = 0. With False, only the company condition applies.
    ''' </summary>
    Public Sub CarregarPorEmpresa(empresa As Integer, Optional somenteAtivos As Boolean = False)
        Try
            ' Resetting first keeps a filter from an earlier call, such as the AtInat_PDFunc
            ' condition, from leaking into this load when somenteAtivos is False.
            Where.WhereClauseReset()
            Where.CodEmp_PDFunc.Value = empresa

            If somenteAtivos Then
                Where.AtInat_PDFunc.Value = 0
            End If

            ' The "AND" argument joins every Where value set since the reset into one conjunction.
            Query.Load("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class

''' <summary>
''' Adds nothing to its base class. Like the other empty subclasses below, it exists so the
''' inherited members are reachable through the AutoDual COM interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProvDescRescisao
    Inherits _ProvDescRescisao

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProvDescTarefa
    Inherits _ProvDescTarefa

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Provisionamento
    Inherits _Provisionamento

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class QuadroHorarioEmp
    Inherits _QuadroHorarioEmp

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class QualificacaoFornecedor
    Inherits _QualificacaoFornecedor

End Class

''' <summary>
''' Follows the same IListable pattern as ProvDescFunc but has no company filter. Rows come only
''' from SQL the caller supplies.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class QualificacaoRh
    Inherits _QualificacaoRh
    Implements IListable

#Region "IListable Members"

    ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    Private ReadOnly Property Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region

    ''' <summary>
    ''' Another entry point to LoadFromSql with the same effect as CarregarConsulta. It is kept
    ''' separate because the two are reached by different callers, one through the interface and one
    ''' through this public member.
    ''' </summary>
    Public Sub loadDefaultView(sql As String)
        Try

            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class

''' <summary>
''' Has loadDefaultView but does not implement IListable, so it cannot be passed where an IListable
''' is expected.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class QualificaFornecedor
    Inherits _QualificaFornecedor

    Public Sub loadDefaultView(sql As String)
        Try

            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class QualiForReferencia
    Inherits _QualiForReferencia

End Class

''' <summary>
''' Implements IListable without adding loadDefaultView, so CarregarConsulta is its only raw-SQL
''' loader.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Questionario
    Inherits _Questionario
    Implements IListable

#Region "IListable Members"

    ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    Private ReadOnly Property Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    ''' <summary>
    ''' Whatever query runs here replaces what QuantidadeRegistros and Registros report.
    ''' </summary>
    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class QuestionarioPocket
    Inherits _QuestionarioPocket

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Raca
    Inherits _Raca

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RateioAdiantamento
    Inherits _RateioAdiantamento

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RateioCalcMensal
    Inherits _RateioCalcMensal

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RateioCalculo
    Inherits _RateioCalculo

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RateioDecTerc
    Inherits _RateioDecTerc

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RateioFerias
    Inherits _RateioFerias

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RateioRescisao
    Inherits _RateioRescisao

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReajusteContrato
    Inherits _ReajusteContrato

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReajusteContratoHist
    Inherits _ReajusteContratoHist

End Class

''' <summary>
''' Adds only a raw-SQL loader. Filtering is left entirely to the SQL text the caller passes.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RecebAuto
    Inherits _RecebAuto

    Public Sub loadDefaultView(sql As String)
        Try

            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RecebAutoConfirmado
    Inherits _RecebAutoConfirmado

End Class

''' <summary>
''' Same raw-SQL loader as RecebAuto. It is not an IListable.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RecebePgto
    Inherits _RecebePgto

    Public Sub loadDefaultView(sql As String)
        Try

            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RecebePgtoCartao
    Inherits _RecebePgtoCartao

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RecebePgtoDiv
    Inherits _RecebePgtoDiv

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RecebePgtoDivEstorno
    Inherits _RecebePgtoDivEstorno

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReceberRecebidaObras
    Inherits _ReceberRecebidaObras

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReceberRecebidaParam
    Inherits _ReceberRecebidaParam

End Class

''' <summary>
''' Holds a database name and a table name, set through the two-argument constructor, that both
''' GravarDados and ExcluirDados format into their SQL.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReceberRecebidaParcelas
    Inherits _ReceberRecebidaParcelas

    ''' <summary>
    ''' Stays Nothing when the parameterless constructor is used. GravarDados and ExcluirDados
    ''' insert it into fully qualified table names, so create the object with the two-argument
    ''' constructor before calling either method.
    ''' </summary>
    Dim mNomeBD As String
    ''' <summary>
    ''' Names the table that ExcluirDados deletes from. GravarDados ignores it and writes to
    ''' infoParametros.NomeTabela_rrcp instead.
    ''' </summary>
    Dim NomeTabela As String

    Public ReadOnly Property NomeBancoDeDados() As String
        Get
            Return mNomeBD
        End Get
    End Property

    Public ReadOnly Property NomeTabelaParcelas() As String
        Get
            Return NomeTabela
        End Get
    End Property

    ''' <summary>
    ''' A public parameterless constructor is what lets COM clients create this class. Objects made
    ''' this way have no database or table name.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The parameter NomeTabela shadows the field of the same name, so Me is what routes the
    ''' assignment to the field.
    ''' </summary>
    Public Sub New(NomeTabela As String, nomeBD As String)
        Me.NomeTabela = NomeTabela
        mNomeBD = nomeBD
    End Sub
    ''' <summary>
    ''' Raw-SQL loader, unrelated to the two names this class holds.
    ''' </summary>
    Public Sub loadDefaultView(sql As String)
        Try

            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Moves every row of the staging table TabelaTemporariaBD into infoParametros.NomeTabela_rrcp.
    ''' Each statement uses DELETE ... OUTPUT DELETED ... INTO, so a row leaves the staging table
    ''' and enters the target in the same statement. Both tables are addressed in the
    ''' NomeBancoDeDados database, dbo schema.
    ''' </summary>
    Public Sub GravarDados(infoParametros As ReceberRecebidaParamInfo, TabelaTemporariaBD As String)
        Dim Sql As New System.Text.StringBuilder
        ' Starting at a nonzero value makes the loop run at least once. After that, the variable
        ' holds the number of rows the last pass deleted.
        Dim linhasAfetadas As Integer = 50000
        Try
            ' The loop stops only when a pass deletes zero rows, so a short last batch still costs
            ' one more statement. For example, 120000 staged rows take passes of 50000, 50000,
            ' 20000 and then 0, four statements in all. An empty staging table takes exactly one.
            While linhasAfetadas <> 0
                ' Clearing the builder makes each pass send a single DELETE instead of text piling
                ' up from earlier passes.
                Sql.Length = 0
                ' TOP (50000) caps how many rows one statement deletes and inserts, so each pass
                ' is a bounded unit of work rather than one statement over the whole staging
                ' table.
                Sql.AppendFormat("DELETE TOP (50000) FROM {0}.{1}.{2} ", NomeBancoDeDados, "dbo", TabelaTemporariaBD)
                Sql.AppendLine("")
                Sql.AppendLine("OUTPUT ")
                Sql.AppendLine("")
                ' The OUTPUT expressions are matched to the INTO column list by position, not by
                ' name. A column added to one list must go into the other at the same position, or
                ' values land in the wrong target columns.
                Sql.AppendLine("    DELETED.Empresa_prc, DELETED.Obra_Prc, DELETED.NumVend_prc, DELETED.ValorCorrecao_prcVenda, DELETED.ValorCorrecaoAtr_prcVenda,")
                Sql.AppendLine("    DELETED.ValorJurosParc_prcVenda, DELETED.ValorMulta_prcVenda, DELETED.ValorJuros_prcVenda, DELETED.ValorAcres_prcVenda,")
                Sql.AppendLine("    DELETED.ValorDesconto_prcVenda, DELETED.VlrDescAdiant_prcVenda, DELETED.ValDescontoCusta_prc, DELETED.ValDescontoImposto_prc,")
                Sql.AppendLine("    DELETED.VlCorrecaoEmb_prcVenda, DELETED.ValorResiduo_Prc, DELETED.Valor_PrcVenda, DELETED.Tipo_Prc, DELETED.NumParc_prc, DELETED.NumParcGer_prc,")
                Sql.AppendLine("    DELETED.IdxReaj_Prc, DELETED.Multa_ven, DELETED.MultaFracionada_ven, DELETED.Juros_ven, DELETED.ComoParc_Prc, DELETED.TotParc_Prc, DELETED.ValorTaxaBol_Prc,")
                Sql.AppendLine("    DELETED.JurosParc_Prc, DELETED.AmortParc_Prc, DELETED.GrupoIdx_Prc, DELETED.Data_Prc, DELETED.DataCad_ven, DELETED. Data_ven, DELETED.DataCancel_ven,")
                Sql.AppendLine("    DELETED.DataCessao_ven, DELETED.DtIdxParc_Prc, DELETED.DtJurParc_Prc, DELETED.DataPror_prc, DELETED.DtParc_Prc, DELETED.BegEndParc_Prc, DELETED.CobrarMulta_prc,")
                Sql.AppendLine("    DELETED.CobrarCorrecao_prc, DELETED.CobrarJurosAtr_prc, DELETED.ValPrincipalReal_PrcVenda, DELETED.ValJurosReal_PrcVenda, DELETED.Cliente_Prc,")
                Sql.AppendLine("    DELETED.NomeCliente_ven, DELETED.Calculado_ven, DELETED.TIPO_ven, DELETED.Cap_Prc, DELETED.CapCorrecaoAtr_Prc, DELETED.CapJuros_Prc, DELETED.CapCorrecao_Prc,")
                Sql.AppendLine("    DELETED.CapMulta_Prc, DELETED.CapJurosAtr_Prc, DELETED.CapAcrescimo_Prc, DELETED.CapDesconto_Prc, DELETED.CapDescontoAntec_Prc, DELETED.CapTaxaBol_prc,")
                Sql.AppendLine("    DELETED.CapDescontoCusta_prc, DELETED.ObraFiscal_Ven, DELETED.ValorTot_Ven, DELETED.VlrVendLiq_Ven, DELETED.ValorDeposito_Venda, DELETED.AntecipaJurosLinear_ven,")
                Sql.AppendLine("    DELETED.PeriodoMesReajuste_ven, DELETED.ZerarCorrecaoNegativa_ven, DELETED.JuroAtrasoMensal_ven, DELETED.CapRepasse_Prc, DELETED.CorrecaoCrescente_ven,")
                Sql.AppendLine("    DELETED.Data_Dep, DELETED.SPEDPisCofins_ven, DELETED.ValProvisaoCurto_Ven, DELETED.ValProvisaoLongo_Ven, DELETED.CorrecaoAtrasoPerson_ven, DELETED.VlrPrincipal_PrcVenda,")
                Sql.AppendLine("    DELETED.PorcSegJuros_prc, DELETED.DataSegJuros_prc, DELETED.CarenciaAtraso_prc, DELETED.CarenciaAtrasoCorrecao_prc, DELETED.CobrarJurosProRata_prc, DELETED.CobrarJurosProRataPrimeiroMes_prc,")
                Sql.AppendLine("    DELETED.StatusVenda_ven, DELETED.JurosAnual_ven, DELETED.PeriodoMesJuros_ven, DELETED.ParcelaReceberExcluidaVendaCancelada_prc, DELETED.VlrDistDescAntecipAVP,")
                ' The constant 1 AS FechouVenda_prc replaces any staged value, so every moved row
                ' gets FechouVenda_prc = 1. Its slot lines up with FechouVenda_prc in the INTO
                ' list below.
                Sql.AppendLine("    DELETED.DataProrrogacao_Prc, DELETED.NumCtp_Prc, DELETED.DataCad_Prc, DELETED.DataIniPeriodoAluguel_Prc, 1 AS FechouVenda_prc, DELETED.DataCadastro_prc, DELETED.DataVisao_prc, ")
                Sql.AppendLine("    DELETED.ValorDescontoCondicional_PrcVenda, DELETED.CapDescontoCondicional_Prc ")
                Sql.AppendLine("")
                ' The target name comes from the parameter object rather than the
                ' NomeTabelaParcelas property, while the database name still comes from this
                ' instance.
                Sql.AppendFormat("INTO {0}.{1}.{2}( ", NomeBancoDeDados, "dbo", infoParametros.NomeTabela_rrcp)
                Sql.AppendLine("")
                Sql.AppendLine("    Empresa_prc, Obra_Prc, NumVend_prc, ValorCorrecao_prcVenda, ValorCorrecaoAtr_prcVenda, ")
                Sql.AppendLine("    ValorJurosParc_prcVenda, ValorMulta_prcVenda, ValorJuros_prcVenda, ValorAcres_prcVenda, ")
                Sql.AppendLine("    ValorDesconto_prcVenda, VlrDescAdiant_prcVenda, ValDescontoCusta_prc, ValDescontoImposto_prc, ")
                Sql.AppendLine("    VlCorrecaoEmb_prcVenda, ValorResiduo_Prc, Valor_PrcVenda, Tipo_Prc, NumParc_prc, NumParcGer_prc, ")
                Sql.AppendLine("    IdxReaj_Prc, Multa_ven, MultaFracionada_ven, Juros_ven, ComoParc_Prc, TotParc_Prc, ValorTaxaBol_Prc, ")
                Sql.AppendLine("    JurosParc_Prc, AmortParc_Prc, GrupoIdx_Prc, Data_Prc, DataCad_ven,  Data_ven, DataCancel_ven, ")
                Sql.AppendLine("    DataCessao_ven, DtIdxParc_Prc, DtJurParc_Prc, DataPror_prc, DtParc_Prc, BegEndParc_Prc, CobrarMulta_prc, ")
                Sql.AppendLine("    CobrarCorrecao_prc, CobrarJurosAtr_prc, ValPrincipalReal_PrcVenda, ValJurosReal_PrcVenda, Cliente_Prc, ")
                Sql.AppendLine("    NomeCliente_ven, Calculado_ven, TIPO_ven, Cap_Prc, CapCorrecaoAtr_Prc, CapJuros_Prc, CapCorrecao_Prc, ")
                Sql.AppendLine("    CapMulta_Prc, CapJurosAtr_Prc, CapAcrescimo_Prc, CapDesconto_Prc, CapDescontoAntec_Prc, CapTaxaBol_prc, ")
                Sql.AppendLine("    CapDescontoCusta_prc, ObraFiscal_Ven, ValorTot_Ven, VlrVendLiq_Ven, ValorDeposito_Venda, AntecipaJurosLinear_ven, ")
                Sql.AppendLine("    PeriodoMesReajuste_ven, ZerarCorrecaoNegativa_ven, JuroAtrasoMensal_ven, CapRepasse_Prc, CorrecaoCrescente_ven, ")
                Sql.AppendLine("    Data_Dep, SPEDPisCofins_ven, ValProvisaoCurto_Ven, ValProvisaoLongo_Ven, CorrecaoAtrasoPerson_ven, VlrPrincipal_PrcVenda, ")
                Sql.AppendLine("    PorcSegJuros_prc, DataSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, CobrarJurosProRataPrimeiroMes_prc, ")
                Sql.AppendLine("    StatusVenda_ven, JurosAnual_ven, PeriodoMesJuros_ven, ParcelaReceberExcluidaVendaCancelada_prc, VlrDistDescAntecipAVP, ")
                Sql.AppendLine("    DataProrrogacao_Prc, NumCtp_Prc, DataCad_Prc, DataIniPeriodoAluguel_Prc, FechouVenda_prc, DataCadastro_prc, DataVisao_prc, ")
                Sql.AppendLine("    ValorDescontoCondicional_PrcVenda, CapDescontoCondicional_Prc ")
                ' This parenthesis closes the INTO column list. The statement needs no WHERE,
                ' because TOP alone picks the rows for each pass.
                Sql.AppendLine(")  ")
                ' vntRecordsAffected receives the number of rows deleted by this pass. If a pass
                ' throws, this method does not move earlier batches back. The rows still in
                ' the staging table are the ones a later call will move.
                Me.ExecuteSql(Sql.ToString, vntRecordsAffected:=linhasAfetadas)
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes from NomeTabela every row whose Empresa_prc and Obra_Prc equal the given strings,
    ''' compared as quoted string literals in a single statement with no batching.
    ''' </summary>
    Public Sub ExcluirDados(Empresa As String, Obra As String)
        Dim Sql As New System.Text.StringBuilder
        Dim linhasAfetadas As Integer = 0
        Try
            Sql.AppendFormat("DELETE FROM {0}.{1}.{2}", NomeBancoDeDados, "dbo", NomeTabela)
            ' Doubling single quotes keeps each value inside its literal. For example, Obra "A'B"
            ' becomes 'A''B' in the SQL text.
            Sql.AppendFormat(" WHERE Empresa_prc = '{0}' AND Obra_Prc = '{1}' ", Replace(Empresa, "'", "''"), Replace(Obra, "'", "''"))
            ' The count of rows affected is written to linhasAfetadas, but the method does not
            ' return it, so callers cannot tell how many rows were deleted.
            Me.ExecuteSql(Sql.ToString, vntRecordsAffected:=linhasAfetadas)

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Recebidas
    Inherits _Recebidas

End Class

''' <summary>
''' Only the IListable members are added here: the row count, the default view and a pass-through
''' query loader.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RecebidasPontuacaoCampanha
    Inherits _RecebidasPontuacaoCampanha
    Implements IListable
#Region "IListable Members"

    ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    Private ReadOnly Property Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    ''' <summary>
    ''' Loading here replaces the rows that QuantidadeRegistros counts for this instance.
    ''' </summary>
    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region
End Class

''' <summary>
''' Same IListable wiring as RecebidasPontuacaoCampanha, with no class-specific filter.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RecebidasPontuacaoDesconto
    Inherits _RecebidasPontuacaoDesconto
    Implements IListable

#Region "IListable Members"

    ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    Private ReadOnly Property Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region
End Class

''' <summary>
''' Same IListable wiring. Any filtering happens in the SQL handed to CarregarConsulta.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RecebimentoAssociativoExtrato
    Inherits _RecebimentoAssociativoExtrato
    Implements IListable

#Region "IListable Members"

    ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    Private ReadOnly Property Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region
End Class

''' <summary>
''' Not an IListable. loadDefaultView is its only added way to fill the object.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReconhecimentoControleFinanceiro
    Inherits _ReconhecimentoControleFinanceiro

    Public Sub loadDefaultView(sql As String)
        Try

            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class

''' <summary>
''' Same IListable wiring, with no raw-SQL loader besides CarregarConsulta.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReconhecimentoJurosObra
    Inherits _ReconhecimentoJurosObra
    Implements IListable

#Region "IListable Members"

    ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    Private ReadOnly Property Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region
End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RecursoTreinamento
    Inherits _RecursoTreinamento

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistroControleMaterial
    Inherits _RegistroControleMaterial

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistroControleServico
    Inherits _RegistroControleServico

    ''' <summary>
    ''' Loads the rows whose Origem_ContServ equals identificador. The reset beforehand drops any
    ''' condition left on Where from earlier use of this object.
    ''' </summary>
    Public Sub LoadByIdentificadorOrigem(identificador As String)
        Try
            Where.WhereClauseReset()
            Where.Origem_ContServ.Value = identificador

            Query.Load("AND")
        Catch ex As Exception
            ' Throw ex rethrows the same exception object but restarts its stack trace at this
            ' method, unlike the bare Throw used elsewhere in this file.
            Throw ex
        End Try
    End Sub
End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistroNaoConformidade
    Inherits _RegistroNaoConformidade

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisContrato
    Inherits _RegistroRecebiveisContrato

End Class

''' <summary>
''' IListable wiring over its base class, with no other members.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisDomicilioBancario
    Inherits _RegistroRecebiveisDomicilioBancario
    Implements IListable
#Region "IListable Members"

    ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    Private ReadOnly Property Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region
End Class

''' <summary>
''' Same IListable wiring as RegistroRecebiveisDomicilioBancario.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisEmpreendimento
    Inherits _RegistroRecebiveisEmpreendimento
    Implements IListable

#Region "IListable Members"

    ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    Private ReadOnly Property Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region
End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisMutuario
    Inherits _RegistroRecebiveisMutuario

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisMutuarioContato
    Inherits _RegistroRecebiveisMutuarioContato

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisParcelaContrato
    Inherits _RegistroRecebiveisParcelaContrato

End Class

''' <summary>
''' Same IListable wiring, with no added filter.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisQuadraTorre
    Inherits _RegistroRecebiveisQuadraTorre
    Implements IListable

#Region "IListable Members"

    ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    Private ReadOnly Property Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region
End Class

''' <summary>
''' Offers both CarregarConsulta and loadDefaultView. Both reach LoadFromSql and leave the same rows
''' behind, so they differ only in how a caller reaches them.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisUnidade
    Inherits _RegistroRecebiveisUnidade
    Implements IListable


#Region "IListable Members"

    ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    Private ReadOnly Property Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region

    ''' <summary>
    ''' Equivalent to CarregarConsulta above, apart from the try/rethrow wrapper, which does not
    ''' change behavior.
    ''' </summary>
    Public Sub loadDefaultView(sql As String)
        Try

            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisVinculoContratoMutuario
    Inherits _RegistroRecebiveisVinculoContratoMutuario

End Class

''' <summary>
''' IListable wiring only. Each CarregarConsulta call replaces the rows reported by the count and
''' the view.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistrosArquivos
    Inherits _RegistrosArquivos
    Implements IListable

#Region "IListable Members"

    ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return RowCount
        End Get
    End Property

    Private ReadOnly Property Registros As DAL.UAUrecordset Implements IListable.Registros
        Get
            Return DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        LoadFromSql(query)
    End Sub

#End Region
End Class

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RegistroTreinamento
    Inherits _RegistroTreinamento

End Class
