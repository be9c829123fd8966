' Builds the SQL Server CREATE VIEW text for [dbo].[VwContab_DecimoTerceiroLiquido] and
' [dbo].[VwContab_DecimoTerceiroRubrica] and hands each text to the data-layer object of the same
' name. Each public Sub calls its private builder, which returns a fixed string made only of
' literals, and then passes that string on in a single call. The two Subs share no state, and
' neither needs the other to run first. Both views union branches chosen by
' CapRhEmpresa.ContabilizaPagadora_CapEmp, booking rows either at the allocation company and site
' or at the paying company and site taken from RateioDecTerc. Option Explicit On makes every
' variable here need a declaration.
Option Explicit On

Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass exposes the public members to COM clients, so renaming a public method or changing its
''' signature changes what those clients see. COM creation needs a public constructor without
''' parameters, which this class has only implicitly. Declaring any constructor with parameters
''' would remove it.
''' </summary>
<ComClass()> _
Public Class GerVwContabDecimoTerceiro
Implements IDisposable

    ''' <summary>
    ''' Tracks whether Dispose(Boolean) has already run, so that a second call changes nothing.
    ''' </summary>
    Private disposedValue As Boolean

#Region "Construtor & Destruidor"

    ''' <summary>
    ''' Overridable so a subclass can add its own cleanup. The disposing argument is not read, so
    ''' every caller gets the same behaviour.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The flag is the only state the class holds, and nothing outside this Sub reads it, so
        ' both Cria Subs still run normally on an instance that has been disposed. The only caller
        ' shown is the public Dispose, which passes True. A subclass override that adds its own
        ' cleanup can call this base version so that the instance is still marked as disposed.
        If Not Me.disposedValue Then
            ' Any work placed inside this If runs at most once per instance, on the first Dispose
            ' call. Once the flag is True, a later call skips the whole block.
            Me.disposedValue = True
        End If
    End Sub

#Region " IDisposable Support "

    ''' <summary>
    ''' Routes through Dispose(True) and then SuppressFinalize; calling it again only repeats a
    ''' no-op.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de encerramento no Dispose(ByVal disposing As Boolean).
        Dispose(True)
        ' Tells the runtime not to run a finalizer for this instance once it has been disposed.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region

#Region "Public Functions & Subs"

    ''' <summary>
    ''' Builds the net-pay view text and passes it to the data-layer VwContab_DecimoTerceiroLiquido
    ''' object. No exception is caught here, so a failure in the data layer reaches the caller, and
    ''' a COM client receives it as an error HRESULT.
    ''' </summary>
    Public Sub CriaViewVwContab_DecimoTerceiroLiquido()
        ' A new data-layer object is created on each call and is never stored in a field. Nothing
        ' carries over between calls or between this Sub and the item-view Sub, and Dispose on
        ' this class has nothing of it to release.
        Dim objVwContab_DecimoTerceiroLiquido As New VwContab_DecimoTerceiroLiquido
        ' Both branches of this text drop records with LancManual_DTer = 1. They set Ord to 5, or
        ' to 15 when Reintegrado_DTer is set, and copy the same amount into Valor and Valor_Pag.
        ' For example, a person and payroll date with flag 1 and two type-0 RateioDecTerc rows
        ' worth 600 and 400 yield two rows, valued 600 and 400. Each row carries its own payment
        ' date. A rateio row whose NumProc_RatDecTerc is null gets null EmpresaProc and ObraProc.
        Dim strSQL As String = MontaInstrucaoCriacaoViewVwContab_DecimoTerceiroLiquido()
        ' The text is a leading block comment followed by CREATE VIEW, with no existence check or
        ' DROP. SQL Server rejects CREATE VIEW for a name already in use, so a repeat run works
        ' only if the data-layer call deals with the existing view. The reinstatement join matches
        ' only when DataFolha_DTer lies between DataRetorno_Reint and the first day of the
        ' rescission month, which is found by subtracting the day number and adding one, so a
        ' rescission on the 17th gives the 1st. DataFolha takes DataRetorno_Reint whenever
        ' Reintegrado_DTer is not 0, including when it is null, and is null if no reinstatement
        ' row matched.
        objVwContab_DecimoTerceiroLiquido.CriaViewVwContab_DecimoTerceiroLiquido(strSQL)
    End Sub

    ''' <summary>
    ''' Same flow for the item view. The two Subs are independent, so creating one view neither
    ''' creates nor checks the other.
    ''' </summary>
    Public Sub CriaViewVwContab_DecimoTerceiroRubrica()
        ' The item view marks its rows with Liquido 0 and Ord 6, or 16 when Reintegrado_DTer is
        ' set. The net view uses Liquido 1 and Ord 5 or 15, so ordering by Ord puts a record's net
        ' row ahead of its item rows. Every branch of the item view drops items with
        ' CredDeb_PDDTer 'I' or 'T', codes 700 to 799, and records with LancManual_DTer = 1.
        ' Deductions are negated, so an item marked 'D' and worth 150 shows as -150 in both Valor
        ' and Valor_Pag.
        Dim objVwContab_DecimoTerceiroRubrica As New VwContab_DecimoTerceiroRubrica
        ' In the flag-0 branch, the rateio lookup keeps, for each item code, person and payroll
        ' date, only the RateioDecTerc row with the highest NumRat_RatPdDT whose process matches
        ' the item's process. One item therefore gives one row even when several allocation rows
        ' share that process. Because this lookup is a LEFT JOIN, an item with no match still
        ' appears, with null rateio columns. Retention items take NumProc and the processing
        ' company and site from the rateio row, and other items take them from the DecimoTerceiro
        ' record. In the retention branch, each RateioDecTerPD row yields a row valued at
        ' Valor_RatPdDT, or 0 if null. That row is dated with the payment date of the type-0
        ' rateio row for the same company and site.
        Dim strSQL As String = MontaInstrucaoCriacaoViewVwContab_DecimoTerceiroRubrica()
        ' In the last branch, each non-retention item is spread over every type-0 RateioDecTerc
        ' row of its record. The share is ValorProcesso_RatDecTerc divided by ValLiquido_DTer when
        ' net pay is above zero; otherwise Porcentual_RatDecTerc is used, and a null share counts
        ' as 1. For example, net pay of 1000 with a site share of 300 gives 0.3, so an earning of
        ' 1234.56 becomes ROUND(370.368, 2) = 370.37 at that site. Each share is rounded on its
        ' own, so the site amounts can differ from the item value by a cent or so.
        objVwContab_DecimoTerceiroRubrica.CriaViewVwContab_DecimoTerceiroRubrica(strSQL)
    End Sub

#End Region

#Region "Private Functions & Subs"

    ''' <summary>
    ''' Returns the full CREATE VIEW text for [dbo].[VwContab_DecimoTerceiroLiquido]. It reads no
    ''' parameter or database value, so every call returns the same text.
    ''' </summary>
    Private Function MontaInstrucaoCriacaoViewVwContab_DecimoTerceiroLiquido() As String
        ' The first branch (ContabilizaPagadora_CapEmp = 0) gives one net row per DecimoTerceiro
        ' record. It repeats the allocation company and site as the paying company and site and
        ' uses the calculation's own process. The second branch (flag 1) gives one row per
        ' RateioDecTerc row with TipoProcesso_RatDecTerc = 0, each carrying
        ' ValorProcesso_RatDecTerc and its own process. A net pay split over three sites therefore
        ' yields three rows. Flag values other than 0 and 1 fall in neither branch.
        Return "  /**************************************************************************************" & vbCrLf & _
               "  * Criação    : Gustavo Almeida Barbosa                     - 27/04/2012               *" & vbCrLf & _
               "  * Projeto    : 107023 - Versão 9.03                                                   *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Manutenção : Rodrigo Cardoso da Siqueira                 - 28/06/2012               *" & vbCrLf & _
               "  * Projeto    : 107023 - Versão 9.03                                                   *" & vbCrLf & _
               "  * Alteração  : Adicionado os campos Pessoas.cod_pes e Pessoas.nome_pes                *" & vbCrLf & _
               "  * Manutenção : Marcelo Figueira Rocha                      - 10/11/2014               *" & vbCrLf & _
               "  * Projeto    : 169609 - Versão 9.08                                                   *" & vbCrLf & _
               "  * Alteração  : Foi alterada a validação dos processos de desconto, antes validava se  *" & vbCrLf & _
               "  * não existisse processo do desconto, consideraria o processo do liquido, pois isso   *" & vbCrLf & _
               "  * indicaria que o desconto não teria processo, porque sempre eram gerados ao mesmo    *" & vbCrLf & _
               "  * momento, como agora com o projeto de rateio os processos podem ser gerados em       *" & vbCrLf & _
               "  * momentos diferentes, não posso validar se o processo existe ou não, agora irei      *" & vbCrLf & _
               "  * validar se o evento deve ou não gerar processo Retencao = 1, se for e não tiver     *" & vbCrLf & _
               "  * processo, isso indicara que realmente não foi gerado, se for = 0 neste caso pego o  *" & vbCrLf & _
               "  * processo do liquido, pois o desconto não tera processo gerado                       *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Manutenção  : Leonardo Ivan Campos Motta                    Data: 21/05/2015        *" & vbCrLf & _
               "  * Projeto     : 176024 - Projeto                                                      *" & vbCrLf & _
               "  * Alteração   : Alterei a View para retornar a os descontos de folha mesmo que tenha  *" & vbCrLf & _
               "  *               processo com liquido zerado.                                          *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Manutenção : Renata Beatriz Monteiro da Costa                Data: 16/09/2015       *" & vbCrLf & _
               "  * Projeto    : 199267 - Imediata                                                      *" & vbCrLf & _
               "  * Alteração  : na consulta dos descontos, estava buscando a empresa/obra pagadora da  *" & vbCrLf & _
               "  * tabela de rateio apenas quando não tiver registro na tabela de cálculo, troquei essa *" & vbCrLf & _
               "  * busca, buscando sempre a emp/obra pagadora da tabela de rateio e só buscando de cálculo*" & vbCrLf & _
               "  * se não tiver na de rateio (seriam cálculos bem antigos), assim, sempre estará coerente *" & vbCrLf & _
               "  * a emp/obra pagadora com o número do processo na busca dos descontos                  *" & vbCrLf & _
               "  * Alteração  : Marcelo Figueira Rocha                    Data: 23/11/2015             *" & vbCrLf & _
               "  * Projeto    : 199966 - Imediata                                                      *" & vbCrLf & _
               "  * Manutenção : Foi alterado a consulta para que quando existir dados na tabela de     *" & vbCrLf & _
               "  * rateio, pois a consulta estava levando o valor de INSS da tabela de proventos       *" & vbCrLf & _
               "  * par as duas obras, ou seja, levava o valor integral para cada obra de pagamento,    *" & vbCrLf & _
               "  * fazendo com que o valor final ficasse dobrado, se o rateio fosse entre duas obras,  *" & vbCrLf & _
               "  * triplicado se fossem 3 obras e assim sucessivamente.                                *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Marcelo Figueira Rocha                    Data: 16/02/2016             *" & vbCrLf & _
               "  * Projeto    : 211954 - Imediata                                                      *" & vbCrLf & _
               "  * Manutenção : Foi sub-select faço JOIN entre a tabela de proventos e a tabela de     *" & vbCrLf & _
               "  * rateio, para que se os dados existirem apenas nas de provdesc ira indicar que não é *" & vbCrLf & _
               "  * da epoca do projeto rateio se existir nas de rateio ira indicar que ja é de rateio, *" & vbCrLf & _
               "  * com isso iremos pegar os valores da tabela de provdesc, porque a contabilização é o *" & vbCrLf & _
               "  * valor total pela lotação, no entanto temos que pegar os dados de pagamento(processo *" & vbCrLf & _
               "  * e empresa/obra de pagamento) pois é atraves disso que a contabilizade confirma o    *" & vbCrLf & _
               "  * pagamento, no entanto não iremos pegar todos os processos gerados para o evento     *" & vbCrLf & _
               "  * rateado iremos pegar apenas os dados do que foi gravado em provdesc, pois como      *" & vbCrLf & _
               "  * regra é, se um processo foi gerado e pago, a contabilização sera total independente *" & vbCrLf & _
               "  * se os demais estão sem processo                                                     *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Renata Beatriz Monteiro da Costa          Data: 19/05/2016             *" & vbCrLf & _
               "  * Projeto    : 166155 - Projeto 10.04 - Reintegração - Sprint 4                       *" & vbCrLf & _
               "  * Manutenção : alterei view para que se for um cálculo no período de reintegração,    *" & vbCrLf & _
               "  * apareça pela data de pagamento, não pela data da folha, tbm acrescentei nova coluna *" & vbCrLf & _
               "  * na view que indicará se é reintegração ou não                                       *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Tiago Fernando Moreira Lima               Data: 10/04/2018             *" & vbCrLf & _
               "  * Projeto    : 286139 - Sprint 31 - ATV B1.004                                        *" & vbCrLf & _
               "  * Manutenção : Alterar a consulta na parte dos descontos fazendo uma sub para buscar  *" & vbCrLf & _
               "  * o MAX do RateioDecTerPD, pois quando há rateio entre obras e o numero do processo é *" & vbCrLf & _
               "  * igual para ambas as obras, está duplicando os registros.                            *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Tiago Fernando Moreira Lima               Data: 13/04/2018             *" & vbCrLf & _
               "  * Projeto    : 286139 - Sprint 31 - ATV B1.005                                        *" & vbCrLf & _
               "  * Manutenção : Retirar a parte da consulta que trata os descontos, pois será criada   *" & vbCrLf & _
               "  * nova view de descontos. Adicionar alguns campos usados na tela de Analise Contábil. *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Igor Nunes Barreto                        Data: 24/07/2019             *  " & vbCrLf & _
               "  * Projeto    : 319866 - Sprint 59 - ATV J1.003                                        *  " & vbCrLf & _
               "  * Manutenção : View reestruturada para atender a contabilização pela emp/obra de pgto *  " & vbCrLf & _
               "  * Alteração  : Igor Nunes Barreto                        Data: 15/10/2019             *  " & vbCrLf & _
               "  * Projeto    : 339515 - Imediata 10.06                                                *  " & vbCrLf & _
               "  * Manutenção : Foi adicionado o campo Complementar_res                                *  " & vbCrLf & _
               "  *                                                                                     *  " & vbCrLf & _
               "  * Alteração  : Tiago Fernando Moreira Lima               Data: 04/12/2020             *  " & vbCrLf & _
               "  * Projeto    : [R1 383090] - Imediata 10.06                                           *  " & vbCrLf & _
               "  * Manutenção : Para reintegração, passar a considerar a datafolha da tabela de 13º    *  " & vbCrLf & _
               "  *              ao invés da data de retorno da reintegração.                           *  " & vbCrLf & _
               "  *                                                                                     *  " & vbCrLf & _
               "  * Alteração  : Tiago Fernando Moreira Lima               Data: 31/03/2021             *  " & vbCrLf & _
               "  * Projeto    : [R1 393401] - Imediata 10.06                                           *  " & vbCrLf & _
               "  * Manutenção : Desfazer as alterações da imediata 383090 e criar outra solução para   *  " & vbCrLf & _
               "  *              o problema de alteração do CAP.                                        *  " & vbCrLf & _
               "  *                                                                                     *  " & vbCrLf & _
               "  * Alteração  : Bruno Teixeira Castro Neves               Data: 27/04/2021             *  " & vbCrLf & _
               "  * Projeto    : 396938 sprint 99 atv.C01.002                                           *  " & vbCrLf & _
               "  * Manutenção : Acrescentado o campo DataFolhaOriginal.                                *  " & vbCrLf & _
               "  *                                                                                     *  " & vbCrLf & _
               "  * Alteração  : Igor Nunes Barreto     Data:  27/03/2023                               *  " & vbCrLf & _
               "  * Projeto    : 460853 - Sprint SPT19 Atv: B4.003                                      *  " & vbCrLf & _
               "  * Manutenção : Eliminado os campos de Empresa e Obra de contabilização                *  " & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * OBJETIVO   : Consultar os valores (bruto - Liquido = 0 e líquido - Liquido = 1)     *" & vbCrLf & _
               "  *              dos proventos e descontos da Folha Déc. Terceiro para utilização no    *" & vbCrLf & _
               "  *              processamento/auditoria fiscal.                                        *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Parâmetros :                                                                        *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Observação : UTILIZADA no método MontaConsultaLancFiscalFolha                       *" & vbCrLf & _
               "  **************************************************************************************/" & vbCrLf & _
               "CREATE VIEW [dbo].[VwContab_DecimoTerceiroLiquido]" & vbCrLf & _
               "AS" & vbCrLf & _
               "   /*** Buscando os valores líquidos (Liquido = 1). ***/" & vbCrLf & _
               "SELECT 1                                AS Liquido, " & vbCrLf & _
               "       Empresa_DTer                     AS EmpresaLot, " & vbCrLf & _
               "       Empresa_Dter                     AS EmpresaPagamento," & vbCrLf & _
               "       EmpresaProc_Dter                 AS EmpresaProc, " & vbCrLf & _
               "       Obra_DTer                        AS ObraLot, " & vbCrLf & _
               "       Obra_DTer                        AS ObraPagamento," & vbCrLf & _
               "       ObraProc_Dter                    AS ObraProc, " & vbCrLf & _
               "       ( " & vbCrLf & _
               "           CASE  " & vbCrLf & _
               "                WHEN DecimoTerceiro.Reintegrado_DTer = 0 THEN DecimoTerceiro.DataFolha_DTer " & vbCrLf & _
               "                ELSE TabReintegracao.DataRetorno_Reint " & vbCrLf & _
               "           END " & vbCrLf & _
               "       )                                AS DataFolha, " & vbCrLf & _
               "       DecimoTerceiro.DataFolha_DTer    AS DataFolhaOriginal, " & vbCrLf & _
               "       'Décimo Terceiro'                AS TipoFolha, " & vbCrLf & _
               "       ValLiquido_DTer                  AS Valor, " & vbCrLf & _
               "       ValLiquido_DTer                  AS Valor_Pag, " & vbCrLf & _
               "       Cap_DTer                         AS CAP, " & vbCrLf & _
               "       CAST(NULL AS CHAR)               AS Tipo_PD, " & vbCrLf & _
               "       CAST(NULL AS BIT)                AS Retencao_PD, " & vbCrLf & _
               "       CAST(NULL AS SMALLINT)           AS CodProvDesc, " & vbCrLf & _
               "       DecimoTerceiro.NumProc_Dter      AS NumProc, " & vbCrLf & _
               "       Pessoas.cod_pes, " & vbCrLf & _
               "       Pessoas.nome_pes," & vbCrLf & _
               "       DecimoTerceiro.Reintegrado_DTer  AS Reintegrado, " & vbCrLf & _
               "       CASE ISNULL(DecimoTerceiro.Reintegrado_DTer, 0) " & vbCrLf & _
               "            WHEN 0 THEN 'Décimo Terceiro' " & vbCrLf & _
               "            ELSE 'Décimo Terceiro - Reintegração' " & vbCrLf & _
               "       END                              AS Tipo, " & vbCrLf & _
               "       CASE ISNULL(DecimoTerceiro.Reintegrado_DTer, 0) " & vbCrLf & _
               "            WHEN 0 THEN 5 " & vbCrLf & _
               "            ELSE 15 " & vbCrLf & _
               "       END                              AS Ord, " & vbCrLf & _
               "       CAP.Desc_cger                    AS DescCap, " & vbCrLf & _
               "       DataPgto_Dter                    AS DataPgto, " & vbCrLf & _
               "       NumCapRH_DTer                    AS NumCapRH, " & vbCrLf & _
               "       0                                AS NumResFer, " & vbCrLf & _
               "       CAST(NULL AS DATETIME)           AS DataAnoAqFerias, " & vbCrLf & _
               "       CAST(NULL AS DATETIME)           AS DataRetorno, " & vbCrLf & _
               "       CAST(NULL AS INT)                AS NumReintegracao, " & vbCrLf & _
               "       CAST(NULL AS DATETIME)           AS DataRescisao, " & vbCrLf & _
               "       CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res" & vbCrLf & _
               "   FROM   DecimoTerceiro " & vbCrLf & _
               "       INNER JOIN CapRhEmpresa " & vbCrLf & _
               "            ON  DecimoTerceiro.NumCapRH_DTer = CapRhEmpresa.NumCapRh_CapEmp " & vbCrLf & _
               "            AND DecimoTerceiro.DataFolha_DTer = CapRhEmpresa.DataFolha_CapEmp " & vbCrLf & _
               "       INNER JOIN CapacitacaoRH " & vbCrLf & _
               "            ON  CapacitacaoRH.Num_CapRH = DecimoTerceiro.NumCapRH_DTer " & vbCrLf & _
               "       INNER JOIN Pessoas " & vbCrLf & _
               "            ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbCrLf & _
               "       LEFT JOIN CAP " & vbCrLf & _
               "            ON  CAP.Codigo_cger = DecimoTerceiro.CAP_Dter " & vbCrLf & _
               "       LEFT JOIN ( " & vbCrLf & _
               "                SELECT DISTINCT DataRescisao_Res, " & vbCrLf & _
               "                       DataRetorno_Reint, " & vbCrLf & _
               "                       NumCapRH_Reint, " & vbCrLf & _
               "                       NumReint_Reint " & vbCrLf & _
               "                FROM   Reintegracao " & vbCrLf & _
               "                       INNER JOIN Rescisao " & vbCrLf & _
               "                            ON  NumCapRH_Res = Reintegracao.NumCapRH_Reint " & vbCrLf & _
               "                            AND Rescisao.NumReintegracao_Res = Reintegracao.NumReint_Reint " & vbCrLf & _
               "                            AND Rescisao.Complementar_Res = 0 " & vbCrLf & _
               "            )                           AS TabReintegracao" & vbCrLf & _
               "            ON  DecimoTerceiro.NumCapRH_DTer = TabReintegracao.NumCapRH_Reint " & vbCrLf & _
               "            AND DecimoTerceiro.DataFolha_DTer BETWEEN CONVERT( " & vbCrLf & _
               "                    VARCHAR, " & vbCrLf & _
               "                    DataRescisao_Res - DATEPART(DAY, DataRescisao_Res) + 1 " & vbCrLf & _
               "                ) AND TabReintegracao.DataRetorno_Reint " & vbCrLf & _
               "WHERE  DecimoTerceiro.LancManual_DTer <> 1 " & vbCrLf & _
               "       AND CapRhEmpresa.ContabilizaPagadora_CapEmp = 0  " & vbCrLf & _
               "   /* DecimoTerceiro.LancManual_DTer <> 1 --> para não buscar valores de cálculos manuais. */ " & vbCrLf & _
               "UNION ALL" & vbCrLf & _
               "SELECT 1                                AS Liquido, " & vbCrLf & _
               "       Empresa_DTer                     AS EmpresaLot, " & vbCrLf & _
               "       Empresa_RatDecTerc               AS EmpresaPagamento," & vbCrLf & _
               "       CASE WHEN NumProc_RatDecTerc IS NULL THEN NULL ELSE Empresa_RatDecTerc END AS EmpresaProc, " & vbCrLf & _
               "       Obra_DTer                        AS ObraLot, " & vbCrLf & _
               "       Obra_RatDecTerc                  AS ObraPagamento," & vbCrLf & _
               "       CASE WHEN NumProc_RatDecTerc IS NULL THEN NULL ELSE Obra_RatDecTerc END AS ObraProc, " & vbCrLf & _
               "       ( " & vbCrLf & _
               "           CASE  " & vbCrLf & _
               "                WHEN DecimoTerceiro.Reintegrado_DTer = 0 THEN DecimoTerceiro.DataFolha_DTer " & vbCrLf & _
               "                ELSE TabReintegracao.DataRetorno_Reint " & vbCrLf & _
               "           END " & vbCrLf & _
               "       )                                AS DataFolha, " & vbCrLf & _
               "       DecimoTerceiro.DataFolha_DTer    AS DataFolhaOriginal, " & vbCrLf & _
               "       'Décimo Terceiro'                AS TipoFolha, " & vbCrLf & _
               "       ValorProcesso_RatDecTerc         AS Valor, " & vbCrLf & _
               "       ValorProcesso_RatDecTerc         AS Valor_Pag, " & vbCrLf & _
               "       Cap_DTer                         AS CAP, " & vbCrLf & _
               "       CAST(NULL AS CHAR)               AS Tipo_PD, " & vbCrLf & _
               "       CAST(NULL AS BIT)                AS Retencao_PD, " & vbCrLf & _
               "       CAST(NULL AS SMALLINT)           AS CodProvDesc, " & vbCrLf & _
               "       NumProc_RatDecTerc               AS NumProc, " & vbCrLf & _
               "       Pessoas.cod_pes," & vbCrLf & _
               "       Pessoas.nome_pes, " & vbCrLf & _
               "       DecimoTerceiro.Reintegrado_DTer  AS Reintegrado, " & vbCrLf & _
               "       CASE ISNULL(DecimoTerceiro.Reintegrado_DTer, 0) " & vbCrLf & _
               "            WHEN 0 THEN 'Décimo Terceiro' " & vbCrLf & _
               "            ELSE 'Décimo Terceiro - Reintegração' " & vbCrLf & _
               "       END                              AS Tipo, " & vbCrLf & _
               "       CASE ISNULL(DecimoTerceiro.Reintegrado_DTer, 0) " & vbCrLf & _
               "            WHEN 0 THEN 5 " & vbCrLf & _
               "            ELSE 15 " & vbCrLf & _
               "       END                              AS Ord, " & vbCrLf & _
               "       CAP.Desc_cger                    AS DescCap, " & vbCrLf & _
               "       DataPgto_RatDecTerc              AS DataPgto, " & vbCrLf & _
               "       NumCapRH_DTer                    AS NumCapRH, " & vbCrLf & _
               "       0                                AS NumResFer, " & vbCrLf & _
               "       CAST(NULL AS DATETIME)           AS DataAnoAqFerias, " & vbCrLf & _
               "       CAST(NULL AS DATETIME)           AS DataRetorno, " & vbCrLf & _
               "       CAST(NULL AS INT)                AS NumReintegracao, " & vbCrLf & _
               "       CAST(NULL AS DATETIME)           AS DataRescisao, " & vbCrLf & _
               "       CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res" & vbCrLf & _
               " FROM   DecimoTerceiro " & vbCrLf & _
               "       INNER JOIN RateioDecTerc " & vbCrLf & _
               "            ON  RateioDecTerc.NumCapRH_RatDecTerc = DecimoTerceiro.NumCapRH_DTer " & vbCrLf & _
               "            AND RateioDecTerc.DataFolha_RatDecTerc = DecimoTerceiro.DataFolha_DTer " & vbCrLf & _
               "       INNER JOIN CapRhEmpresa " & vbCrLf & _
               "            ON  DecimoTerceiro.NumCapRH_DTer = CapRhEmpresa.NumCapRh_CapEmp " & vbCrLf & _
               "            AND DecimoTerceiro.DataFolha_DTer = CapRhEmpresa.DataFolha_CapEmp " & vbCrLf & _
               "       INNER JOIN CapacitacaoRH " & vbCrLf & _
               "            ON  CapacitacaoRH.Num_CapRH = DecimoTerceiro.NumCapRH_DTer " & vbCrLf & _
               "       INNER JOIN Pessoas " & vbCrLf & _
               "            ON  Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbCrLf & _
               "       LEFT JOIN CAP " & vbCrLf & _
               "            ON  CAP.Codigo_cger = DecimoTerceiro.CAP_Dter " & vbCrLf & _
               "       LEFT JOIN ( " & vbCrLf & _
               "                SELECT DISTINCT DataRescisao_Res," & vbCrLf & _
               "                       DataRetorno_Reint, " & vbCrLf & _
               "                       NumCapRH_Reint, " & vbCrLf & _
               "                       NumReint_Reint " & vbCrLf & _
               "                FROM   Reintegracao " & vbCrLf & _
               "                       INNER JOIN Rescisao " & vbCrLf & _
               "                            ON  NumCapRH_Res = Reintegracao.NumCapRH_Reint " & vbCrLf & _
               "                            AND Rescisao.NumReintegracao_Res = Reintegracao.NumReint_Reint " & vbCrLf & _
               "                            AND Rescisao.Complementar_Res = 0 " & vbCrLf & _
               "            )                           AS TabReintegracao " & vbCrLf & _
               "            ON  DecimoTerceiro.NumCapRH_DTer = TabReintegracao.NumCapRH_Reint " & vbCrLf & _
               "            AND DecimoTerceiro.DataFolha_DTer BETWEEN CONVERT( " & vbCrLf & _
               "                    VARCHAR, " & vbCrLf & _
               "                    DataRescisao_Res - DATEPART(DAY, DataRescisao_Res) + 1 " & vbCrLf & _
               "                ) AND TabReintegracao.DataRetorno_Reint " & vbCrLf & _
               "WHERE  DecimoTerceiro.LancManual_DTer <> 1 " & vbCrLf & _
               "       AND CapRhEmpresa.ContabilizaPagadora_CapEmp = 1 " & vbCrLf & _
               "       AND TipoProcesso_RatDecTerc = 0"
    End Function

    ''' <summary>
    ''' Returns the full CREATE VIEW text for [dbo].[VwContab_DecimoTerceiroRubrica], built only
    ''' from literals, so every call returns the same text. Its column list adds NumProcPDC, which
    ''' the net view lacks, so the two views do not share the same shape.
    ''' </summary>
    Private Function MontaInstrucaoCriacaoViewVwContab_DecimoTerceiroRubrica() As String
        ' The view has three UNION ALL branches split by CapRhEmpresa.ContabilizaPagadora_CapEmp.
        ' The first (flag 0) books each earning or deduction at the allocation company and site.
        ' The second and third (flag 1) book it at the paying company and site from RateioDecTerc,
        ' with retention items and all other items handled separately. A person and payroll date
        ' whose flag is neither 0 nor 1 appears in no branch.
        Return "  /**************************************************************************************" & vbCrLf & _
               "  * Criação    : Tiago Fernando Moreira Lima                      Data: 13/04/2018      *" & vbCrLf & _
               "  * Projeto    : 286139 - Sprint 31 - ATV B1.006                                        *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Tiago Fernando Moreira Lima               Data: 20/04/2018             *" & vbCrLf & _
               "  * Projeto    : 286139 - Sprint 31 - Bug 188080                                        *" & vbCrLf & _
               "  * Manutenção : Criar uma nova coluna para NumProc na view, pois a tela de análise con-*" & vbCrLf & _
               "  * tábil não pode considerar o numProc do cálculo quando o ProvDesc tiver Retencao_PD=0*" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Igor Nunes Barreto                        Data: 22/07/2019             *" & vbCrLf & _
               "  * Projeto    : 319866 - Sprint 59                                                     *" & vbCrLf & _
               "  * Manutenção : atv: J1.002 => Foi alterado o nome da view para                         *" & vbCrLf & _
               "  *                             VwContab_DecimoTerceiroRubrica                           *" & vbCrLf & _
               "  *              atv: J1.004 => View reestruturada para atender a contabilização pela   *" & vbCrLf & _
               "  *                             emp/obra de pgto                                        *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Igor Nunes Barreto                        Data: 21/08/2019             *" & vbCrLf & _
               "  * Projeto    : 319866_Performance - Sprint 59 - ATV: U1.02.01                         *" & vbCrLf & _
               "  * Manutenção : Eliminado join das vwProvDesc por ter ficado obsoletas neste local     *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Igor Nunes Barreto                        Data: 15/10/2019             *  " & vbCrLf & _
               "  * Projeto    : 339515 - Imediata 10.06                                                *  " & vbCrLf & _
               "  * Manutenção : Foi adicionado o campo Complementar_res                                *  " & vbCrLf & _
               "  *                                                                                     *  " & vbCrLf & _
               "  * Alteração  : Igor Nunes Barreto                        Data: 03/12/2019             *" & vbCrLf & _
               "  * Projeto    : 346863 - Imediata 10.06                                                *" & vbCrLf & _
               "  * Manutenção : Alteração da devolução de ValorProcesso_RatDecTerc para Valor_RatPdDT  *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Tiago Fernando Moreira Lima               Data: 04/12/2020             *" & vbCrLf & _
               "  * Projeto    : [R1 383090] - Imediata 10.06                                           *" & vbCrLf & _
               "  * Manutenção : Para reintegração, passar a considerar a datafolha da tabela de 13º    *" & vbCrLf & _
               "  *              ao invés da data de retorno da reintegração.                           *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Tiago Fernando Moreira Lima               Data: 31/03/2021             *" & vbCrLf & _
               "  * Projeto    : [R1 393401] - Imediata 10.06                                           *" & vbCrLf & _
               "  * Manutenção : Desfazer as alterações da imediata 383090 e criar outra solução para   *" & vbCrLf & _
               "  *              o problema de alteração do CAP.                                        *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Bruno Teixeira Castro Neves               Data: 27/04/2021             *" & vbCrLf & _
               "  * Projeto    : 396938 sprint 99 atv.C01.002                                           *" & vbCrLf & _
               "  * Manutenção : Acrescentado o campo DataFolhaOriginal.                                *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Igor Nunes Barreto     Data:  27/03/2023                               *" & vbCrLf & _
               "  * Projeto    : 460853 - Sprint SPT19 Atv: B4.003                                      *" & vbCrLf & _
               "  * Manutenção : Eliminado os campos de Empresa e Obra de contabilização                *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Alteração  : Tiago Fernando Moreira Lima               Data: 03/12/2024             *" & vbCrLf & _
               "  * Projeto    : 521476 - Imediata 10.06                                                *" & vbCrLf & _
               "  * Manutenção : Alterar o filtro das rubricas informativas para IN ('I','T')           *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * OBJETIVO   : Consultar valores dos descontos do cálculo de Décimo Terceiro para     *" & vbCrLf & _
               "  *              utilização no processamento/auditoria fiscal/análise contábil.         *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Parâmetros :                                                                        *" & vbCrLf & _
               "  *                                                                                     *" & vbCrLf & _
               "  * Observação : UTILIZADA no método MontaConsultaLancFiscalFolha                       *" & vbCrLf & _
               "  **************************************************************************************/" & vbCrLf & _
               "CREATE VIEW [dbo].[VwContab_DecimoTerceiroRubrica]" & vbCrLf & _
               "AS" & vbCrLf & _
               "   /*** Buscando os valores brutos (Liquido = 0). ***/" & vbCrLf & _
               "SELECT  0 AS Liquido, Empresa_DTer AS EmpresaLot, Empresa_DTer AS EmpresaPagamento, CASE WHEN Retencao_PDDTer = 1 THEN CASE WHEN VwProvDescDTer.NumProc_RatDecTerc IS NULL THEN NULL ELSE VwProvDescDTer.Empresa_RatDecTerc END ELSE DecimoTerceiro.EmpresaProc_Dter END AS EmpresaProc," & vbCrLf & _
               "           Obra_DTer AS ObraLot, Obra_DTer AS ObraPagamento, CASE WHEN Retencao_PDDTer = 1 THEN CASE WHEN VwProvDescDTer.NumProc_RatDecTerc IS NULL THEN NULL ELSE VwProvDescDTer.Obra_RatDecTerc END ELSE DecimoTerceiro.ObraProc_Dter END AS ObraProc," & vbCrLf & _
               "           (CASE WHEN DecimoTerceiro.Reintegrado_DTer = 0 THEN DecimoTerceiro.DataFolha_DTer ELSE TabReintegracao.DataRetorno_Reint END) AS DataFolha,  " & vbCrLf & _
               "           DecimoTerceiro.DataFolha_DTer AS DataFolhaOriginal, " & vbCrLf & _
               "           'Décimo Terceiro' AS TipoFolha, " & vbCrLf & _
               "           CASE WHEN VwProvDescDTer.CredDeb_PDDTer = 'D' THEN Valor_PDDTer * (-1) ELSE Valor_PDDTer END AS Valor," & vbCrLf & _
               "           CASE WHEN VwProvDescDTer.CredDeb_PDDTer = 'D' THEN Valor_PDDTer * (-1) ELSE Valor_PDDTer END AS Valor_Pag," & vbCrLf & _
               "           Cap_PDDTer AS CAP,  " & vbCrLf & _
               "           VwProvDescDTer.CredDeb_PDDTer AS Tipo_PD," & vbCrLf & _
               "           Retencao_PDDTer AS Retencao_PD, CodProvDesc_PDDTer AS CodProvDesc,  " & vbCrLf & _
               "           (Case When Retencao_PDDTer = 1 then VwProvDescDTer.NumProc_RatDecTerc else DecimoTerceiro.NumProc_Dter END) AS NumProc, " & vbCrLf & _
               "           VwProvDescDTer.NumProc_RatDecTerc AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes, DecimoTerceiro.Reintegrado_DTer AS Reintegrado, " & vbCrLf & _
               "           CASE ISNULL(DecimoTerceiro.Reintegrado_DTer, 0) WHEN 0 THEN 'Proventos e Descontos - Décimo Terceiro' ELSE 'Proventos e Descontos - Décimo Terceiro - Reintegração' END AS Tipo,  " & vbCrLf & _
               "           CASE ISNULL(DecimoTerceiro.Reintegrado_DTer, 0) WHEN 0 THEN 6 ELSE 16 END AS Ord,  " & vbCrLf & _
               "           CAP.Desc_cger AS DescCap, DataPgto_Dter AS DataPgto, NumCapRH_DTer AS NumCapRH, 0 AS NumResFer,  " & vbCrLf & _
               "           CAST(NULL AS DATETIME) AS DataAnoAqFerias, CAST(NULL AS DATETIME) AS DataRetorno,CAST(NULL AS INT) AS NumReintegracao,CAST(NULL AS DATETIME) AS DataRescisao, " & vbCrLf & _
               "           CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbCrLf & _
               "   FROM DecimoTerceiro " & vbCrLf & _
               "   INNER JOIN CapRhEmpresa  " & vbCrLf & _
               "            ON  DecimoTerceiro.NumCapRH_DTer = CapRhEmpresa.NumCapRh_CapEmp  " & vbCrLf & _
               "            AND DecimoTerceiro.DataFolha_DTer = CapRhEmpresa.DataFolha_CapEmp" & vbCrLf & _
               "   INNER JOIN (SELECT PDT.*, Empresa_RatDecTerc, Obra_RatDecTerc, Rateio.NumProc_RatDecTerc" & vbCrLf & _
               "               FROM ProvDescDTer PDT  " & vbCrLf & _
               "               LEFT JOIN (SELECT Empresa_RatDecTerc, Obra_RatDecTerc, NumProc_RatDecTerc, DataFolha_RatPdDT,  " & vbCrLf & _
               "                                    NumCapRH_RatDecTerc, CodProvDesc_Proc  " & vbCrLf & _
               "                          FROM RateioDecTerc  " & vbCrLf & _
               "                          INNER JOIN (  " & vbCrLf & _
               "                                      /* Foi necessário fazer uma sub para obter o maior ID do RateioDecTerPD para que possa considerar apenas um registro de rateio do processo */   " & vbCrLf & _
               "                                      SELECT MAX(RateioDecTerPD.NumRat_RatPdDT) AS NumRat_Proc, PDT2.CodProvDesc_PDDTer AS CodProvDesc_Proc,  " & vbCrLf & _
               "                                      DataFolha_RatPdDT, NumCapRH_RatPdDT FROM RateioDecTerPD  " & vbCrLf & _
               "                                      INNER JOIN RateioDecTerc ON RateioDecTerc.Num_RatDecTerc = RateioDecTerPD.NumRat_RatPdDT  " & vbCrLf & _
               "                                      INNER JOIN ProvDescDTer PDT2 ON PDT2.CodProvDesc_PDDTer = RateioDecTerPD.CodProvDesc_RatPdDT  " & vbCrLf & _
               "                               AND RateioDecTerc.NumCapRH_RatDecTerc = PDT2.NumCapRH_PDDTer  " & vbCrLf & _
               "                                      AND RateioDecTerc.DataFolha_RatDecTerc = PDT2.DataFolha_PDDTer  " & vbCrLf & _
               "                                      AND RateioDecTerc.NumProc_RatDecTerc = PDT2.NumProc_PDDTer   " & vbCrLf & _
               "                                      GROUP BY PDT2.CodProvDesc_PDDTer, DataFolha_RatPdDT, NumCapRH_RatPdDT   " & vbCrLf & _
               "                                      ) AS RatProc ON RatProc.NumRat_Proc = RateioDecTerc.Num_RatDecTerc  " & vbCrLf & _
               "                          ) AS Rateio ON PDT.DataFolha_PDDTer = Rateio.DataFolha_RatPdDT  " & vbCrLf & _
               "               AND PDT.NumCapRH_PDDTer = Rateio.NumCapRH_RatDecTerc " & vbCrLf & _
               "               AND PDT.CodProvDesc_PDDTer = Rateio.CodProvDesc_Proc  " & vbCrLf & _
               "               AND PDT.NumProc_PDDTer = Rateio.NumProc_RatDecTerc  " & vbCrLf & _
               "               WHERE PDT.CredDeb_PDDTer NOT IN ('I', 'T')  " & vbCrLf & _
               "               ) AS VwProvDescDTer ON VwProvDescDTer.NumCapRH_PDDTer = DecimoTerceiro.NumCapRH_DTer " & vbCrLf & _
               "   AND VwProvDescDTer.DataFolha_PDDTer = DecimoTerceiro.DataFolha_DTer " & vbCrLf & _
               "   AND NOT VwProvDescDTer.CodProvDesc_PDDTer BETWEEN 700 AND 799 " & vbCrLf & _
               "   AND DecimoTerceiro.LancManual_DTer <> 1" & vbCrLf & _
               " /* Proventos de 700 a 800 são de bonificação e portanto não serão contabilizados; " & vbCrLf & _
               "      DecimoTerceiro.LancManual_DTer <> 1 --> para não buscar valores de cálculos manuais. */ " & vbCrLf & _
               "   INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = DecimoTerceiro.NumCapRH_DTer " & vbCrLf & _
               "   INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbCrLf & _
               "   LEFT JOIN CAP ON CAP.Codigo_cger = VwProvDescDTer.Cap_PDDTer " & vbCrLf & _
               "   LEFT JOIN (SELECT DISTINCT DataRescisao_Res, DataRetorno_Reint, NumCapRH_Reint, NumReint_Reint  " & vbCrLf & _
               "              FROM Reintegracao " & vbCrLf & _
               "              INNER JOIN Rescisao ON NumCapRH_Res = Reintegracao.NumCapRH_Reint AND Rescisao.NumReintegracao_Res = Reintegracao.NumReint_Reint and Rescisao.Complementar_Res = 0 " & vbCrLf & _
               "              ) AS TabReintegracao  ON DecimoTerceiro.NumCapRH_DTer = TabReintegracao.NumCapRH_Reint " & vbCrLf & _
               "        AND DecimoTerceiro.DataFolha_DTer BETWEEN  CONVERT(VARCHAR, DataRescisao_Res - DATEPART(DAY, DataRescisao_Res) + 1)  AND TabReintegracao.DataRetorno_Reint" & vbCrLf & _
               " WHERE ContabilizaPagadora_CapEmp = 0" & vbCrLf & _
               " UNION ALL" & vbCrLf & _
               "/* Eventos que são de retenção*/ " & vbCrLf & _
               "SELECT  0 AS Liquido,  " & vbCrLf & _
               "           Empresa_DTer AS EmpresaLot, " & vbCrLf & _
               "           Empresa_RatDecTerc AS EmpresaPagamento," & vbCrLf & _
               "           CASE WHEN VwProvDescDTerRetencao.NumProc_RatDecTerc IS NULL THEN NULL ELSE VwProvDescDTerRetencao.Empresa_RatDecTerc END AS EmpresaProc," & vbCrLf & _
               "           Obra_DTer AS ObraLot, " & vbCrLf & _
               "           Obra_RatDecTerc AS ObraPagamento," & vbCrLf & _
               "           CASE WHEN VwProvDescDTerRetencao.NumProc_RatDecTerc IS NULL THEN NULL ELSE VwProvDescDTerRetencao.Obra_RatDecTerc END AS ObraProc," & vbCrLf & _
               "           (CASE WHEN DecimoTerceiro.Reintegrado_DTer = 0 THEN DecimoTerceiro.DataFolha_DTer ELSE TabReintegracao.DataRetorno_Reint END) AS DataFolha,  " & vbCrLf & _
               "           DecimoTerceiro.DataFolha_DTer AS DataFolhaOriginal, " & vbCrLf & _
               "           'Décimo Terceiro' AS TipoFolha, " & vbCrLf & _
               "           CASE WHEN VwProvDescDTerRetencao.CredDeb_PDDTer = 'D' THEN ISNULL(VwProvDescDTerRetencao.ValorProcesso_RatDecTerc, 0) * (-1) ELSE ISNULL(VwProvDescDTerRetencao.ValorProcesso_RatDecTerc, 0) END AS Valor," & vbCrLf & _
               "           CASE WHEN VwProvDescDTerRetencao.CredDeb_PDDTer = 'D' THEN ISNULL(VwProvDescDTerRetencao.ValorProcesso_RatDecTerc, 0) * (-1) ELSE ISNULL(VwProvDescDTerRetencao.ValorProcesso_RatDecTerc, 0) END AS Valor_Pag," & vbCrLf & _
               "           Cap_PDDTer AS CAP,  " & vbCrLf & _
               "           VwProvDescDTerRetencao.CredDeb_PDDTer AS Tipo_PD," & vbCrLf & _
               "           Retencao_PDDTer AS Retencao_PD, " & vbCrLf & _
               "           CodProvDesc_PDDTer AS CodProvDesc,  " & vbCrLf & _
               "           VwProvDescDTerRetencao.NumProc_RatDecTerc AS NumProc, " & vbCrLf & _
               "           VwProvDescDTerRetencao.NumProc_RatDecTerc AS NumProcPDC, " & vbCrLf & _
               "           Pessoas.cod_pes, Pessoas.nome_pes,  " & vbCrLf & _
               "           DecimoTerceiro.Reintegrado_DTer AS Reintegrado, " & vbCrLf & _
               "           CASE ISNULL(DecimoTerceiro.Reintegrado_DTer, 0) WHEN 0 THEN 'Proventos e Descontos - Décimo Terceiro' ELSE 'Proventos e Descontos - Décimo Terceiro - Reintegração' END AS Tipo,  " & vbCrLf & _
               "           CASE ISNULL(DecimoTerceiro.Reintegrado_DTer, 0) WHEN 0 THEN 6 ELSE 16 END AS Ord, " & vbCrLf & _
               "           CAP.Desc_cger AS DescCap, VwProvDescDTerRetencao.DataPgtoLiquidoRateio AS DataPgto,NumCapRH_DTer AS NumCapRH, 0 AS NumResFer,  " & vbCrLf & _
               "           CAST(NULL AS DATETIME) AS DataAnoAqFerias, CAST(NULL AS DATETIME) AS DataRetorno, CAST(NULL AS INT) AS NumReintegracao, CAST(NULL AS DATETIME) AS DataRescisao, " & vbCrLf & _
               "           CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbCrLf & _
               "   FROM DecimoTerceiro " & vbCrLf & _
               "   INNER JOIN CapRhEmpresa  " & vbCrLf & _
               "            ON  DecimoTerceiro.NumCapRH_DTer = CapRhEmpresa.NumCapRh_CapEmp  " & vbCrLf & _
               "            AND DecimoTerceiro.DataFolha_DTer = CapRhEmpresa.DataFolha_CapEmp  " & vbCrLf & _
               "   INNER JOIN (SELECT PDT.Cap_PDDTer, PDT.Retencao_PDDTer, Rateio.NumProc_RatDecTerc AS NumProc_RatDecTerc, ValorProcesso_RatDecTerc, " & vbCrLf & _
               "                Empresa_RatDecTerc AS Empresa_RatDecTerc, Obra_RatDecTerc AS Obra_RatDecTerc, PDT.CodProvDesc_PDDTer, " & vbCrLf & _
               "                PDT.NumCapRH_PDDTer, PDT.DataFolha_PDDTer, DataPgtoLiquidoRateio, PDT.NumProc_PDDTer, PDT.CredDeb_PDDTer  " & vbCrLf & _
               "               FROM ProvDescDTer PDT  " & vbCrLf & _
               "               INNER JOIN (SELECT Empresa_RatDecTerc, Obra_RatDecTerc, NumProc_RatDecTerc, DataFolha_RatPdDT,  " & vbCrLf & _
               "                                  NumCapRH_RatDecTerc, CodProvDesc_Proc, " & vbCrLf & _
               "                                  RatProc.Valor_RatPdDT AS ValorProcesso_RatDecTerc, DataPgtoLiquidoRateio " & vbCrLf & _
               "                          FROM RateioDecTerc  " & vbCrLf & _
               "                          INNER JOIN ( " & vbCrLf & _
               "                                      SELECT RateioDecTerPD.NumRat_RatPdDT AS NumRat_Proc, PDT2.CodProvDesc_PDDTer AS CodProvDesc_Proc,  " & vbCrLf & _
               "                                             DataFolha_RatPdDT, NumCapRH_RatPdDT, RateioDecTerPD.Valor_RatPdDT" & vbCrLf & _
               "                                      FROM RateioDecTerPD  " & vbCrLf & _
               "                                      INNER JOIN RateioDecTerc  " & vbCrLf & _
               "                                              ON RateioDecTerc.Num_RatDecTerc = RateioDecTerPD.NumRat_RatPdDT  " & vbCrLf & _
               "                                      INNER JOIN ProvDescDTer PDT2  " & vbCrLf & _
               "                                              ON PDT2.CodProvDesc_PDDTer = RateioDecTerPD.CodProvDesc_RatPdDT  " & vbCrLf & _
               "                                 AND RateioDecTerc.NumCapRH_RatDecTerc = PDT2.NumCapRH_PDDTer " & vbCrLf & _
               "                                 AND RateioDecTerc.DataFolha_RatDecTerc = PDT2.DataFolha_PDDTer      " & vbCrLf & _
               "                                      ) AS RatProc ON RatProc.NumRat_Proc = RateioDecTerc.Num_RatDecTerc " & vbCrLf & _
               "                          LEFT JOIN ( " & vbCrLf & _
               "                           /* Foi necessário fazer uma sub para obter a data de pgto do líquido para aplicar as retenções */  " & vbCrLf & _
               "                           SELECT DataFolha_RatDecTerc, NumCapRH_RatDecTerc AS numCaprh, DataPgto_RatDecTerc AS DataPgtoLiquidoRateio, " & vbCrLf & _
               "                                RateioDecTerc.Empresa_RatDecTerc AS EmpRat, RateioDecTerc.Obra_RatDecTerc AS ObraRat " & vbCrLf & _
               "                             FROM RateioDecTerc      " & vbCrLf & _
               "                            WHERE TipoProcesso_RatDecTerc       = 0 " & vbCrLf & _
               "                              AND DataPgto_RatDecTerc IS NOT NULL " & vbCrLf & _
               "                          ) tabdatapgto  " & vbCrLf & _
               "                       ON RateioDecTerc.DataFolha_RatDecTerc = tabdatapgto.DataFolha_RatDecTerc " & vbCrLf & _
               "                       AND RateioDecTerc.NumCapRH_RatDecTerc  = tabdatapgto.numCaprh " & vbCrLf & _
               "                       AND RateioDecTerc.Empresa_RatDecTerc   = tabdatapgto.EmpRat " & vbCrLf & _
               "                       AND RateioDecTerc.Obra_RatDecTerc     = tabdatapgto.ObraRat " & vbCrLf & _
               "                          ) AS Rateio  " & vbCrLf & _
               "                ON PDT.DataFolha_PDDTer   = Rateio.DataFolha_RatPdDT  " & vbCrLf & _
               "               AND PDT.NumCapRH_PDDTer    = Rateio.NumCapRH_RatDecTerc " & vbCrLf & _
               "               AND PDT.CodProvDesc_PDDTer = Rateio.CodProvDesc_Proc " & vbCrLf & _
               "               AND PDT.Retencao_PDDTer    = 1 " & vbCrLf & _
               "               WHERE PDT.CredDeb_PDDTer NOT IN ('I', 'T') " & vbCrLf & _
               ") AS VwProvDescDTerRetencao ON VwProvDescDTerRetencao.NumCapRH_PDDTer = DecimoTerceiro.NumCapRH_DTer " & vbCrLf & _
               "   AND VwProvDescDTerRetencao.DataFolha_PDDTer = DecimoTerceiro.DataFolha_DTer " & vbCrLf & _
               "   AND NOT VwProvDescDTerRetencao.CodProvDesc_PDDTer BETWEEN 700 AND 799 " & vbCrLf & _
               "   AND DecimoTerceiro.LancManual_DTer <> 1 " & vbCrLf & _
               "   /* Proventos de 700 a 800 são de bonificação e portanto não serão contabilizados; " & vbCrLf & _
               "      DecimoTerceiro.LancManual_DTer <> 1 --> para não buscar valores de cálculos manuais. */ " & vbCrLf & _
               "   INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = DecimoTerceiro.NumCapRH_DTer " & vbCrLf & _
               "   INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbCrLf & _
               "   LEFT JOIN CAP ON CAP.Codigo_cger = VwProvDescDTerRetencao.Cap_PDDTer " & vbCrLf & _
               "   LEFT JOIN (SELECT DISTINCT DataRescisao_Res, DataRetorno_Reint, NumCapRH_Reint, NumReint_Reint  " & vbCrLf & _
               "              FROM Reintegracao " & vbCrLf & _
               "              INNER JOIN Rescisao ON NumCapRH_Res = Reintegracao.NumCapRH_Reint AND Rescisao.NumReintegracao_Res = Reintegracao.NumReint_Reint and Rescisao.Complementar_Res = 0 " & vbCrLf & _
               "              ) AS TabReintegracao  ON DecimoTerceiro.NumCapRH_DTer = TabReintegracao.NumCapRH_Reint " & vbCrLf & _
               "        AND DecimoTerceiro.DataFolha_DTer BETWEEN  CONVERT(VARCHAR, DataRescisao_Res - DATEPART(DAY, DataRescisao_Res) + 1)  AND TabReintegracao.DataRetorno_Reint" & vbCrLf & _
               " WHERE ContabilizaPagadora_CapEmp = 1" & vbCrLf & _
               " UNION ALL" & vbCrLf & _
               "/* Demais evento que não são de retenção*/ " & _
               "SELECT  0 AS Liquido, Empresa_DTer AS EmpresaLot, Empresa_RatDecTerc AS EmpresaPagamento," & vbCrLf & _
               "           CASE WHEN VwProvDescDTerSemRetencao.NumProc_RatDecTerc IS NULL THEN NULL ELSE VwProvDescDTerSemRetencao.Empresa_RatDecTerc END AS EmpresaProc, Obra_DTer AS ObraLot, " & vbCrLf & _
               "           Obra_RatDecTerc AS ObraPagamento, CASE WHEN VwProvDescDTerSemRetencao.NumProc_RatDecTerc IS NULL THEN NULL ELSE VwProvDescDTerSemRetencao.Obra_RatDecTerc END AS ObraProc," & vbCrLf & _
               "           (CASE WHEN DecimoTerceiro.Reintegrado_DTer = 0 THEN DecimoTerceiro.DataFolha_DTer ELSE TabReintegracao.DataRetorno_Reint END) AS DataFolha,  " & vbCrLf & _
               "           DecimoTerceiro.DataFolha_DTer AS DataFolhaOriginal, " & vbCrLf & _
               "           'Décimo Terceiro' AS TipoFolha, " & vbCrLf & _
               "           CASE WHEN VwProvDescDTerSemRetencao.CredDeb_PDDTer = 'D' THEN ISNULL(VwProvDescDTerSemRetencao.ValorProcesso_RatDecTerc, 0) * (-1) ELSE ISNULL(VwProvDescDTerSemRetencao.ValorProcesso_RatDecTerc, 0) END AS Valor," & vbCrLf & _
               "           CASE WHEN VwProvDescDTerSemRetencao.CredDeb_PDDTer = 'D' THEN ISNULL(VwProvDescDTerSemRetencao.ValorProcesso_RatDecTerc, 0) * (-1) ELSE ISNULL(VwProvDescDTerSemRetencao.ValorProcesso_RatDecTerc, 0) END AS Valor_Pag," & vbCrLf & _
               "           Cap_PDDTer AS CAP,  " & vbCrLf & _
               "           VwProvDescDTerSemRetencao.CredDeb_PDDTer AS Tipo_PD," & vbCrLf & _
               "           Retencao_PDDTer AS Retencao_PD, CodProvDesc_PDDTer AS CodProvDesc,  " & vbCrLf & _
               "           VwProvDescDTerSemRetencao.NumProc_RatDecTerc AS NumProc, NULL AS NumProcPDC, Pessoas.cod_pes, Pessoas.nome_pes, DecimoTerceiro.Reintegrado_DTer AS Reintegrado, " & vbCrLf & _
               "           CASE ISNULL(DecimoTerceiro.Reintegrado_DTer, 0) WHEN 0 THEN 'Proventos e Descontos - Décimo Terceiro' ELSE 'Proventos e Descontos - Décimo Terceiro - Reintegração' END AS Tipo,  " & vbCrLf & _
               "           CASE ISNULL(DecimoTerceiro.Reintegrado_DTer, 0) WHEN 0 THEN 6 ELSE 16 END AS Ord,  " & vbCrLf & _
               "           CAP.Desc_cger AS DescCap, VwProvDescDTerSemRetencao.DataPgto_RatDecTerc AS DataPgto,NumCapRH_DTer AS NumCapRH, 0 AS NumResFer,  " & vbCrLf & _
               "           CAST(NULL AS DATETIME) AS DataAnoAqFerias, CAST(NULL AS DATETIME) AS DataRetorno,CAST(NULL AS INT) AS NumReintegracao, CAST(NULL AS DATETIME) AS DataRescisao, " & vbCrLf & _
               "           CapRhEmpresa.ContabilizaPagadora_CapEmp, NULL as Tipo_RatRes, NULL as Complementar_Res " & vbCrLf & _
               "   FROM DecimoTerceiro " & vbCrLf & _
               "   INNER JOIN CapRhEmpresa  " & vbCrLf & _
               "            ON  DecimoTerceiro.NumCapRH_DTer = CapRhEmpresa.NumCapRh_CapEmp  " & vbCrLf & _
               "            AND DecimoTerceiro.DataFolha_DTer = CapRhEmpresa.DataFolha_CapEmp  " & vbCrLf & _
               "   INNER JOIN (SELECT PDT.Cap_PDDTer, PDT.Retencao_PDDTer, NumProc_RatDecTerc, ROUND(PDT.Valor_PDDTer * ISNULL(Percentual,1), 2) AS ValorProcesso_RatDecTerc, " & vbCrLf & _
               "                       Empresa_RatDecTerc AS Empresa_RatDecTerc, Obra_RatDecTerc AS Obra_RatDecTerc, PDT.CodProvDesc_PDDTer, PDT.NumCapRH_PDDTer, " & vbCrLf & _
               "                       PDT.DataFolha_PDDTer, RateioDecTerc.DataPgto_RatDecTerc, PDT.CredDeb_PDDTer " & vbCrLf & _
               "                FROM ProvDescDTer PDT " & vbCrLf & _
               "           INNER JOIN( " & vbCrLf & _
               "                SELECT NumCapRH_RatDecTerc, DataFolha_RatDecTerc, NumProc_RatDecTerc, Empresa_RatDecTerc, Obra_RatDecTerc, " & vbCrLf & _
               "                 DataPgto_RatDecTerc, TipoProcesso_RatDecTerc, " & vbCrLf & _
               "                 CASE WHEN ValLiquido_DTer > 0 THEN (ValorProcesso_RatDecTerc / (CASE WHEN ValLiquido_DTer > 0 THEN ValLiquido_DTer ELSE 1 END))  " & vbCrLf & _
               "                 ELSE Porcentual_RatDecTerc END AS Percentual " & vbCrLf & _
               "           FROM DecimoTerceiro " & vbCrLf & _
               "                 INNER JOIN RateioDecTerc  " & vbCrLf & _
               "                    ON DecimoTerceiro.DataFolha_DTer   = RateioDecTerc.DataFolha_RatDecTerc " & vbCrLf & _
               "                    AND DecimoTerceiro.NumCapRH_DTer   = RateioDecTerc.NumCapRH_RatDecTerc  " & vbCrLf & _
               "                 WHERE TipoProcesso_RatDecTerc = 0 " & vbCrLf & _
               "         ) AS RateioDecTerc" & _
               "                       ON PDT.DataFolha_PDDTer   = DataFolha_RatDecTerc " & vbCrLf & _
               "                      AND PDT.NumCapRH_PDDTer    = NumCapRH_RatDecTerc " & vbCrLf & _
               "              WHERE PDT.CredDeb_PDDTer NOT IN ('I', 'T')        " & vbCrLf & _
               "                AND PDT.Retencao_PDDTer     = 0 " & vbCrLf & _
               "                AND TipoProcesso_RatDecTerc = 0 " & vbCrLf & _
               "               ) AS VwProvDescDTerSemRetencao ON VwProvDescDTerSemRetencao.NumCapRH_PDDTer = DecimoTerceiro.NumCapRH_DTer " & vbCrLf & _
               "   AND VwProvDescDTerSemRetencao.DataFolha_PDDTer = DecimoTerceiro.DataFolha_DTer " & vbCrLf & _
               "   AND NOT VwProvDescDTerSemRetencao.CodProvDesc_PDDTer BETWEEN 700 AND 799 " & vbCrLf & _
               "   AND DecimoTerceiro.LancManual_DTer <> 1 " & vbCrLf & _
               "   /* Proventos de 700 a 800 são de bonificação e portanto não serão contabilizados; " & vbCrLf & _
               "      DecimoTerceiro.LancManual_DTer <> 1 --> para não buscar valores de cálculos manuais. */ " & vbCrLf & _
               "   INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = DecimoTerceiro.NumCapRH_DTer " & vbCrLf & _
               "   INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH " & vbCrLf & _
               "   LEFT JOIN CAP ON CAP.Codigo_cger = VwProvDescDTerSemRetencao.Cap_PDDTer " & vbCrLf & _
               "   LEFT JOIN (SELECT DISTINCT DataRescisao_Res, DataRetorno_Reint, NumCapRH_Reint, NumReint_Reint  " & vbCrLf & _
               "              FROM Reintegracao " & vbCrLf & _
               "              INNER JOIN Rescisao ON NumCapRH_Res = Reintegracao.NumCapRH_Reint AND Rescisao.NumReintegracao_Res = Reintegracao.NumReint_Reint and Rescisao.Complementar_Res = 0 " & vbCrLf & _
               "              ) AS TabReintegracao  ON DecimoTerceiro.NumCapRH_DTer = TabReintegracao.NumCapRH_Reint " & vbCrLf & _
               "        AND DecimoTerceiro.DataFolha_DTer BETWEEN  CONVERT(VARCHAR, DataRescisao_Res - DATEPART(DAY, DataRescisao_Res) + 1)" & vbCrLf & _
               "                                              AND TabReintegracao.DataRetorno_Reint " & vbCrLf & _
               " WHERE ContabilizaPagadora_CapEmp = 1"
    End Function

#End Region

End Class
