' Builds two constant T-SQL CREATE VIEW statements for the quinzenal advance payroll and passes
' each to a repository class from Talledex.UAU.Repositorio. VwContab_AdiantamentoLiquido returns
' the net advance amounts, and VwContab_AdiantamentoRubrica returns the amounts of the individual
' rubrics. Both views give the same column list, with unused columns filled with typed NULLs or
' constants. Each public method asks its private builder for the text, then calls the repository
' method of the same name on a new repository object. The two public methods share no state and
' can be called in any order.
Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass exposes the public members, including Dispose and both view-creation methods, to COM
''' callers. Renaming or changing their signatures changes what those callers see.
''' </summary>
<ComClass()>
Public Class GerVwContabAdiantamento
    Implements IDisposable

#Region "IDisposable Support"
    ''' <summary>
    ''' Only Dispose(Boolean) reads or sets this flag. The view-creation methods do not check it, so
    ''' they still run after Dispose.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The class holds no resources, so the only effect of a first call is setting the flag.
        ' Later calls do nothing, whatever the value of disposing.
        If Not disposedValue Then 'Verifica se já não foi chamado anteriormente==> libera os recursos, pois pode ser chamado 2x. 
            'Exemplo: 1ª ==> Ao final da rotina pelo programador; 2ª O GarbageColector chama ao destruir o objeto.
            Me.disposedValue = True
        End If
    End Sub 'Sub Dispose(disposing As Boolean)

    ' Esse código é adicionado para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Coloque o código de limpeza em Dispose(disposing As Boolean) acima.
        Dispose(True)
        ' No finalizer is declared in this class, so this call only matters if a derived class
        ' adds one. It runs after Dispose(True), so cleanup has already happened by then.
        GC.SuppressFinalize(Me)
    End Sub 'Sub Dispose() Implements IDisposable.Dispose
#End Region

    ''' <summary>
    ''' A new repository object is made on every call, and nothing here catches exceptions. Any
    ''' error from creating the view, such as the view already existing, reaches the caller.
    ''' </summary>
    Public Sub CriaViewVwContab_AdiantamentoLiquido()
        ''' <summary>
        ''' Descrição: Método que cria a view VwContab_AdiantamentoLiquido
        ''' Parâmetros de origem: Nenhum
        ''' Retorno: Nada.
        ''' Data: 27/04/2012    
        ''' </summary>
        Dim repViewVwContabLiquido As New VwContab_AdiantamentoLiquido
        ' The second branch of this text applies when ContabilizaPagadora_CapEmp = 1. It gives one
        ' row for each RateioAdiantamento row with TipoProcesso_RatAdiant = 0 that has the same
        ' NumCapRH and DataFolha as the advance. Valor comes from that row, and EmpresaProc and
        ' ObraProc are NULL when it has no process number. For example, an advance of 1000 split
        ' into 600 and 400 between two sites gives two rows, of 600 and 400. A payroll with the
        ' flag set to 1 but no such rateio rows yields no net row at all.
        Dim strSQL As String

        ' The text is constant, with no parameters or input concatenated in, so every call
        ' produces the same statement.
        strSQL = MontaInstrucaoCriacaoVwContab_AdiantamentoLiquido()

        ' The statement is CREATE VIEW, not ALTER, so it fails on a database that already has this
        ' view unless the view is dropped first.
        repViewVwContabLiquido.CriaViewVwContab_AdiantamentoLiquido(strSQL)
    End Sub

    ''' <summary>
    ''' This view has two SELECT branches joined by UNION ALL. With ContabilizaPagadora_CapEmp = 0,
    ''' there is one row per advance, holding the full ValorAdiant_AdQ; the pay site is the lotação
    ''' site and the process comes from the advance itself.
    ''' </summary>
    Private Function MontaInstrucaoCriacaoVwContab_AdiantamentoLiquido() As String
        ''' <summary>
        ''' Descrição: Monta o SQL de criação da View
        ''' Parâmetros de origem: Nenhum
        ''' Retorno: SQL de criação da View
        ''' Data: 27/04/2012
        ''' </summary>
        Return "  /**************************************************************************************" & vbCrLf &
               "  * Criação    : Carlos Menezes Prado                        - 27/04/2012               *" & vbCrLf &
               "  * Projeto    : 107023 - Versão 9.03                                                   *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Manutenção : Fábio Lacerda Pinto                         - 28/06/2012               *" & vbCrLf &
               "  * Projeto    : 107023 - Versão 9.03                                                   *" & vbCrLf &
               "  * Alteração  : Adicionado os campos Pessoas.cod_pes e Pessoas.nome_pes                *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Manutenção : Rafael Moura Campos                         - 10/11/2014               *" & vbCrLf &
               "  * Projeto    : 169609 - Versão 9.08                                                   *" & vbCrLf &
               "  * Alteração  : Foi alterada a validação dos processos de desconto, antes validava se  *" & vbCrLf &
               "  * não existisse processo do desconto, consideraria o processo do liquido, pois isso   *" & vbCrLf &
               "  * indicaria que o desconto não teria processo, porque sempre eram gerados ao mesmo    *" & vbCrLf &
               "  * momento, como agora com o projeto de rateio os processos podem ser gerados em       *" & vbCrLf &
               "  * momentos diferentes, não posso validar se o processo existe ou não, agora irei      *" & vbCrLf &
               "  * validar se o evento deve ou não gerar processo Retencao = 1, se for e não tiver     *" & vbCrLf &
               "  * processo, isso indicara que realmente não foi gerado, se for = 0 neste caso pego o  *" & vbCrLf &
               "  * processo do liquido, pois o desconto não tera processo gerado                       *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Manutenção  : Tiago Nunes Barros                           Data: 21/05/2015         *" & vbCrLf &
               "  * Projeto     : 176024 - Projeto                                                      *" & vbCrLf &
               "  * Alteração   : Alterei a View para retornar a os descontos de folha mesmo que tenha  *" & vbCrLf &
               "  *               processo com liquido zerado.                                          *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Manutenção : Marina Costa Lima                               Data: 16/09/2015       *" & vbCrLf &
               "  * Projeto    : 199267 - Imediata                                                      *" & vbCrLf &
               "  * Alteração  : na consulta dos descontos, estava buscando a empresa/obra pagadora da  *" & vbCrLf &
               "  * tabela de rateio apenas quando não tiver registro na tabela de cálculo, troquei essa *" & vbCrLf &
               "  * busca, buscando sempre a emp/obra pagadora da tabela de rateio e só buscando de cálculo*" & vbCrLf &
               "  * se não tiver na de rateio (seriam cálculos bem antigos), assim, sempre estará coerente *" & vbCrLf &
               "  * a emp/obra pagadora com o número do processo na busca dos descontos                  *" & vbCrLf &
               "  * Alteração  : Rafael Moura Campos                       Data: 23/11/2015             *" & vbCrLf &
               "  * Projeto    : 199966 - Imediata                                                      *" & vbCrLf &
               "  * Manutenção : Foi alterado a consulta para que quando existir dados na tabela de     *" & vbCrLf &
               "  * rateio, pois a consulta estava levando o valor de INSS da tabela de proventos       *" & vbCrLf &
               "  * par as duas obras, ou seja, levava o valor integral para cada obra de pagamento,    *" & vbCrLf &
               "  * fazendo com que o valor final ficasse dobrado, se o rateio fosse entre duas obras,  *" & vbCrLf &
               "  * triplicado se fossem 3 obras e assim sucessivamente.                                *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Rafael Moura Campos                       Data: 16/02/2016             *" & vbCrLf &
               "  * Projeto    : 211954 - Imediata                                                      *" & vbCrLf &
               "  * Manutenção : Foi sub-select faço JOIN entre a tabela de proventos e a tabela de     *" & vbCrLf &
               "  * rateio, para que se os dados existirem apenas nas de provdesc ira indicar que não é *" & vbCrLf &
               "  * da epoca do projeto rateio se existir nas de rateio ira indicar que ja é de rateio, *" & vbCrLf &
               "  * com isso iremos pegar os valores da tabela de provdesc, porque a contabilização é o *" & vbCrLf &
               "  * valor total pela lotação, no entanto temos que pegar os dados de pagamento(processo *" & vbCrLf &
               "  * e empresa/obra de pagamento) pois é atraves disso que a contabilizade confirma o    *" & vbCrLf &
               "  * pagamento, no entanto não iremos pegar todos os processos gerados para o evento     *" & vbCrLf &
               "  * rateado iremos pegar apenas os dados do que foi gravado em provdesc, pois como      *" & vbCrLf &
               "  * regra é, se um processo foi gerado e pago, a contabilização sera total independente *" & vbCrLf &
               "  * se os demais estão sem processo                                                     *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Marina Costa Lima                         Data: 19/05/2016             *" & vbCrLf &
               "  * Projeto    : 166155 - Projeto 10.04 - Reintegração - Sprint 4                       *" & vbCrLf &
               "  * Manutenção : acrescentei nova coluna na view que indicará que não é reintegração    *" & vbCrLf &
               "  * - para ter o mesmo campo da view de calculo                                         *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Bruno Farias Rocha                        Data: 10/04/2018             *" & vbCrLf &
               "  * Projeto    : 286139 - Sprint 31 - ATV B1.003                                        *" & vbCrLf &
               "  * Manutenção : Alterar a consulta na parte dos descontos fazendo uma sub para buscar  *" & vbCrLf &
               "  * o MAX do RateioAdiantPD, pois quando há rateio entre obras e o numero do processo é *" & vbCrLf &
               "  * igual para ambas as obras, está duplicando os registros.                            *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Bruno Farias Rocha                        Data: 12/04/2018             *" & vbCrLf &
               "  * Projeto    : 286139 - Sprint 31 - ATV B1.005                                        *" & vbCrLf &
               "  * Manutenção : Retirar a parte da consulta que trata os descontos, pois será criada   *" & vbCrLf &
               "  * nova view de descontos. Adicionar alguns campos usados na tela de Analise Contábil. *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Igor Matos Vieira                         Data: 22/07/2019             *" & vbCrLf &
               "  * Projeto    : 319866 - Sprint 59 - ATV J1.002                                        *" & vbCrLf &
               "  * Manutenção : ATV J1.002 - Foi alterado o nome da view para                          *" & vbCrLf &
               "  *                           VwContab_AdiantamentoLiquido                              *" & vbCrLf &
               "  *              ATV J1.003 - View reestruturada para atender a contabilização pela     *" & vbCrLf &
               "  *                           emp/obra de pgto                                          *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Igor Matos Vieira                         Data: 21/08/2019             *" & vbCrLf &
               "  * Projeto    : 319866_Performance - Sprint 59 - ATV: U1.02.01                         *" & vbCrLf &
               "  * Manutenção : Foi retirado o campo Descricao_pd por ter ficado obsoleto neste local  *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Igor Matos Vieira                         Data: 15/10/2019             *" & vbCrLf &
               "  * Projeto    : 339515 - Imediata 10.06                                                *" & vbCrLf &
               "  * Manutenção : Foi adicionado o campo Complementar_res                                *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Eduardo Pires Cunha                       Data: 27/04/2021             *" & vbCrLf &
               "  * Projeto    : 396938 sprint 99 atv.C01.003                                           *" & vbCrLf &
               "  * Manutenção : Acrescentado o campo DataFolhaOriginal.                                *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Igor Matos Vieira      Data:  27/03/2023                               *" & vbCrLf &
               "  * Projeto    : 460853 - Sprint SPT19 Atv: B4.003                                      *" & vbCrLf &
               "  * Manutenção : Eliminado os campos de Empresa e Obra de contabilização                *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * OBJETIVO   : Consultar os valores (bruto - Liquido = 0 e líquido - Liquido = 1)     *" & vbCrLf &
               "  *              dos proventos e descontos da Folha Adiant. Quinzenal para utilização   *" & vbCrLf &
               "  *              processamento/auditoria fiscal.                                        *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Parâmetros :                                                                        *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Observação : UTILIZADA no método MontaConsultaLancFiscalFolha                       *" & vbCrLf &
               "  **************************************************************************************/" & vbCrLf &
               "CREATE VIEW [dbo].[VwContab_AdiantamentoLiquido]" & vbCrLf &
               "AS" & vbCrLf &
               "   /*** Buscando os valores líquidos (Liquido = 1). ***/" & vbCrLf &
               "SELECT 1                              AS Liquido, " & vbCrLf &
               "       Empresa_AdQ                    AS EmpresaLot, " & vbCrLf &
               "       Empresa_AdQ                    AS EmpresaPagamento, " & vbCrLf &
               "       EmpresaProc_AdQ                AS EmpresaProc, " & vbCrLf &
               "       Obra_AdQ                       AS ObraLot, " & vbCrLf &
               "       Obra_AdQ                       AS ObraPagamento, " & vbCrLf &
               "       ObraProc_AdQ                   AS ObraProc, " & vbCrLf &
               "       DataFolha_AdQ                  AS DataFolha, " & vbCrLf &
               "       DataFolha_AdQ                  AS DataFolhaOriginal, " & vbCrLf &
               "       'Adiantamento quinzenal'       AS TipoFolha, " & vbCrLf &
               "       ValorAdiant_AdQ                AS Valor, " & vbCrLf &
               "       ValorAdiant_AdQ                AS Valor_Pag, " & vbCrLf &
               "       Cap_AdQ                        AS CAP, " & vbCrLf &
               "       CAST(NULL AS CHAR)             AS Tipo_PD, " & vbCrLf &
               "       CAST(NULL AS BIT)              AS Retencao_PD, " & vbCrLf &
               "       CAST(NULL AS SMALLINT)         AS CodProvDesc, " & vbCrLf &
               "       AdiantamentoQuinz.NumProc_AdQ  AS NumProc, " & vbCrLf &
               "       Pessoas.cod_pes, " & vbCrLf &
               "       Pessoas.nome_pes, " & vbCrLf &
               "       0                              AS Reintegrado," & vbCrLf &
               vbCrLf &
               "       'Adiantamento'                 AS Tipo," & vbCrLf &
               "       7                              AS Ord, " & vbCrLf &
               "       CAP.Desc_cger                  AS DescCap, " & vbCrLf &
               "       DataPgto_AdQ                   AS DataPgto, " & vbCrLf &
               "       NumCapRH_AdQ                   AS NumCapRH, " & vbCrLf &
               "       0                              AS NumResFer, " & vbCrLf &
               "       CAST(NULL AS DATETIME)         AS DataAnoAqFerias, " & vbCrLf &
               "       CAST(NULL AS DATETIME)         AS DataRetorno, " & vbCrLf &
               "       CAST(NULL AS INT)              AS NumReintegracao, " & vbCrLf &
               "       CAST(NULL AS DATETIME)         AS DataRescisao, " & vbCrLf &
               "       CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbCrLf &
               "FROM   AdiantamentoQuinz " & vbCrLf &
               "       INNER JOIN CapRhEmpresa " & vbCrLf &
               "            ON  AdiantamentoQuinz.NumCapRH_AdQ = CapRhEmpresa.NumCapRh_CapEmp " & vbCrLf &
               "            AND AdiantamentoQuinz.DataFolha_AdQ = CapRhEmpresa.DataFolha_CapEmp " & vbCrLf &
               "       INNER JOIN CapacitacaoRH " & vbCrLf &
               "            ON  CapacitacaoRH.Num_CapRH = AdiantamentoQuinz.NumCapRH_AdQ " & vbCrLf &
               "       INNER JOIN Pessoas " & vbCrLf &
               "            ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbCrLf &
               "       LEFT JOIN CAP " & vbCrLf &
               "            ON  CAP.Codigo_cger = AdiantamentoQuinz.CAP_AdQ " & vbCrLf &
               "WHERE  ContabilizaPagadora_CapEmp = 0 " & vbCrLf &
               "UNION ALL" & vbCrLf &
               vbCrLf &
               "SELECT 1                         AS Liquido, " & vbCrLf &
               "       Empresa_AdQ               AS EmpresaLot, " & vbCrLf &
               "       Empresa_RatAdiant         AS EmpresaPagamento, " & vbCrLf &
               "       CASE WHEN NumProc_RatAdiant IS NULL THEN NULL ELSE Empresa_RatAdiant END AS EmpresaProc," & vbCrLf &
               "       Obra_AdQ                  AS ObraLot, " & vbCrLf &
               "       Obra_RatAdiant            AS ObraPagamento, " & vbCrLf &
               "       CASE WHEN NumProc_RatAdiant IS NULL THEN NULL ELSE Obra_RatAdiant END AS ObraProc, " & vbCrLf &
               "       DataFolha_AdQ             AS DataFolha, " & vbCrLf &
               "       DataFolha_AdQ             AS DataFolhaOriginal, " & vbCrLf &
               "       'Adiantamento quinzenal'  AS TipoFolha, " & vbCrLf &
               "       ValorProcesso_RatAdiant   AS Valor, " & vbCrLf &
               "       ValorProcesso_RatAdiant   AS Valor_Pag, " & vbCrLf &
               "       Cap_AdQ                   AS CAP, --Por causa deste campo, foi necessário deixar o INNER com AdiantamentoQuinz " & vbCrLf &
               "       CAST(NULL AS CHAR)        AS Tipo_PD, " & vbCrLf &
               "       CAST(NULL AS BIT)         AS Retencao_PD, " & vbCrLf &
               "       CAST(NULL AS SMALLINT)    AS CodProvDesc, " & vbCrLf &
               "       NumProc_RatAdiant         AS NumProc, " & vbCrLf &
               "       Pessoas.cod_pes, " & vbCrLf &
               "       Pessoas.nome_pes, " & vbCrLf &
               "       0                         AS Reintegrado," & vbCrLf &
               "       'Adiantamento'            AS Tipo," & vbCrLf &
               "       7                         AS Ord," & vbCrLf &
               vbCrLf &
               "       CAP.Desc_cger             AS DescCap," & vbCrLf &
               "       DataPgto_RatAdiant        AS DataPgto," & vbCrLf &
               "       NumCapRH_AdQ              AS NumCapRH, " & vbCrLf &
               "       0                         AS NumResFer, " & vbCrLf &
               "       CAST(NULL AS DATETIME)    AS DataAnoAqFerias, " & vbCrLf &
               "       CAST(NULL AS DATETIME)    AS DataRetorno, " & vbCrLf &
               "       CAST(NULL AS INT)         AS NumReintegracao, " & vbCrLf &
               "       CAST(NULL AS DATETIME)    AS DataRescisao, " & vbCrLf &
               "       CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbCrLf &
               "FROM   AdiantamentoQuinz " & vbCrLf &
               "       INNER JOIN RateioAdiantamento " & vbCrLf &
               "            ON  RateioAdiantamento.NumCapRH_RatAdiant = AdiantamentoQuinz.NumCapRH_AdQ " & vbCrLf &
               "            AND RateioAdiantamento.DataFolha_RatAdiant = AdiantamentoQuinz.DataFolha_AdQ " & vbCrLf &
               "       INNER JOIN CapRhEmpresa " & vbCrLf &
               "            ON  AdiantamentoQuinz.NumCapRH_AdQ = CapRhEmpresa.NumCapRh_CapEmp " & vbCrLf &
               "            AND AdiantamentoQuinz.DataFolha_AdQ = CapRhEmpresa.DataFolha_CapEmp  " & vbCrLf &
               "       INNER JOIN CapacitacaoRH " & vbCrLf &
               "            ON  CapacitacaoRH.Num_CapRH = AdiantamentoQuinz.NumCapRH_AdQ " & vbCrLf &
               "       INNER JOIN Pessoas " & vbCrLf &
               "            ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbCrLf &
               "       LEFT JOIN CAP " & vbCrLf &
               "            ON  CAP.Codigo_cger = AdiantamentoQuinz.CAP_AdQ " & vbCrLf &
               "WHERE  ContabilizaPagadora_CapEmp = 1 " & vbCrLf &
               "       AND TipoProcesso_RatAdiant = 0"
    End Function

    ''' <summary>
    ''' View VwContab_AdiantamentoRubrica.
    ''' </summary>
    Public Sub CriaViewVwContab_AdiantamentoRubrica()
        ' A new repository object is made on every call. Exceptions from it are not caught here.
        Dim repViewVwContab_AdiantamentoRubrica As New VwContab_AdiantamentoRubrica
        ' In the third branch, each rubric with Retencao_PdAdQ = 0 is split by the share of each
        ' rateio row: ROUND(Valor_PdAdQ * ValorProcesso_RatAdiant / ValorAdiant_AdQ, 2). For
        ' example, a rubric of 100.00 on an advance of 1000 split into 600 and 400 gives 60.00 and
        ' 40.00. When ValorAdiant_AdQ is 0 or less, Percentual is NULL and ISNULL turns it into 1,
        ' so every rateio row carries the full rubric value. Every branch negates 'D' rubrics and
        ' drops those with 'I' or 'T'. The first branch uses the MAX of NumRat_RatPdAd so that
        ' each rubric matches a single rateio record.
        Dim strSQL As String

        ' The text is constant, so every call returns the same statement. It must stay a single
        ' CREATE VIEW batch, with only comments before it.
        strSQL = MontaInstrucaoCriacaoViewVwContab_AdiantamentoRubrica()

        ' CREATE VIEW fails if VwContab_AdiantamentoRubrica already exists, unless it is dropped
        ' first. The error reaches the caller.
        repViewVwContab_AdiantamentoRubrica.CriaViewVwContab_AdiantamentoRubrica(strSQL)
    End Sub

    ''' <summary>
    ''' SQL de criação da view VwContab_AdiantamentoRubrica.
    ''' </summary>
    ''' <returns>String</returns>
    Private Function MontaInstrucaoCriacaoViewVwContab_AdiantamentoRubrica() As String

        ' This view has three SELECT branches joined by UNION ALL, and ContabilizaPagadora_CapEmp
        ' decides which ones a payroll goes to: 0 uses the first branch, 1 uses the second and
        ' third. A NULL flag, or no CapRhEmpresa row for the NumCapRH and DataFolha pair, leaves
        ' the payroll out of every branch.
        Return "  /**************************************************************************************" & vbCrLf &
               "  * Criação    : Bruno Farias Rocha                               Data: 13/04/2018      *" & vbCrLf &
               "  * Projeto    : 286139 - Sprint 31 - ATV B1.006                                        *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Bruno Farias Rocha                               Data: 20/04/2018      *" & vbCrLf &
               "  * Projeto    : 286139 - Sprint 31 - Bug 188080                                        *" & vbCrLf &
               "  * Manutenção : Criar uma nova coluna para NumProc na view, pois a tela de análise con-*" & vbCrLf &
               "  * tábil não pode considerar o numProc do cálculo quando o ProvDesc tiver Retencao_PD=0*" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Igor Matos Vieira                         Data: 22/07/2019             *" & vbCrLf &
               "  * Projeto    : 319866 - Sprint 59 - ATV J1.002                                        *" & vbCrLf &
               "  * Manutenção : atv: J1.002 => Foi alterado o nome da view para                        *" & vbCrLf &
               "  *                             VwContab_AdiantamentoRubrica                            *" & vbCrLf &
               "  *              atv: J1.004 => View reestruturada para atender a contabilização pela   *" & vbCrLf &
               "  *                             emp/obra de pgto                                        *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Igor Matos Vieira                         Data: 21/08/2019             *" & vbCrLf &
               "  * Projeto    : 319866_Performance - Sprint 59 - ATV: U1.02.01                         *" & vbCrLf &
               "  * Manutenção : Eliminado join das vwProvDesc por ter ficado obsoletas neste local     *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Igor Matos Vieira                         Data: 15/10/2019             *" & vbCrLf &
               "  * Projeto    : 339515 - Imediata 10.06                                                *" & vbCrLf &
               "  * Manutenção : Foi adicionado o campo Complementar_res                                *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Eduardo Pires Cunha                       Data: 27/04/2021             *" & vbCrLf &
               "  * Projeto    : 396938 sprint 99 atv.C01.003                                           *" & vbCrLf &
               "  * Manutenção : Acrescentado o campo DataFolhaOriginal.                                *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Igor Matos Vieira      Data:  27/03/2023                               *" & vbCrLf &
               "  * Projeto    : 460853 - Sprint SPT19 Atv: B4.003                                      *" & vbCrLf &
               "  * Manutenção : Eliminado os campos de Empresa e Obra de contabilização                *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Alteração  : Bruno Farias Rocha                        Data: 03/12/2024             *" & vbCrLf &
               "  * Projeto    : 521476 - Imediata 10.06                                                *" & vbCrLf &
               "  * Manutenção : Alterar o filtro das rubricas informativas para IN ('I','T')           *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * OBJETIVO   : Consultar valores dos descontos do cálculo de Adiantamento para        *" & vbCrLf &
               "  *              utilização no processamento/auditoria fiscal/análise contábil.         *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Parâmetros :                                                                        *" & vbCrLf &
               "  *                                                                                     *" & vbCrLf &
               "  * Observação : UTILIZADA no método MontaConsultaLancFiscalFolha                       *" & vbCrLf &
               "  **************************************************************************************/" & vbCrLf &
               "CREATE VIEW [dbo].[VwContab_AdiantamentoRubrica]" & vbCrLf &
               "AS" & vbCrLf &
               "   /*** Buscando os valores brutos (Liquido = 0). ***/" & vbCrLf &
               "SELECT DISTINCT 0                AS Liquido, " & vbCrLf &
               "       Empresa_AdQ               AS EmpresaLot, " & vbCrLf &
               "       Empresa_AdQ               AS EmpresaPagamento, " & vbCrLf &
               "       CASE WHEN Retencao_PdAdQ = 1 THEN  " & vbCrLf &
               "            CASE WHEN VwProvDescAdiantQuinz.NumProc_RatAdiant IS NULL THEN NULL  " & vbCrLf &
               "               ELSE VwProvDescAdiantQuinz.Empresa_RatAdiant END " & vbCrLf &
               "           ELSE AdiantamentoQuinz.EmpresaProc_AdQ END AS EmpresaProc," & vbCrLf &
               "       Obra_AdQ                  AS ObraLot, " & vbCrLf &
               "       Obra_AdQ                  AS ObraPagamento, " & vbCrLf &
               "       CASE WHEN Retencao_PdAdQ = 1 THEN  " & vbCrLf &
               "            CASE WHEN VwProvDescAdiantQuinz.NumProc_RatAdiant IS NULL THEN NULL  " & vbCrLf &
               "                 ELSE Obra_RatAdiant END " & vbCrLf &
               "            ELSE AdiantamentoQuinz.ObraProc_AdQ END AS ObraProc," & vbCrLf &
               "       DataFolha_AdQ             AS DataFolha, " & vbCrLf &
               "       DataFolha_AdQ             AS DataFolhaOriginal, " & vbCrLf &
               "       'Adiantamento quinzenal'  AS TipoFolha, " & vbCrLf &
               "       CASE WHEN VwProvDescAdiantQuinz.CredDeb_PdAdQ = 'D' THEN Valor_PdAdQ * (-1) ELSE Valor_PdAdQ END AS Valor, " & vbCrLf &
               "       CASE WHEN VwProvDescAdiantQuinz.CredDeb_PdAdQ = 'D' THEN Valor_PdAdQ * (-1) ELSE Valor_PdAdQ END AS Valor_Pag, " & vbCrLf &
               "       Cap_PdAdQ                 AS CAP, " & vbCrLf &
               "       VwProvDescAdiantQuinz.CredDeb_PdAdQ AS Tipo_PD, " & vbCrLf &
               "       Retencao_PdAdQ            AS Retencao_PD, " & vbCrLf &
               "       CodProvDesc_PdAdQ         AS CodProvDesc, " & vbCrLf &
               "       (CASE WHEN Retencao_PdAdQ = 1   " & vbCrLf &
               "             THEN VwProvDescAdiantQuinz.NumProc_RatAdiant " & vbCrLf &
               "             ELSE AdiantamentoQuinz.NumProc_AdQ END) AS NumProc, " & vbCrLf &
               "       VwProvDescAdiantQuinz.NumProc_RatAdiant AS NumProcPDC, " & vbCrLf &
               "       Pessoas.cod_pes, " & vbCrLf &
               "       Pessoas.nome_pes, " & vbCrLf &
               "       0                         AS Reintegrado, " & vbCrLf &
               "       'Proventos e Descontos - Adiantamento' AS Tipo, " & vbCrLf &
               "       8                         AS Ord, " & vbCrLf &
               "       CAP.Desc_cger             AS DescCap, " & vbCrLf &
               "       DataPgto_AdQ              AS DataPgto, " & vbCrLf &
               "       NumCapRH_AdQ              AS NumCapRH," & vbCrLf &
               "       0                         AS NumResFer, " & vbCrLf &
               "       CAST(NULL AS DATETIME)    AS DataAnoAqFerias, " & vbCrLf &
               "       CAST(NULL AS DATETIME)    AS DataRetorno, " & vbCrLf &
               "       CAST(NULL AS INT)         AS NumReintegracao, " & vbCrLf &
               "       CAST(NULL AS DATETIME)    AS DataRescisao, " & vbCrLf &
               "       CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbCrLf &
               "FROM   AdiantamentoQuinz " & vbCrLf &
               "       INNER JOIN ( " & vbCrLf &
               "                SELECT PDA.*, " & vbCrLf &
               "                       Empresa_RatAdiant, " & vbCrLf &
               "                       Obra_RatAdiant, " & vbCrLf &
               "                       Rateio.NumProc_RatAdiant" & vbCrLf &
               "                FROM   ProvDescAdiantQuinz PDA " & vbCrLf &
               "                       LEFT JOIN ( " & vbCrLf &
               "                                SELECT Empresa_RatAdiant, " & vbCrLf &
               "                                       Obra_RatAdiant, " & vbCrLf &
               "                                       NumProc_RatAdiant, " & vbCrLf &
               "                                       DataFolha_RatPdAd, " & vbCrLf &
               "                                       CodProvDesc_Proc, " & vbCrLf &
               "                                       NumCapRH_RatAdiant " & vbCrLf &
               "                                FROM   RateioAdiantamento " & vbCrLf &
               "                                       INNER JOIN ( " & vbCrLf &
               "                                                /* Foi necessário fazer uma sub para obter o maior ID do RateioAdiantPD para que possa considerar apenas um registro de rateio do processo */    " & vbCrLf &
               "                                                SELECT MAX(RateioAdiantPD.NumRat_RatPdAd) AS NumRat_Proc, " & vbCrLf &
               "                                                       PDA2.CodProvDesc_PdAdQ AS CodProvDesc_Proc," & vbCrLf &
               "                                                       RateioAdiantPD.DataFolha_RatPdAd, " & vbCrLf &
               "                                                       RateioAdiantPD.NumCapRH_RatPdAd " & vbCrLf &
               "                                                FROM   RateioAdiantPD " & vbCrLf &
               "                                                       INNER JOIN RateioAdiantamento " & vbCrLf &
               "                                                            ON  RateioAdiantamento.Num_RatAdiant =  " & vbCrLf &
               "                                                                RateioAdiantPD.NumRat_RatPdAd " & vbCrLf &
               "                                                       INNER JOIN ProvDescAdiantQuinz PDA2 " & vbCrLf &
               "                                                            ON  PDA2.CodProvDesc_PdAdQ =  " & vbCrLf &
               "                                                                RateioAdiantPD.CodProvDesc_RatPdAd " & vbCrLf &
               "                                                            AND RateioAdiantamento.NumCapRH_RatAdiant =  " & vbCrLf &
               "                                                                PDA2.NumCapRH_PdAdQ " & vbCrLf &
               "                                                            AND RateioAdiantamento.DataFolha_RatAdiant =  " & vbCrLf &
               "                                                                PDA2.DataFolha_PdAdQ " & vbCrLf &
               "                                                            AND RateioAdiantamento.NumProc_RatAdiant = PDA2.NumProc_PdAdQ " & vbCrLf &
               "                                                GROUP BY " & vbCrLf &
               "                                                       PDA2.CodProvDesc_PdAdQ, " & vbCrLf &
               "                                                       RateioAdiantPD.DataFolha_RatPdAd, " & vbCrLf &
               "                                                       RateioAdiantPD.NumCapRH_RatPdAd " & vbCrLf &
               "                                            ) AS RatProc " & vbCrLf &
               "                                            ON  RatProc.NumRat_Proc = RateioAdiantamento.Num_RatAdiant " & vbCrLf &
               "                            ) AS Rateio " & vbCrLf &
               "                            ON  PDA.DataFolha_PdAdQ = Rateio.DataFolha_RatPdAd " & vbCrLf &
               "                            AND PDA.NumCapRH_PdAdQ = Rateio.NumCapRH_RatAdiant " & vbCrLf &
               "                            AND PDA.CodProvDesc_PdAdQ = Rateio.CodProvDesc_Proc " & vbCrLf &
               "                               AND PDA.NumProc_PdAdQ = NumProc_RatAdiant " & vbCrLf &
               "                WHERE  PDA.CredDeb_PdAdQ NOT IN ('I', 'T') " & vbCrLf &
               "            )                    AS VwProvDescAdiantQuinz " & vbCrLf &
               "            ON  VwProvDescAdiantQuinz.NumCapRH_PdAdQ  = AdiantamentoQuinz.NumCapRH_AdQ " & vbCrLf &
               "            AND VwProvDescAdiantQuinz.DataFolha_PdAdQ = AdiantamentoQuinz.DataFolha_AdQ " & vbCrLf &
               "       INNER JOIN CapRhEmpresa " & vbCrLf &
               "        ON VwProvDescAdiantQuinz.NumCapRH_PdAdQ = CapRhEmpresa.NumCapRh_CapEmp " & vbCrLf &
               "        AND VwProvDescAdiantQuinz.DataFolha_PdAdQ = CapRhEmpresa.DataFolha_CapEmp " & vbCrLf &
               "       INNER JOIN CapacitacaoRH " & vbCrLf &
               "            ON  CapacitacaoRH.Num_CapRH = AdiantamentoQuinz.NumCapRH_AdQ " & vbCrLf &
               "       INNER JOIN Pessoas " & vbCrLf &
               "            ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbCrLf &
               "       LEFT JOIN CAP " & vbCrLf &
               "            ON  CAP.Codigo_cger = VwProvDescAdiantQuinz.Cap_PdAdQ" & vbCrLf &
               "    WHERE ContabilizaPagadora_CapEmp = 0" & vbCrLf &
               "UNION ALL" & vbCrLf &
               "/* Eventos que são de retenção*/ " & vbCrLf &
               "SELECT 0                         AS Liquido, " & vbCrLf &
               "       Empresa_AdQ               AS EmpresaLot, " & vbCrLf &
               "       Empresa_RatAdiant         AS EmpresaPagamento, " & vbCrLf &
               "       CASE WHEN VwProvDescAdiantRetencao.NumProc_RatAdiant IS NULL THEN NULL ELSE VwProvDescAdiantRetencao.Empresa_RatAdiant END AS EmpresaProc, " & vbCrLf &
               "       Obra_AdQ                  AS ObraLot, " & vbCrLf &
               "       Obra_RatAdiant            AS ObraPagamento, " & vbCrLf &
               "       CASE WHEN VwProvDescAdiantRetencao.NumProc_RatAdiant IS NULL THEN NULL ELSE VwProvDescAdiantRetencao.Obra_RatAdiant END AS ObraProc," & vbCrLf &
               "       DataFolha_AdQ             AS DataFolha, " & vbCrLf &
               "       DataFolha_AdQ             AS DataFolhaOriginal, " & vbCrLf &
               "       'Adiantamento quinzenal'  AS TipoFolha, " & vbCrLf &
               "       CASE WHEN VwProvDescAdiantRetencao.CredDeb_PdAdQ = 'D'  " & vbCrLf &
               "            THEN ISNULL(VwProvDescAdiantRetencao.ValorProcesso_RatAdiant, 0) * (-1)  " & vbCrLf &
               "            ELSE ISNULL(VwProvDescAdiantRetencao.ValorProcesso_RatAdiant, 0) END AS Valor," & vbCrLf &
               "       CASE WHEN VwProvDescAdiantRetencao.CredDeb_PdAdQ = 'D'  " & vbCrLf &
               "            THEN ISNULL(VwProvDescAdiantRetencao.ValorProcesso_RatAdiant, 0) * (-1)  " & vbCrLf &
               "            ELSE ISNULL(VwProvDescAdiantRetencao.ValorProcesso_RatAdiant, 0) END AS Valor_Pag," & vbCrLf &
               "       Cap_PdAdQ                 AS CAP, " & vbCrLf &
               "       VwProvDescAdiantRetencao.CredDeb_PdAdQ AS Tipo_PD, " & vbCrLf &
               "       Retencao_PdAdQ            AS Retencao_PD, " & vbCrLf &
               "       CodProvDesc_PdAdQ         AS CodProvDesc, " & vbCrLf &
               "       VwProvDescAdiantRetencao.NumProc_RatAdiant AS NumProc, " & vbCrLf &
               "       VwProvDescAdiantRetencao.NumProc_RatAdiant AS NumProcPDC, " & vbCrLf &
               "       Pessoas.cod_pes, " & vbCrLf &
               "       Pessoas.nome_pes, " & vbCrLf &
               "       0                         AS Reintegrado, " & vbCrLf &
               "       'Proventos e Descontos - Adiantamento' AS Tipo, " & vbCrLf &
               "       8                         AS Ord, " & vbCrLf &
               "       CAP.Desc_cger             AS DescCap, " & vbCrLf &
               "       DataPgtoLiquidoRateio     AS DataPgto, " & vbCrLf &
               "       NumCapRH_AdQ              AS NumCapRH, " & vbCrLf &
               "       0                         AS NumResFer, " & vbCrLf &
               "       CAST(NULL AS DATETIME)    AS DataAnoAqFerias," & vbCrLf &
               "CAST(NULL AS DATETIME)    AS DataRetorno, " & vbCrLf &
               "       CAST(NULL AS INT)         AS NumReintegracao, " & vbCrLf &
               "       CAST(NULL AS DATETIME)    AS DataRescisao, " & vbCrLf &
               "       CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbCrLf &
               "FROM   AdiantamentoQuinz " & vbCrLf &
               "       INNER JOIN ( " & vbCrLf &
               "                SELECT PDA.Cap_PdAdQ, " & vbCrLf &
               "                  PDA.Retencao_PdAdQ, " & vbCrLf &
               "                 Rateio.NumProc_RatAdiant, " & vbCrLf &
               "                 ValorProcesso_RatAdiant, " & vbCrLf &
               "                 Empresa_RatAdiant,  " & vbCrLf &
               "                 Obra_RatAdiant, " & vbCrLf &
               "                 PDA.CodProvDesc_PdAdQ, " & vbCrLf &
               "                 PDA.NumCapRH_PdAdQ, " & vbCrLf &
               "                 PDA.DataFolha_PdAdQ, " & vbCrLf &
               "                 DataPgtoLiquidoRateio, PDA.NumProc_PdAdQ, PDA.CredDeb_PdAdQ " & vbCrLf &
               "                FROM   ProvDescAdiantQuinz PDA " & vbCrLf &
               "                       INNER JOIN ( " & vbCrLf &
               "                                SELECT Empresa_RatAdiant, " & vbCrLf &
               "                                       Obra_RatAdiant, " & vbCrLf &
               "                                       NumProc_RatAdiant, " & vbCrLf &
               "                                       DataFolha_RatPdAd," & vbCrLf &
               "                                       CodProvDesc_Proc, " & vbCrLf &
               "                                       NumCapRH_RatAdiant, " & vbCrLf &
               "                                       RatProc.Valor_RatPdAd AS ValorProcesso_RatAdiant, " & vbCrLf &
               "                                       DataPgtoLiquidoRateio " & vbCrLf &
               "                                FROM   RateioAdiantamento " & vbCrLf &
               "                                       INNER JOIN (SELECT RateioAdiantPD.NumRat_RatPdAd AS NumRat_Proc, " & vbCrLf &
               "                                            PDA2.CodProvDesc_PdAdQ AS CodProvDesc_Proc, " & vbCrLf &
               "                                            RateioAdiantPD.DataFolha_RatPdAd, " & vbCrLf &
               "                                            RateioAdiantPD.NumCapRH_RatPdAd, RateioAdiantPD.Valor_RatPdAd " & vbCrLf &
               "                                      FROM   RateioAdiantPD " & vbCrLf &
               "                                            INNER JOIN RateioAdiantamento " & vbCrLf &
               "                                               ON  RateioAdiantamento.Num_RatAdiant       =  RateioAdiantPD.NumRat_RatPdAd " & vbCrLf &
               "                                            INNER JOIN ProvDescAdiantQuinz PDA2 " & vbCrLf &
               "                                               ON  PDA2.CodProvDesc_PdAdQ = RateioAdiantPD.CodProvDesc_RatPdAd " & vbCrLf &
               "                                               AND RateioAdiantamento.NumCapRH_RatAdiant  = PDA2.NumCapRH_PdAdQ " & vbCrLf &
               "                                               AND RateioAdiantamento.DataFolha_RatAdiant = PDA2.DataFolha_PdAdQ " & vbCrLf &
               "                                   ) AS RatProc " & vbCrLf &
               "                                            ON  RatProc.NumRat_Proc = RateioAdiantamento.Num_RatAdiant " & vbCrLf &
               "                                      LEFT JOIN (/* Foi necessário fazer uma sub para obter a data de pgto do líquido para aplicar as retenções */  " & vbCrLf &
               "                                      SELECT DataFolha_RatAdiant, NumCapRH_RatAdiant AS numCaprh, DataPgto_RatAdiant AS DataPgtoLiquidoRateio," & vbCrLf &
               "                                             Empresa_RatAdiant AS EmpRat, Obra_RatAdiant AS ObraRat " & vbCrLf &
               "                                        FROM RateioAdiantamento      " & vbCrLf &
               "                                       WHERE TipoProcesso_RatAdiant       = 0    " & vbCrLf &
               "                                         AND DataPgto_RatAdiant IS NOT NULL " & vbCrLf &
               "                                   ) tabdatapgto  " & vbCrLf &
               "                                 ON RateioAdiantamento.DataFolha_RatAdiant = tabdatapgto.DataFolha_RatAdiant " & vbCrLf &
               "                                AND RateioAdiantamento.NumCapRH_RatAdiant  = tabdatapgto.numCaprh " & vbCrLf &
               "                                AND RateioAdiantamento.Empresa_RatAdiant   = tabdatapgto.EmpRat " & vbCrLf &
               "                                AND RateioAdiantamento.Obra_RatAdiant     = tabdatapgto.ObraRat " & vbCrLf &
               "                            ) AS Rateio " & vbCrLf &
               "                            ON  PDA.DataFolha_PdAdQ   = Rateio.DataFolha_RatPdAd " & vbCrLf &
               "                            AND PDA.NumCapRH_PdAdQ    = Rateio.NumCapRH_RatAdiant " & vbCrLf &
               "                            AND PDA.CodProvDesc_PdAdQ = Rateio.CodProvDesc_Proc " & vbCrLf &
               "                WHERE  PDA.CredDeb_PdAdQ NOT IN ('I', 'T') " & vbCrLf &
               "            )                    AS VwProvDescAdiantRetencao " & vbCrLf &
               "            ON  VwProvDescAdiantRetencao.NumCapRH_PdAdQ  = AdiantamentoQuinz.NumCapRH_AdQ AND VwProvDescAdiantRetencao.DataFolha_PdAdQ = AdiantamentoQuinz.DataFolha_AdQ " & vbCrLf &
               "       INNER JOIN CapRhEmpresa " & vbCrLf &
               "        ON VwProvDescAdiantRetencao.NumCapRH_PdAdQ = CapRhEmpresa.NumCapRh_CapEmp AND VwProvDescAdiantRetencao.DataFolha_PdAdQ = CapRhEmpresa.DataFolha_CapEmp " & vbCrLf &
               "       INNER JOIN CapacitacaoRH ON  CapacitacaoRH.Num_CapRH = AdiantamentoQuinz.NumCapRH_AdQ " & vbCrLf &
               "       INNER JOIN Pessoas ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbCrLf &
               "       LEFT JOIN CAP ON  CAP.Codigo_cger = VwProvDescAdiantRetencao.Cap_PdAdQ" & vbCrLf &
               "    WHERE ContabilizaPagadora_CapEmp = 1" & vbCrLf &
               "UNION ALL" & vbCrLf &
               "/* Demais eventos que não são de retenção*/ " & vbCrLf &
               "SELECT 0                         AS Liquido, " & vbCrLf &
               "       Empresa_AdQ               AS EmpresaLot, " & vbCrLf &
               "       Empresa_RatAdiant         AS EmpresaPagamento, " & vbCrLf &
               "       CASE WHEN VwProvDescAdiantSemRetencao.NumProc_RatAdiant IS NULL THEN NULL ELSE VwProvDescAdiantSemRetencao.Empresa_RatAdiant END AS EmpresaProc," & vbCrLf &
               "       Obra_AdQ                  AS ObraLot, " & vbCrLf &
               "       Obra_RatAdiant            AS ObraPagamento, " & vbCrLf &
               "       CASE WHEN VwProvDescAdiantSemRetencao.NumProc_RatAdiant IS NULL THEN NULL ELSE VwProvDescAdiantSemRetencao.Obra_RatAdiant END AS ObraProc," & vbCrLf &
               "       DataFolha_AdQ             AS DataFolha, " & vbCrLf &
               "       DataFolha_AdQ             AS DataFolhaOriginal, " & vbCrLf &
               "       'Adiantamento quinzenal'  AS TipoFolha, " & vbCrLf &
               "       CASE WHEN VwProvDescAdiantSemRetencao.CredDeb_PdAdQ = 'D'  " & vbCrLf &
               "            THEN ISNULL(VwProvDescAdiantSemRetencao.ValorProcesso_RatAdiant, 0) * (-1)  " & vbCrLf &
               "            ELSE ISNULL(VwProvDescAdiantSemRetencao.ValorProcesso_RatAdiant, 0) END AS Valor," & vbCrLf &
               "       CASE WHEN VwProvDescAdiantSemRetencao.CredDeb_PdAdQ = 'D'  " & vbCrLf &
               "            THEN ISNULL(VwProvDescAdiantSemRetencao.ValorProcesso_RatAdiant, 0) * (-1)  " & vbCrLf &
               "            ELSE ISNULL(VwProvDescAdiantSemRetencao.ValorProcesso_RatAdiant, 0) END AS Valor_Pag," & vbCrLf &
               "       Cap_PdAdQ                 AS CAP, " & vbCrLf &
               "       VwProvDescAdiantSemRetencao.CredDeb_PdAdQ AS Tipo_PD, " & vbCrLf &
               "       Retencao_PdAdQ            AS Retencao_PD, " & vbCrLf &
               "       CodProvDesc_PdAdQ         AS CodProvDesc, " & vbCrLf &
               "       VwProvDescAdiantSemRetencao.NumProc_RatAdiant AS NumProc, " & vbCrLf &
               "       NULL AS NumProcPDC, " & vbCrLf &
               "       Pessoas.cod_pes, " & vbCrLf &
               "       Pessoas.nome_pes, " & vbCrLf &
               "       0                         AS Reintegrado, " & vbCrLf &
               "       'Proventos e Descontos - Adiantamento' AS Tipo, " & vbCrLf &
               "       8                         AS Ord, " & vbCrLf &
               "       CAP.Desc_cger             AS DescCap, " & vbCrLf &
               "       VwProvDescAdiantSemRetencao.DataPgto_RatAdiant     AS DataPgto, " & vbCrLf &
               "       NumCapRH_AdQ              AS NumCapRH, " & vbCrLf &
               "       0                         AS NumResFer," & vbCrLf &
               "       CAST(NULL AS DATETIME)    AS DataAnoAqFerias, CAST(NULL AS DATETIME)    AS DataRetorno, " & vbCrLf &
               "       CAST(NULL AS INT)         AS NumReintegracao, CAST(NULL AS DATETIME)    AS DataRescisao, " & vbCrLf &
               "       CapRhEmpresa.ContabilizaPagadora_CapEmp , NULL as Tipo_RatRes, NULL as Complementar_Res" & vbCrLf &
               "FROM   AdiantamentoQuinz " & vbCrLf &
               "       INNER JOIN ( " & vbCrLf &
               "                   SELECT PDA.Cap_PdAdQ, PDA.Retencao_PdAdQ, NumProc_RatAdiant, ROUND(PDA.Valor_PdAdQ * ISNULL(Percentual, 1), 2) AS ValorProcesso_RatAdiant, " & vbCrLf &
               "                          Empresa_RatAdiant, Obra_RatAdiant, PDA.CodProvDesc_PdAdQ,PDA.NumCapRH_PdAdQ,PDA.DataFolha_PdAdQ, " & vbCrLf &
               "                          RateioAdiantamento.DataPgto_RatAdiant, PDA.CredDeb_PdAdQ " & vbCrLf &
               "                     FROM ProvDescAdiantQuinz PDA " & vbCrLf &
               "       INNER JOIN (SELECT NumCapRH_RatAdiant, DataFolha_RatAdiant, NumProc_RatAdiant, Empresa_RatAdiant, Obra_RatAdiant, " & vbCrLf &
               "                          RateioAdiantamento.DataPgto_RatAdiant, TipoProcesso_RatAdiant, " & vbCrLf &
               "                          CASE WHEN ValorAdiant_AdQ > 0 THEN (RateioAdiantamento.ValorProcesso_RatAdiant / (CASE WHEN ValorAdiant_AdQ > 0 THEN ValorAdiant_AdQ ELSE 1 END)) END AS Percentual " & vbCrLf &
               "                     FROM   AdiantamentoQuinz " & vbCrLf &
               "                    INNER JOIN RateioAdiantamento  " & vbCrLf &
               "                       ON DataFolha_AdQ   = DataFolha_RatAdiant  " & vbCrLf &
               "                      AND NumCapRH_AdQ    = NumCapRH_RatAdiant  " & vbCrLf &
               "                    WHERE TipoProcesso_RatAdiant = 0" & vbCrLf &
               "                  )AS RateioAdiantamento " & vbCrLf &
               "                        ON PDA.DataFolha_PdAdQ   = DataFolha_RatAdiant " & vbCrLf &
               "                       AND PDA.NumCapRH_PdAdQ    = NumCapRH_RatAdiant " & vbCrLf &
               "                WHERE PDA.CredDeb_PdAdQ NOT IN ('I', 'T')  " & vbCrLf &
               "                  AND PDA.Retencao_PdAdQ     = 0 " & vbCrLf &
               "                  AND TipoProcesso_RatAdiant = 0 " & vbCrLf &
               "            ) AS VwProvDescAdiantSemRetencao " & vbCrLf &
               "            ON  VwProvDescAdiantSemRetencao.NumCapRH_PdAdQ  = AdiantamentoQuinz.NumCapRH_AdQ " & vbCrLf &
               "            AND VwProvDescAdiantSemRetencao.DataFolha_PdAdQ = AdiantamentoQuinz.DataFolha_AdQ " & vbCrLf &
               "       INNER JOIN CapRhEmpresa ON VwProvDescAdiantSemRetencao.NumCapRH_PdAdQ = CapRhEmpresa.NumCapRh_CapEmp AND VwProvDescAdiantSemRetencao.DataFolha_PdAdQ = CapRhEmpresa.DataFolha_CapEmp " & vbCrLf &
               "       INNER JOIN CapacitacaoRH ON  CapacitacaoRH.Num_CapRH = AdiantamentoQuinz.NumCapRH_AdQ " & vbCrLf &
               "       INNER JOIN Pessoas ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbCrLf &
               "       LEFT JOIN CAP ON  CAP.Codigo_cger = VwProvDescAdiantSemRetencao.Cap_PdAdQ" & vbCrLf &
               "    WHERE ContabilizaPagadora_CapEmp = 1"
    End Function 'Function MontaInstrucaoCriacaoViewVwContab_AdiantamentoRubrica() As String

End Class
