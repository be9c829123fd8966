' Fills a partly initialised outgoing-invoice DTO and single service-item rows, and keeps a
' monthly quota on how many notes may be transmitted. PreencherDTONotaFiscal runs a fixed chain of
' fill helpers over one DTO passed by reference, while PreencherInfoItensServico fills one item
' from an application record, adding PIS/COFINS rates and a CFOP built from the company's and
' client's UF and country. RetornaLicencaNF reads an encrypted limit from general configuration,
' where -1 means no limit, and both quota methods return success at once in that case.
' ValidaLicencaTransmissaoNF checks the month's approved total before a batch, and
' AtualizaNotasFiscaisAprovadas adds approved notes to per-company, per-day counter rows that the
' check sums by month. The class also holds the dispose pattern and a nested COM-visible DTO of
' product-item fields.
Imports System.EventArgs

Imports System.Net.Mail



Imports UAUADODB

Imports Talledex.UAU.Comp

Imports Talledex.UAU.DAL

Imports Talledex.UAU.DAL.Interfaces

Imports Talledex.UAU.DAL.VBEqualityComparer

Imports Talledex.UAU.Interfaces

Imports Talledex.UAU.Repositorio

Imports Talledex.UAU.Repositorio.Interfaces

Imports Talledex.UAU.Utils.Criptografia

Imports Talledex.UAU.Dal.Interfaces.Dto

Imports Talledex.UAU.Enumeracoes

Imports Talledex.UAU.Fiscal.Dto

Partial Public Class GerNotaFiscal

    ' Utilizado para detectar chamadas redundantes

    ''' <summary>
    '''     Preenche o objeto DTO parcialmente que já foi inicializado, visto que ele será utiliza para
    '''     a inserção de Notas Fiscais no UAU outras telas, não apenas da tela de Notas Fiscais de Saida
    ''' </summary>
    ''' <param name="DTONotaFiscalSaida"></param>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="venda"></param>
    ''' <param name="usuario"></param>
    ''' <param name="valorDaNotaComImpostos"></param>
    ''' <param name="clienteVenda"></param>
    ''' <param name="codigoServicoFiscal"></param>
    ''' <param name="dataVencimento"></param>
    ''' <param name="boleto"></param>
    Public Sub PreencherDTONotaFiscal(ByRef DTONotaFiscalSaida As DTONotaFiscalSaida, ByVal empresa As Short,
                                      ByVal obra As String, ByVal venda As Integer, ByVal usuario As String,
                                      ByVal valorDaNotaComImpostos As Double, ByVal clienteVenda As Integer,
                                      ByVal codigoServicoFiscal As Integer, ByVal dataVencimento As Date,
                                      ByVal boleto As String, Optional ByVal gerarNumControl As Boolean = True)
        Try
            ' Address blocks come first: the same helper runs for the company with argument 0,
            ' then the recipient is filled from the sale's client, then the company helper runs
            ' again with argument 2, all on the same DTO.
            Me.PreencherDTOEnderecos(DTONotaFiscalSaida, empresa, 0)
            Me.PreencherDTOEnderecoDestinatario(DTONotaFiscalSaida, clienteVenda)
            Me.PreencherDTOEnderecos(DTONotaFiscalSaida, empresa, 2)
            ' The principal note data is filled next; gerarNumControl is passed through unchanged
            ' and defaults to True when the caller omits it.
            Me.PreencherDTONotaFiscalPrincipalServElet(DTONotaFiscalSaida, empresa, obra, usuario, valorDaNotaComImpostos, clienteVenda, codigoServicoFiscal, dataVencimento, gerarNumControl)
            ' Service items are added only when both a sale and a boleto are given. For example,
            ' venda = 0 skips the items even with a boleto, and venda = 15 with an empty boleto
            ' skips them too, so the DTO then carries principal data and totals with no item rows.
            If (venda > 0 AndAlso Not String.IsNullOrEmpty(boleto)) Then
                Me.PreencherDTOItensServico(DTONotaFiscalSaida, valorDaNotaComImpostos, empresa, obra, venda, dataVencimento, clienteVenda, boleto)
            End If
            ' Totals and transport are filled last, after any item rows have been added.
            Me.PreencherDTOTotalServico(DTONotaFiscalSaida, codigoServicoFiscal)
            Me.PreencherDTOTransporte(DTONotaFiscalSaida)
        Catch ex As Exception
            ' The Catch only rethrows, so any helper failure reaches the caller with the DTO left
            ' partly filled.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Preenche infoItensServico.
    ''' </summary>
    ''' <param name="infoItensServico"></param>
    ''' <param name="codigoAplicacao"></param>
    ''' <param name="empresa"></param>
    ''' <param name="empresaEscr"></param>
    ''' <param name="codItem"></param>
    ''' <param name="descrItem"></param>
    ''' <param name="unidItem"></param>
    ''' <param name="quantidade"></param>
    ''' <param name="valorDaNotaComImpostos"></param>
    ''' <param name="porcentItem"></param>
    ''' <param name="valorTotalItem"></param>
    ''' <param name="clienteVenda"></param>
    Public Sub PreencherInfoItensServico(ByRef infoItensServico As ItensNotaFiscalInfoExt, ByVal codigoAplicacao As Integer,
                                         ByVal empresa As Integer, ByVal empresaEscr As Integer,
                                         ByVal codItem As String, ByVal descrItem As String, ByVal unidItem As String,
                                         ByVal quantidade As Double, ByVal valorDaNotaComImpostos As Double,
                                         ByVal porcentItem As Double, ByRef valorTotalItem As Double,
                                         ByVal clienteVenda As Integer)
        ' Fills one service-item row in place. Taxes and CFOP come from the application record and
        ' the client, and the item's unit value is added to the caller's running valorTotalItem.
        Dim sSQL As String
        Dim rsAplic As Recordset
        Dim rsEmpresas As New Recordset
        Dim GerAplicacao As New GerAplicacao
        Dim EmpresasComp As New Comp.GerEmpresas
        Dim PessoasComp As New GerPessoas
        Dim GerCFOP As New GerCFOP
        Dim db As New SqlClientEntity
        Dim repositorioPessoa As New Pessoas

        Try
            'Carrega o item da tabela Aplicações
            sSQL = GerAplicacao.MontaConsultaAplicacaProdIns(codigoAplicacao, empresa)
            ' The text built by MontaConsultaAplicacaProdIns is run with the stored-procedure
            ' command type; rsAplic supplies the rates and codes read below.
            rsAplic = db.LoadSqlRecordset(sSQL, , CommandTypeEnum.adCmdStoredProc)

            'Itens
            With infoItensServico
                ' Empty strings are stored as null columns through SetColumnNullBase rather than
                ' as empty text, and the same applies to description and unit.
                If ((codItem) <> "") Then .NumServ_inf = codItem Else .SetColumnNullBase(.ColumnNames.NumServ_inf)
                If ((descrItem) <> "") Then .DescrServ_inf = descrItem Else .SetColumnNullBase(.ColumnNames.DescrServ_inf)
                If ((unidItem) <> "") Then .Unid_inf = unidItem Else .SetColumnNullBase(.ColumnNames.Unid_inf)
                .Qtde_inf = quantidade
                ' The unit value is this item's share of the note total, passed to ArredN with 2
                ' digits. For example, a total of 1000.00 with porcentItem 0.35 gives 350.00.
                .ValUnit_inf = MetodosGerais.ArredN((valorDaNotaComImpostos * porcentItem), 2)
                ' valorTotalItem is ByRef and accumulates, so the caller must start it at 0 and
                ' can compare it with the note total after filling every item. Two items of 350.00
                ' and 650.00 leave it at 1000.00.
                valorTotalItem += .ValUnit_inf
                ' The item total comes from quantity and unit value through
                ' NFCalcularValoresItemServico.
                .ValTotServ_inf = Me.NFCalcularValoresItemServico(.Qtde_inf, .ValUnit_inf)
                ' The PIS, COFINS and ISS bases are all set to the unit value, not the item total,
                ' so with a quantity above 1 the bases stay at one unit's value.
                .ValBasePisDebito_inf = .ValUnit_inf
                .ValBaseCofinsDebito_inf = .ValUnit_inf
                .ValBaseCalculoISS_inf = .ValUnit_inf

                ' CType to Short throws an OverflowException when codigoAplicacao is outside the
                ' Short range, for example 40000.
                .NumApi_inf = CType(codigoAplicacao, Short)

                'Carrega informações da tabela de Aplicações
                If (rsAplic.RecordCount > 0) Then
                    ' A null rate becomes 0, so the PIS value computed below is based on a zero
                    ' rate instead of failing on DBNull.
                    If (Not IsDBNull(rsAplic.Fields("PorcPIS").Value)) Then
                        .PorcPisDebito_inf = CDbl(rsAplic.Fields("PorcPIS").Value)
                    Else
                        .PorcPisDebito_inf = 0
                    End If
                    If (Not IsDBNull(rsAplic.Fields("PorcCofins").Value)) Then
                        .PorcCofinsDebito_inf = CDbl(rsAplic.Fields("PorcCofins").Value)
                    Else
                        .PorcCofinsDebito_inf = 0
                    End If
                    ' Concatenating with "" turns DBNull into an empty string, so both a null code
                    ' and an empty code end as a null column.
                    If (rsAplic.Fields("CodPIS").Value & "" <> "") Then .STPis_inf = CStr(rsAplic.Fields("CodPIS").Value) Else .SetColumnNullBase(.ColumnNames.STPis_inf)
                    If (rsAplic.Fields("CodCofins").Value & "" <> "") Then .STCofins_inf = CStr(rsAplic.Fields("CodCofins").Value) Else .SetColumnNullBase(.ColumnNames.STCofins_inf)
                    ' The numeric code is kept only when it is present and greater than zero. A
                    ' null or 0 becomes a null column.
                    If (Not IsDBNull(rsAplic.Fields("NumSTPIS").Value) AndAlso rsAplic.Fields("NumSTPIS").Value > 0) Then .NumSTPis_inf = CInt(rsAplic.Fields("NumSTPIS").Value) Else .SetColumnNullBase(.ColumnNames.NumSTPis_inf)
                    If (Not IsDBNull(rsAplic.Fields("NumSTCofins").Value) AndAlso rsAplic.Fields("NumSTCofins").Value > 0) Then .NumSTCofins_inf = CInt(rsAplic.Fields("NumSTCofins").Value) Else .SetColumnNullBase(.ColumnNames.NumSTCofins_inf)
                    ' The application's credit type feeds Tipo_inf, cleared to null when it is
                    ' absent.
                    If (rsAplic.Fields("TipoCredito_api").Value & "" <> "") Then .Tipo_inf = CStr(rsAplic.Fields("TipoCredito_api").Value) Else .SetColumnNullBase(.ColumnNames.Tipo_inf)
                    ' Each tax value is computed from the base and rate just set, with the
                    ' remaining arguments fixed at 0, True and False for both PIS and COFINS.
                    .ValPisDebito_inf = Me.NFCalcularValorImpostoServico(.ValBasePisDebito_inf, 0, .PorcPisDebito_inf, 0, 0, True, False)
                    .ValCofinsDebito_inf = Me.NFCalcularValorImpostoServico(.ValBaseCofinsDebito_inf, 0, .PorcCofinsDebito_inf, 0, 0, True, False)

                    ' The company lookup uses empresaEscr, not empresa, and its UF and CodNacao
                    ' feed the CFOP. The client is read by clienteVenda with its address.
                    rsEmpresas = EmpresasComp.ConsultarEmpresaNotaFiscal(empresaEscr)
                    repositorioPessoa = PessoasComp.ConsultarPessoasComEnderecoPorChave(clienteVenda)
                    ' The CFOP is set only when the client record is found. Otherwise CFOP_inf
                    ' keeps whatever value the row already held.
                    If Not repositorioPessoa.EOF Then
                        ' The CFOP is built from the application's suffix, the exit direction, and
                        ' the UF and country code of both company and client. Nulls are turned
                        ' into empty strings first.
                        .CFOP_inf = GerCFOP.MontaCFOPNotaFiscal(rsAplic.Fields("SufixoCFOP_api").Value & "", GerCFOP.EnumTipoCFOP.Saida, rsEmpresas.Fields("UF").Value & "", repositorioPessoa.Fields("UF").Value & "", rsEmpresas.Fields("CodNacao").Value & "", repositorioPessoa.Fields("CodNacao").Value & "")

                    End If

                Else
                    ' No application row: the ST codes become null, the rates and tax values 0,
                    ' and CFOP and Tipo empty strings instead of null.
                    .SetColumnNullBase(.ColumnNames.NumSTPis_inf)
                    .SetColumnNullBase(.ColumnNames.NumSTCofins_inf)
                    .PorcPisDebito_inf = 0
                    .PorcCofinsDebito_inf = 0
                    .SetColumnNullBase(.ColumnNames.STPis_inf)
                    .SetColumnNullBase(.ColumnNames.STCofins_inf)
                    .ValPisDebito_inf = 0
                    .ValCofinsDebito_inf = 0
                    .CFOP_inf = ""
                    .Tipo_inf = ""
                End If
                'Para quando integra a nota de serviços sem um item
                .Desc_inf = "N"
                ' The item is always written with discount flag "N" and no discount amount.
                .ValDesconto_inf = 0
                'ISS
                .PorcISS_inf = 0
                .ValISS_inf = 0
                .PorcISSRetido_inf = 0
                .ValISSRetido_inf = 0
                'Contabilidade
                .SetColumnNullBase(.ColumnNames.NumMscPlc_inf)
                .SetColumnNullBase(.ColumnNames.AnoPlc_inf)
                .SetColumnNullBase(.ColumnNames.ContaPlc_inf)
                .CalcImposto_inf = 1
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Valida se a nota fiscal exige licença. 
    ''' </summary>
    ''' <param name="tipoOperacaoNotaFiscal"></param>
    ''' <returns>True - Notas Fiscais que exigem licença.
    ''' ">False - Notas Fiscais que nao exigem Licenca.</returns>
    Public Function NotaFiscalExigeLicenca(ByVal tipoOperacaoNotaFiscal As Integer) As Boolean
        Try
            ' Returns True only for operation types 5 and 6; every other code gives False.
            Return tipoOperacaoNotaFiscal = 5 OrElse tipoOperacaoNotaFiscal = 6
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Valida se há licença disponível para transmissão de Notas Fiscais, verificando 
    ''' o total de notas fiscais já aprovadas no período e comparando com o limite contratado.
    ''' </summary>
    ''' <param name="periodo"></param>
    ''' <param name="qtdTransmissao">Quantidade de notas que serão transmitidas neste lote.
    ''' Usado para detectar o limite pre-transmissão.</param>
    ''' <returns></returns>
    Public Function ValidaLicencaTransmissaoNF(ByVal periodo As Date, Optional ByVal qtdTransmissao As Integer = 0) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao

        Try
            ' A limit of -1 means no quota is configured, so the check succeeds without querying
            ' approved notes.
            Dim licencaNF As Integer = RetornaLicencaNF()
            If licencaNF = -1 Then
                resultadoExecucao.Sucesso = True
                Return resultadoExecucao
            End If

            Dim repositorioNFAprovadas As New NotasFiscaisAprovadas

            ' Sums Quantidade_nfa over every row in periodo's month and year, whatever the company
            ' or day. ISNULL gives 0 when the month has no rows, and the interpolated values are
            ' the integer month and year.
            Dim sql As String = $"SELECT ISNULL(SUM(Quantidade_nfa), 0) AS TotalTransmitidas FROM NotasFiscaisAprovadas WHERE MONTH(Data_nfa) = {periodo.Month} AND YEAR(Data_nfa) = {periodo.Year}"
            Dim rsAprovadas As Recordset = repositorioNFAprovadas.ExecuteSql(sql, , CommandTypeEnum.adCmdText, 0)

            Dim totalTransmitido As Integer = 0

            ' totalTransmitido stays 0 if the recordset comes back empty.
            If Not rsAprovadas.EOF Then
                totalTransmitido = CInt(rsAprovadas.Fields("TotalTransmitidas").Value)
            End If

            ' Two checks in order: the month already at or over the limit fails first, then the
            ' batch pushing it over fails. With limit 100 and 95 sent, a batch of 10 gives 105 and
            ' fails the second check, while a batch of 5 gives 100, which is not above 100, and
            ' passes. With the default qtdTransmissao of 0, only the first check can fail.
            If totalTransmitido >= licencaNF Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = $"Limite de transmissão de notas fiscais para o período {periodo.ToString("MM/yyyy")} insuficiente para transmitir o lote. "

            ElseIf (totalTransmitido + qtdTransmissao) > licencaNF Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = $"A quantidade de notas a transmitir ({qtdTransmissao}) somada ao total já transmitido ({totalTransmitido}) ultrapassa o limite contratado para o período {periodo.ToString("MM/yyyy")}. Total transmitido: {totalTransmitido} / Limite: {licencaNF}."
            Else
                resultadoExecucao.Sucesso = True
            End If
        Catch ex As Exception
            ' Any error, including one from reading or decrypting the limit, becomes Sucesso False
            ' with the exception message instead of propagating.
            resultadoExecucao.Sucesso = False
            resultadoExecucao.Mensagem = ex.Message
        End Try

        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' Retorna a quantidade de Notas Fiscais licenciadas
    ''' </summary>
    Public Function RetornaLicencaNF() As Integer
        Dim configuracoes As New GerConfiguracoesUAU
        ' Reads the general configuration value for key "ConfQtdeCadastro" with "89", defaulting
        ' to "-1" when it is absent.
        Dim valor As String = configuracoes.ConsultarConfigGerais("ConfQtdeCadastro", "89", "-1")
        ' An empty value or "-1" is treated as no limit and returned as -1, the value both quota
        ' methods test for.
        If String.IsNullOrEmpty(valor) OrElse valor = "-1" Then
            Return -1
        End If
        ' Otherwise the stored value is decrypted by DescriptografarSenhaUAU and returned as the
        ' Integer limit. Both callers make this call inside a Try, so a failure there becomes an
        ' unsuccessful result.
        Return DescriptografarSenhaUAU(valor)
    End Function

    ''' <summary>
    ''' Incrementa o total de notas fiscais aprovadas na tabela de totalizador por período,
    ''' com base na data de aprovação informada e através de um account (codigo de empresa).
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa da nota aprovada</param>
    ''' <param name="periodoAprovacao">Data de aprovação da nota que será usada para identificar em qual mês/ano
    '''  será feita a atualização</param>
    ''' <param name="quantidadeNotas">Total de Notas aprovadas para incrementar</param>
    ''' <returns>Objeto ResultadoExecucao com sucesso ou erro</returns>
    Public Function AtualizaNotasFiscaisAprovadas(ByVal codEmpresa As Short, ByVal periodoAprovacao As Date, ByVal quantidadeNotas As Integer) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao

        Try
            ' With no limit configured nothing is counted, so the counter rows grow only while a
            ' quota exists.
            Dim licencaNF As Integer = RetornaLicencaNF()

            If licencaNF = -1 Then
                resultadoExecucao.Sucesso = True
                Return resultadoExecucao

            End If

            ' Date drops the time of day, so every approval on one day for a company falls on the
            ' same row, and the monthly sum in ValidaLicencaTransmissaoNF adds those daily rows.
            Dim dataTransmissao As Date = periodoAprovacao.Date

            Dim repositorioNotasFiscaisAprovadas As New Repositorio.NotasFiscaisAprovadas

            'Buscando o registro com essa empresa e essa data
            With repositorioNotasFiscaisAprovadas
                .Where.Empresa_nfa.Value = codEmpresa
                .Where.Data_nfa.Value = dataTransmissao
                ' Loading with "AND" requires both the company and the date to match.
                .Query.Load("AND")
            End With

            'Se encontrou, atualiza o total
            If Not (repositorioNotasFiscaisAprovadas.EOF) Then
                ' An existing row has quantidadeNotas added to its count, and the change is
                ' written back through Alter with the row's current data.
                repositorioNotasFiscaisAprovadas.Quantidade_nfa += quantidadeNotas
                repositorioNotasFiscaisAprovadas.Alter(repositorioNotasFiscaisAprovadas.GetInfoData)

            Else
                'Se nao encontrou insere o novo registro
                Dim infoNotasFiscaisAprovadas As Object = New Repositorio.NotasFiscaisAprovadasInfo
                infoNotasFiscaisAprovadas.Empresa_nfa = codEmpresa
                infoNotasFiscaisAprovadas.Data_nfa = dataTransmissao
                infoNotasFiscaisAprovadas.Quantidade_nfa = quantidadeNotas
                ' A new row for the company and day starts at quantidadeNotas and is stored
                ' through AddNew followed by Save(False).
                repositorioNotasFiscaisAprovadas.AddNew(infoNotasFiscaisAprovadas)
                repositorioNotasFiscaisAprovadas.Save(False)
            End If

            resultadoExecucao.Sucesso = True
        Catch ex As Exception
            ' Failures are returned as Sucesso False with the exception message rather than
            ' thrown.
            resultadoExecucao.Sucesso = False
            resultadoExecucao.Mensagem = ex.Message
        End Try

        Return resultadoExecucao
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza no método Dispose(disposing As Boolean)
        Dispose(True)
        ' Dispose(True) runs first, and SuppressFinalize then keeps the finalizer from running for
        ' this instance.
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Sub Dispose(disposing As Boolean)
        ' disposedValue makes repeated calls skip the block. The disposing branch is empty, so no
        ' resources are released here.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub



    <ComClass()>
    Partial Public Class DadosItensNFProdutoDTO

        ''' <summary>
        ''' A public parameterless constructor lets COM clients create the class marked with
        ''' ComClass.
        ''' </summary>
        Public Sub New()

        End Sub

        Private _NumProd_infp As String
        Public Property NumProd_infp As String
            Get
                Return _NumProd_infp
            End Get
            Set(ByVal Value As String)
                _NumProd_infp = Value
            End Set
        End Property

        Private _DescrProd_infp As String
        Public Property DescrProd_infp As String
            Get
                Return _DescrProd_infp
            End Get
            Set(ByVal Value As String)
                _DescrProd_infp = Value
            End Set
        End Property

        Private _Unid_infp As String
        Public Property Unid_infp As String
            Get
                Return _Unid_infp
            End Get
            Set(ByVal Value As String)
                _Unid_infp = Value
            End Set
        End Property

        ''' <summary>
        ''' The quantity is held as a String, unlike the Double amount fields around it, so numeric
        ''' use needs a conversion by the caller.
        ''' </summary>
        Private _Qtde_infp As String
        Public Property Qtde_infp As String
            Get
                Return _Qtde_infp
            End Get
            Set(ByVal Value As String)
                _Qtde_infp = Value
            End Set
        End Property

        Private _ValUnit_infp As Double
        Public Property ValUnit_infp As Double
            Get
                Return _ValUnit_infp
            End Get
            Set(ByVal Value As Double)
                _ValUnit_infp = Value
            End Set
        End Property

        Private _PorcDescProd_infp As Double
        Public Property PorcDescProd_infp As Double
            Get
                Return _PorcDescProd_infp
            End Get
            Set(ByVal Value As Double)
                _PorcDescProd_infp = Value
            End Set
        End Property

        Private _ValTotProd_infp As Double
        Public Property ValTotProd_infp As Double
            Get
                Return _ValTotProd_infp
            End Get
            Set(ByVal Value As Double)
                _ValTotProd_infp = Value
            End Set
        End Property

        Private _PorcReducIPI_infp As Double
        Public Property PorcReducIPI_infp As Double
            Get
                Return _PorcReducIPI_infp
            End Get
            Set(ByVal Value As Double)
                _PorcReducIPI_infp = Value
            End Set
        End Property

        Private _ValBaseIPI_infp As Double
        Public Property ValBaseIPI_infp As Double
            Get
                Return _ValBaseIPI_infp
            End Get
            Set(ByVal Value As Double)
                _ValBaseIPI_infp = Value
            End Set
        End Property

        Private _PorcIPI_infp As Double
        Public Property PorcIPI_infp As Double
            Get
                Return _PorcIPI_infp
            End Get
            Set(ByVal Value As Double)
                _PorcIPI_infp = Value
            End Set
        End Property

        Private _ValIpi_infp As Double
        Public Property ValIpi_infp As Double
            Get
                Return _ValIpi_infp
            End Get
            Set(ByVal Value As Double)
                _ValIpi_infp = Value
            End Set
        End Property

        Private _CreditaIPI_infp As String
        Public Property CreditaIPI_infp As String
            Get
                Return _CreditaIPI_infp
            End Get
            Set(ByVal Value As String)
                _CreditaIPI_infp = Value
            End Set
        End Property

        Private _IpiIncideICMS_infp As String
        Public Property IpiIncideICMS_infp As String
            Get
                Return _IpiIncideICMS_infp
            End Get
            Set(ByVal Value As String)
                _IpiIncideICMS_infp = Value
            End Set
        End Property

        Private _PorcReduc_infp As Double
        Public Property PorcReduc_infp As Double
            Get
                Return _PorcReduc_infp
            End Get
            Set(ByVal Value As Double)
                _PorcReduc_infp = Value
            End Set
        End Property

        Private _ValBaseIcms_infp As Double
        Public Property ValBaseIcms_infp As Double
            Get
                Return _ValBaseIcms_infp
            End Get
            Set(ByVal Value As Double)
                _ValBaseIcms_infp = Value
            End Set
        End Property

        Private _PorcICMS_infp As Double
        Public Property PorcICMS_infp As Double
            Get
                Return _PorcICMS_infp
            End Get
            Set(ByVal Value As Double)
                _PorcICMS_infp = Value
            End Set
        End Property

        Private _ValIcmsProd_infp As Double
        Public Property ValIcmsProd_infp As Double
            Get
                Return _ValIcmsProd_infp
            End Get
            Set(ByVal Value As Double)
                _ValIcmsProd_infp = Value
            End Set
        End Property

        Private _STICMS_infp As String
        Public Property STICMS_infp As String
            Get
                Return _STICMS_infp
            End Get
            Set(ByVal Value As String)
                _STICMS_infp = Value
            End Set
        End Property

        Private _ClassFisc_infp As String
        Public Property ClassFisc_infp As String
            Get
                Return _ClassFisc_infp
            End Get
            Set(ByVal Value As String)
                _ClassFisc_infp = Value
            End Set
        End Property

        Private _ValIsenta_infp As Double
        Public Property ValIsenta_infp As Double
            Get
                Return _ValIsenta_infp
            End Get
            Set(ByVal Value As Double)
                _ValIsenta_infp = Value
            End Set
        End Property

        Private _ValOutras_infp As Double
        Public Property ValOutras_infp As Double
            Get
                Return _ValOutras_infp
            End Get
            Set(ByVal Value As Double)
                _ValOutras_infp = Value
            End Set
        End Property

        Private _ValIsentaIPI_infp As Double
        Public Property ValIsentaIPI_infp As Double
            Get
                Return _ValIsentaIPI_infp
            End Get
            Set(ByVal Value As Double)
                _ValIsentaIPI_infp = Value
            End Set
        End Property

        Private _ValOutrasIPI_infp As Double
        Public Property ValOutrasIPI_infp As Double
            Get
                Return _ValOutrasIPI_infp
            End Get
            Set(ByVal Value As Double)
                _ValOutrasIPI_infp = Value
            End Set
        End Property

        Private _CFOP_infp As String
        Public Property CFOP_infp As String
            Get
                Return _CFOP_infp
            End Get
            Set(ByVal Value As String)
                _CFOP_infp = Value
            End Set
        End Property

        Private _NCM_infp As String
        Public Property NCM_infp As String
            Get
                Return _NCM_infp
            End Get
            Set(ByVal Value As String)
                _NCM_infp = Value
            End Set
        End Property

        Private _ExTIPI_infp As String
        Public Property ExTIPI_infp As String
            Get
                Return _ExTIPI_infp
            End Get
            Set(ByVal Value As String)
                _ExTIPI_infp = Value
            End Set
        End Property

        Private _PorcIVA_infp As Double
        Public Property PorcIVA_infp As Double
            Get
                Return _PorcIVA_infp
            End Get
            Set(ByVal Value As Double)
                _PorcIVA_infp = Value
            End Set
        End Property

        Private _ValFrete_infp As Double
        Public Property ValFrete_infp As Double
            Get
                Return _ValFrete_infp
            End Get
            Set(ByVal Value As Double)
                _ValFrete_infp = Value
            End Set
        End Property

        Private _ValBaseICMSFrete_infp As Double
        Public Property ValBaseICMSFrete_infp As Double
            Get
                Return _ValBaseICMSFrete_infp
            End Get
            Set(ByVal Value As Double)
                _ValBaseICMSFrete_infp = Value
            End Set
        End Property

        Private _ValICMSFrete_infp As Double
        Public Property ValICMSFrete_infp As Double
            Get
                Return _ValICMSFrete_infp
            End Get
            Set(ByVal Value As Double)
                _ValICMSFrete_infp = Value
            End Set
        End Property

        Private _ValOutrasFrete_infp As Double
        Public Property ValOutrasFrete_infp As Double
            Get
                Return _ValOutrasFrete_infp
            End Get
            Set(ByVal Value As Double)
                _ValOutrasFrete_infp = Value
            End Set
        End Property

        Private _ValIsentaFrete_infp As Double
        Public Property ValIsentaFrete_infp As Double
            Get
                Return _ValIsentaFrete_infp
            End Get
            Set(ByVal Value As Double)
                _ValIsentaFrete_infp = Value
            End Set
        End Property

        Private _ValSeguro_infp As Double
        Public Property ValSeguro_infp As Double
            Get
                Return _ValSeguro_infp
            End Get
            Set(ByVal Value As Double)
                _ValSeguro_infp = Value
            End Set
        End Property

        Private _ValBaseICMSSeguro_infp As Double
        Public Property ValBaseICMSSeguro_infp As Double
            Get
                Return _ValBaseICMSSeguro_infp
            End Get
            Set(ByVal Value As Double)
                _ValBaseICMSSeguro_infp = Value
            End Set
        End Property

        Private _ValICMSSeguro_infp As Double
        Public Property ValICMSSeguro_infp As Double
            Get
                Return _ValICMSSeguro_infp
            End Get
            Set(ByVal Value As Double)
                _ValICMSSeguro_infp = Value
            End Set
        End Property

        Private _ValOutrasSeguro_infp As Double
        Public Property ValOutrasSeguro_infp As Double
            Get
                Return _ValOutrasSeguro_infp
            End Get
            Set(ByVal Value As Double)
                _ValOutrasSeguro_infp = Value
            End Set
        End Property

        Private _ValIsentaSeguro_infp As Double
        Private _ValDespAcess_infp As Double
        Private _ValBaseICMSDespAcess_infp As Double
        Private _ValICMSDespAcess_infp As Double
        Private _ValOutrasDespAcess_infp As Double
        Private _ValIsentaDespAcess_infp As Double
        Private _ValDesconto_infp As Double
        Private _ValBaseICMSSub_infp As Double
        Private _ValICMSSub_infp As Double
        Private _PorcICMSSub_infp As Double
        Private _NumSTPis_infp As String
        Private _STPis_infp As String
        Private _DescricaoSTPis_infp As String
        Private _NumSTCofins_infp As String
        Private _STCofins_infp As String
        Private _DescricaoSTCofins_infp As String
        Private _Tipo_infp As String
        Private _ValBasePisDebito_infp As Double
        Private _PorcPisDebito_infp As Double
        Private _ValPisDebito_infp As Double
        Private _ValBaseCofinsDebito_infp As Double
        Private _PorcCofinsDebito_infp As Double
        Private _ValCofinsDebito_infp As Double
        Private _CodigoEAN_infp As String
        Private _ModalidadeBaseICMS_infp As String
        Private _ModalidadeBaseICMSSub_infp As String
        Private _PorcMargemICMSSub_infp As Double
        Private _PorcReducICMSSub_infp As Double
        Private _StIPI_infp As String
        Private _MotivoDesoneracaoICMS_infp As String
        Private _NumSTIcms_infp As String
        Private _DescricaoSTICMS_infp As String
        Private _ValorLiquido_infp As Double
        Private _CodNatOper_infp As String
        Private _DescrNatOper_infp As String
        Private _NumSTIPI_infp As String
        Private _DescricaoSTIPI_infp As String
        Private _NumAplicao_infp As String
        Private _DescrAplicacao_infp As String
        Private _CEST_infp As String
        Private _Origem_infp As String
        Private _NumCSOSN_infp As String
        Private _CSOSN_infp As String
        Private _DescrCSOSN_infp As String
        Private _PorcCreditoSimplesNacional_infp As Double
        Private _ValCreditoSimplesNacional_infp As Double
        Private _ValBaseIPIFrete_infp As Double
        Private _ValIPIFrete_infp As Double
        Private _ValOutrasIPIFrete_infp As Double
        Private _ValIsentaIPIFrete_infp As Double
        Private _ValBaseIPISeguro_infp As Double
        Private _ValIPISeguro_infp As Double
        Private _ValOutrasIPISeguro_infp As Double
        Private _ValIsentaIPISeguro_infp As Double
        Private _ValBaseIPIDespAcess_infp As Double
        Private _ValIPIDespAcess_infp As Double
        Private _ValOutrasIPIDespAcess_infp As Double
        Private _ValIsentaIPIDespAcess_infp As Double
        Private _ValTotBaseIPI_infp As Double
        Private _ValTotIPI_infp As Double
        Private _ValTotBaseICMS_infp As Double
        Private _ValTotICMS_infp As Double
        Private _ContaPlc_infp As String
        Private _ValBaseICMSUFDest_infp As Double
        Private _PorcICMSUFDest_infp As Double
        Private _PorcICMSInter_infp As Double
        Private _ValICMSUFDest_infp As Double
        Private _PorcICMSDiferido_infp As Double
        Private _ValICMSDiferido_infp As Double
        Private _CodigoTbfi_infp As String
        Private _ValCMSDesonerado_infp As Double
        Private _ClassTribCBS_infp As String
        Private _NumCTCBS_infp As String
        Private _DescricaoClassTrib_infp As String
        Private _STCBS_infp As String
        Private _NumSTCBS_infp As String
        Private _DescricaoSitTrib_infp As String
        Private _ClassTribCBSReg_infp As String
        Private _NumCTCBSReg_infp As String
        Private _DescricaoClassTribReg_infp As String
        Private _STCBSReg_infp As String
        Private _NumSTCBSReg_infp As String
        Private _DescricaoSitTribReg_infp As String
        ''' <summary>
        ''' The CBS and IBS fields share one base, ValBaseCBSIBS_infp, and carry a reduction
        ''' percentage, nominal and effective rates and a value per tax, with Reg-suffixed fields
        ''' mirroring the classification, rate and value fields.
        ''' </summary>
        Private _ValBaseCBSIBS_infp As Double
        Private _PorcentReducaoCBS_infp As Double
        Private _PorcCBS_infp As Double
        Private _PorcCBSEfetiva_infp As Double
        Private _ValCBS_infp As Double
        Private _PorcentReducaoIBS_infp As Double
        Private _PorcIBSUF_infp As Double
        Private _PorcIBSUFEfetiva_infp As Double
        Private _ValIBSUF_infp As Double
        Private _PorcIBSMunicipio_infp As Double
        Private _PorcIBSMunicipioEfetiva_infp As Double
        Private _ValIBSMunicipio_infp As Double
        Private _PorcCBSReg_infp As Double
        Private _ValCBSReg_infp As Double
        Private _PorcIBSUFReg_infp As Double
        Private _ValIBSUFReg_infp As Double
        Private _PorcIBSMunicipioReg_infp As Double
        Private _ValIBSMunicipioReg_infp As Double

    End Class

End Class
