' Builds the SQL text that removes the discount scoring of one received installment, and answers
' lookups about those scoring rows. The public entry method joins the delete statements with group
' cleanup statements. It chooses between reopening the installment's group and recording its
' campaign links in ParcelasCampanhaDevolvidas by reading the database when the text is built.
' Executing the text is left to the caller. Because those reads happen before the returned DELETEs
' run, they still see the rows the batch will remove. The constructor loads the campaign list,
' which PreencherListaDescontoParcela filters before it asks for last-installment discounts.
Imports System.Text
Imports Talledex.UAU.Helpers.ApplicationFactory
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.VendasProxy
Imports Talledex.UAU.Vendas.DTOs.Desconto
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Reports.DTOs.ConverterValoresParaValorcompletoEmExtenso
Imports Talledex.UAU.Reports.Services.Interfaces
Imports Newtonsoft.Json
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Dal.Interfaces

Namespace Gerenciadores
    <ComClass()>
    Partial Public Class GerRecebidasPontuacaoDesconto
        Implements IDisposable


#Region "Atributos"

        ''' <summary>
        ''' Backing field for the read-only Inconsistencias property; the constructor does not
        ''' create it, so the property returns Nothing until something assigns the field.
        ''' </summary>
        Private _inconsistencias As List(Of String)
        ''' <summary>
        ''' Created empty by the constructor, so each instance starts with its own list.
        ''' </summary>
        Private ListaDeNumeroCampanhaEmpresaObra As List(Of NumeroCampanhaPorEmpresaObra)
        ''' <summary>
        ''' Created empty by the constructor alongside the list above; one list per instance.
        ''' </summary>
        Private ListaVendaParticipaCampanhaDescontoUltimaParcela As List(Of VendaParticipaCampanhaDescontoUltimaParcela)
        ''' <summary>
        ''' Set by Dispose(Boolean) so that repeated Dispose calls skip the guarded block.
        ''' </summary>
        Private disposedValue As Boolean ' Para encontrar chamadas redundantes

#End Region

#Region "Construtor"

        ''' <summary>
        ''' Campaign data is loaded once here, so every later PreencherListaDescontoParcela call on
        ''' this instance filters the same loaded CampanhaDesconto instead of reading campaigns
        ''' again.
        ''' </summary>
        Public Sub New()
            ListaDeCampanhas = New CampanhaDesconto()
            ListaDeCampanhas.LoadAll()
            ' Both lists are created here so members that use them never meet Nothing on a new
            ' instance.
            ListaDeNumeroCampanhaEmpresaObra = New List(Of NumeroCampanhaPorEmpresaObra)()
            ListaVendaParticipaCampanhaDescontoUltimaParcela = New List(Of VendaParticipaCampanhaDescontoUltimaParcela)()
        End Sub

#End Region

#Region "Propriedades"

        ''' <summary>
        ''' Exposes the list reference itself, so a caller that gets it can change its contents.
        ''' </summary>
        Public ReadOnly Property Inconsistencias As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        Private _listaDeCampanhas As CampanhaDesconto
        ''' <summary>
        ''' The public setter lets a caller replace the campaign object loaded by the constructor;
        ''' PreencherListaDescontoParcela uses whatever object is assigned at call time.
        ''' </summary>
        Public Property ListaDeCampanhas As CampanhaDesconto
            Get
                Return _listaDeCampanhas
            End Get
            Set(value As CampanhaDesconto)
                _listaDeCampanhas = value
            End Set
        End Property

#End Region

#Region "Métodos"

        Public Sub Gravar()

        End Sub

        ''' <summary>
        ''' Doubles each single quote so a value can sit between the quotes of a '...' literal in
        ''' the built SQL; "AB'C" becomes "AB''C". Nothing comes back as Nothing, which
        ''' String.Format renders as nothing between the quotes.
        ''' </summary>
        Private Shared Function EscaparAspasSql(ByVal valor As String) As String
            If valor Is Nothing Then
                Return Nothing
            End If
            Return valor.Replace("'", "''")
        End Function

#End Region

#Region "Métodos para excluir (desfazendo a pontuação)"

        ''' <summary>
        ''' Returns SQL text only and executes nothing. Deletion statements come first, then the
        ''' group cleanup, so a batch run in that order clears the installment's rows before the
        ''' cleanup's IF NOT EXISTS check is evaluated.
        ''' </summary>
        Public Function RetornaStringParaExcluirPontuacaoDeParcelaRecebidaGeral(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer,
                                                                                ByVal numParcGer As Integer, ByVal tipoParc As String,
                                                                                ByVal parcType As String) As String
            Dim sbRetorno As New StringBuilder

            ' The Catch only rethrows with the original stack, and the Finally only clears a local
            ' reference, so failures from either builder reach the caller unchanged.
            Try
                sbRetorno.Append(RetornaStringParaExcluirPontuacaoParcelaRecebida(empresa, obra, venda, numParc, numParcGer, tipoParc, parcType))

                ' This call queries the database now, while the rows the first part deletes still
                ' exist; its choice of statements rests on that pre-deletion state.
                sbRetorno.Append(RetornaStringParaLimparGrupoDeParcelaRecebida(empresa, obra, venda, numParc, numParcGer, tipoParc, parcType))

                Return sbRetorno.ToString
            Catch ex As Exception
                Throw
            Finally
                If sbRetorno IsNot Nothing Then
                    sbRetorno = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' The child rows in RecebidasPontuacaoCampanha are deleted first because they are found
        ''' through the join on Num_rpd = NumRpd_rpc; once the parent RecebidasPontuacaoDesconto row
        ''' is gone, the join can no longer match them.
        ''' </summary>
        Private Function RetornaStringParaExcluirPontuacaoParcelaRecebida(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer,
                                                                                 ByVal numParcGer As Integer, ByVal tipoParc As String, ByVal parcType As String) As String
            Dim retorno As String

            Try
                ' Each statement has its own placeholders, so the seven key values are passed
                ' twice, {0}-{6} and {7}-{13}. Text values here keep their case, while the read
                ' queries below upper-case theirs.
                retorno =
                    String.Format(
                    "
                           DELETE FROM RecebidasPontuacaoCampanha
                           FROM RecebidasPontuacaoCampanha
                           INNER JOIN RecebidasPontuacaoDesconto
                              ON  RecebidasPontuacaoDesconto.Num_rpd = RecebidasPontuacaoCampanha.NumRpd_rpc
                           WHERE  RecebidasPontuacaoDesconto.Empresa_rpd    = {0} 
                              AND RecebidasPontuacaoDesconto.Obra_rpd       ='{1}'
                          	  AND RecebidasPontuacaoDesconto.NumVend_rpd    = {2} 
                          	  AND RecebidasPontuacaoDesconto.NumParc_rpd    = {3}
                          	  AND RecebidasPontuacaoDesconto.NumParcGer_rpd = {4} 
	                          AND RecebidasPontuacaoDesconto.TipoRec_rpd    ='{5}'
                          	  AND RecebidasPontuacaoDesconto.ParcType_rpd   ='{6}';

                          DELETE FROM RecebidasPontuacaoDesconto
                          WHERE  Empresa_rpd     = {7} 
                             AND Obra_rpd        ='{8}'
                             AND NumVend_rpd     = {9} 
                             AND NumParc_rpd     = {10}
                             AND NumParcGer_rpd  = {11} 
                             AND TipoRec_rpd     ='{12}'
                             AND ParcType_rpd    ='{13}';

",
                        empresa, EscaparAspasSql(obra), venda, numParc, numParcGer, EscaparAspasSql(tipoParc), EscaparAspasSql(parcType),
                        empresa, EscaparAspasSql(obra), venda, numParc, numParcGer, EscaparAspasSql(tipoParc), EscaparAspasSql(parcType))

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns GrupoDesconto_rpd of the first row matching the full installment key. Both no
        ''' row and a NULL group give 0, so 0 means "no group" for callers.
        ''' </summary>
        Private Function RetornaNumeroDoGrupoDeParcelaRecebida(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer,
                                                                  ByVal numParcGer As Integer, ByVal tipoParc As String, ByVal parcType As String) As Integer
            Dim recebidasPontuacaoDesconto As New RecebidasPontuacaoDesconto

            Try
                ' The values are placed into T-SQL variables. SQL Server cuts off text longer than
                ' the declared VARCHAR length on SET, for example a four-character type into
                ' @TipoParc VARCHAR(3). A Nothing obra, tipoParc or parcType fails at ToUpper
                ' before any query runs.
                recebidasPontuacaoDesconto.CarregarConsulta(
                    String.Format(
                    "DECLARE @Empresa       AS SMALLINT      ; SET @Empresa      = {0}           ; 
                                       DECLARE @Obra          AS VARCHAR(5)    ; SET @Obra         ='{1}'     ;
                                       DECLARE @NumVenda      AS INT           ; SET @NumVenda     = {2}             ;
                                       DECLARE @NumParc       AS INT           ; SET @NumParc      = {3}           ;
                                       DECLARE @NumParcGer    AS INT           ; SET @NumParcGer   = {4}        ;
                                       DECLARE @TipoParc      AS VARCHAR(3)    ; SET @TipoParc     ='{5}' ;
                                       DECLARE @ParcType      AS VARCHAR(5)    ; SET @ParcType     ='{6}' ;

                                       SELECT RecebidasPontuacaoDesconto.GrupoDesconto_rpd
                                       FROM   RecebidasPontuacaoDesconto
                                       WHERE  RecebidasPontuacaoDesconto.Empresa_rpd    = @Empresa
                                          AND RecebidasPontuacaoDesconto.Obra_rpd       = @Obra
                                          AND RecebidasPontuacaoDesconto.NumVend_rpd    = @NumVenda
                                          AND RecebidasPontuacaoDesconto.NumParc_rpd    = @NumParc
                                          AND RecebidasPontuacaoDesconto.NumParcGer_rpd = @NumParcGer
                                          AND RecebidasPontuacaoDesconto.TipoRec_rpd    = @TipoParc
                                          AND RecebidasPontuacaoDesconto.ParcType_rpd   = @ParcType;",
                        empresa, EscaparAspasSql(obra.ToUpper), venda, numParc, numParcGer, EscaparAspasSql(tipoParc.ToUpper), EscaparAspasSql(parcType.ToUpper)))

                If recebidasPontuacaoDesconto.DefaultView.EOF Then
                    Return 0
                Else
                    If IsDBNull(recebidasPontuacaoDesconto.DefaultView.Fields("GrupoDesconto_rpd").Value) Then
                        Return 0
                    Else
                        ' The field value is converted implicitly to the Integer return type.
                        Return recebidasPontuacaoDesconto.DefaultView.Fields("GrupoDesconto_rpd").Value
                    End If
                End If

            Catch ex As Exception
                Throw
            Finally
                If (recebidasPontuacaoDesconto IsNot Nothing) Then
                    recebidasPontuacaoDesconto = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Uses the same key filter as the group lookup but selects every column and maps the rows
        ''' with GetToList. It returns an empty list, not Nothing, when no row matches, so callers
        ''' can test Count directly.
        ''' </summary>
        Private Function RetornaDadosRecebidasPontuacaoDesconto(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer,
                                                                  ByVal numParcGer As Integer, ByVal tipoParc As String,
                                                                  ByVal parcType As String) As List(Of RecebidasPontuacaoDescontoInfo)
            Dim recebidasPontuacaoDesconto As New RecebidasPontuacaoDesconto

            Try
                ' Text values are upper-cased and quote-escaped before being placed in the script;
                ' the VARCHAR sizes cut off longer values as in the group lookup.
                recebidasPontuacaoDesconto.CarregarConsulta(
                    String.Format(
                    "DECLARE @Empresa       AS SMALLINT      ; SET @Empresa      = {0}           ; 
                                       DECLARE @Obra          AS VARCHAR(5)    ; SET @Obra         ='{1}'     ;
                                       DECLARE @NumVenda      AS INT           ; SET @NumVenda     = {2}             ;
                                       DECLARE @NumParc       AS INT           ; SET @NumParc      = {3}           ;
                                       DECLARE @NumParcGer    AS INT           ; SET @NumParcGer   = {4}        ;
                                       DECLARE @TipoParc      AS VARCHAR(3)    ; SET @TipoParc     ='{5}' ;
                                       DECLARE @ParcType      AS VARCHAR(5)    ; SET @ParcType     ='{6}' ;

                                       SELECT *
                                       FROM   RecebidasPontuacaoDesconto
                                       WHERE  RecebidasPontuacaoDesconto.Empresa_rpd    = @Empresa
                                          AND RecebidasPontuacaoDesconto.Obra_rpd       = @Obra
                                          AND RecebidasPontuacaoDesconto.NumVend_rpd    = @NumVenda
                                          AND RecebidasPontuacaoDesconto.NumParc_rpd    = @NumParc
                                          AND RecebidasPontuacaoDesconto.NumParcGer_rpd = @NumParcGer
                                          AND RecebidasPontuacaoDesconto.TipoRec_rpd    = @TipoParc
                                          AND RecebidasPontuacaoDesconto.ParcType_rpd   = @ParcType;",
                        empresa, EscaparAspasSql(obra.ToUpper), venda, numParc, numParcGer, EscaparAspasSql(tipoParc.ToUpper), EscaparAspasSql(parcType.ToUpper)))

                If recebidasPontuacaoDesconto.DefaultView.EOF Then
                    Return New List(Of RecebidasPontuacaoDescontoInfo)
                Else
                    Return recebidasPontuacaoDesconto.GetToList(Of RecebidasPontuacaoDescontoInfo)
                End If

            Catch ex As Exception
                Throw
            Finally
                If (recebidasPontuacaoDesconto IsNot Nothing) Then
                    recebidasPontuacaoDesconto = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Looks up Recebimento_rpd for the full installment key through the query builder instead
        ''' of raw text. No row or a NULL value both give 0.
        ''' </summary>
        Private Function RetornaStatusDeRecebimentoDeParcelaRecebida(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer,
                                                                  ByVal numParcGer As Integer, ByVal tipoParc As String,
                                                                  ByVal parcType As String) As Integer
            Dim recebidasPontuacaoDesconto As New RecebidasPontuacaoDesconto

            Try
                ' Only this column is fetched, which is all the EOF and Fields checks below read.
                recebidasPontuacaoDesconto.Query.AddResultColumn("Recebimento_rpd")

                ' The filter values are handed to the builder as given, without the ToUpper and
                ' quote escaping used by the raw-text queries.
                recebidasPontuacaoDesconto.Where.Empresa_rpd.Value = empresa

                recebidasPontuacaoDesconto.Where.Obra_rpd.Value = obra

                recebidasPontuacaoDesconto.Where.NumVend_rpd.Value = venda

                recebidasPontuacaoDesconto.Where.NumParc_rpd.Value = numParc

                recebidasPontuacaoDesconto.Where.NumParcGer_rpd.Value = numParcGer

                recebidasPontuacaoDesconto.Where.TipoRec_rpd.Value = tipoParc

                recebidasPontuacaoDesconto.Where.ParcType_rpd.Value = parcType

                ' Load("AND") combines every Where value set above, so a row must match all seven
                ' key fields.
                recebidasPontuacaoDesconto.Query.Load("AND")

                If recebidasPontuacaoDesconto.DefaultView.EOF Then
                    Return 0
                Else
                    If IsDBNull(recebidasPontuacaoDesconto.DefaultView.Fields("Recebimento_rpd").Value) Then
                        Return 0
                    Else
                        Return recebidasPontuacaoDesconto.DefaultView.Fields("Recebimento_rpd").Value
                    End If
                End If

            Catch ex As Exception
                Throw
            Finally
                If (recebidasPontuacaoDesconto IsNot Nothing) Then
                    recebidasPontuacaoDesconto = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Only company, obra and sale are set as filters, so MAX covers every scoring row of the
        ''' sale and the installment-level parameters do not narrow it. Example: a sale whose rows
        ''' hold groups 1, 2 and 3 gives True for numeroGrupo 3 and False for 2; a sale with no
        ''' grouped rows yields a NULL maximum and False.
        ''' </summary>
        Private Function GrupoDePontuacaoDaParcelaRecebidaEhOUltimo(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer,
                                                                   ByVal numParcGer As Integer, ByVal tipoParc As String,
                                                                   ByVal parcType As String, ByVal numeroGrupo As Integer) As Boolean
            Dim recebidasPontuacaoDesconto As New RecebidasPontuacaoDesconto

            Try
                ' The alias keeps the aggregate under the name GrupoDesconto_rpd, which the Fields
                ' lookups below depend on.
                recebidasPontuacaoDesconto.Query.AddResultColumn("MAX(GrupoDesconto_rpd)", "GrupoDesconto_rpd")

                recebidasPontuacaoDesconto.Where.Empresa_rpd.Value = empresa

                recebidasPontuacaoDesconto.Where.Obra_rpd.Value = obra

                recebidasPontuacaoDesconto.Where.NumVend_rpd.Value = venda

                recebidasPontuacaoDesconto.Query.Load("AND")

                If recebidasPontuacaoDesconto.DefaultView.EOF Then
                    Return False
                Else
                    If IsDBNull(recebidasPontuacaoDesconto.DefaultView.Fields("GrupoDesconto_rpd").Value) Then
                        Return False
                    Else
                        Return (recebidasPontuacaoDesconto.DefaultView.Fields("GrupoDesconto_rpd").Value = numeroGrupo)
                    End If
                End If

            Catch ex As Exception
                Throw
            Finally
                If (recebidasPontuacaoDesconto IsNot Nothing) Then
                    recebidasPontuacaoDesconto = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Chooses the group cleanup for one installment from its stored row, using only the first
        ''' row returned. It either reopens the installment's group or records the installment's
        ''' campaign links as returned. In both cases it then appends a conditional delete of those
        ''' records for the group.
        ''' </summary>
        Private Function RetornaStringParaLimparGrupoDeParcelaRecebida(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer,
                                                                  ByVal numParcGer As Integer, ByVal tipoParc As String,
                                                                  ByVal parcType As String) As String
            Dim sbRetorno As New StringBuilder()
            ' Starting at 0 means a missing row or NULL column fails the numeroDoGrupo > 0 test,
            ' so the else branch is taken.
            Dim numeroDoGrupo As Integer = 0
            ' Likewise 0 is outside 1-3, so an installment without a stored status never takes the
            ' reopen branch.
            Dim statusDeRecebimento As Integer = 0
            Dim listaRecebidasPontuacaoDesconto As List(Of RecebidasPontuacaoDescontoInfo)

            Try
                'Retorna Dados gravado no banco de dados ( Número de Recebimento e número do grupo )
                listaRecebidasPontuacaoDesconto = RetornaDadosRecebidasPontuacaoDesconto(empresa, obra, venda, numParc, numParcGer, tipoParc, parcType)

                'Atribui os valores a serem utilizados abaixo, caso haja dados no datatable
                If (listaRecebidasPontuacaoDesconto.Count > 0) Then
                    ' Each column is checked with IsColumnNull before its typed property is read,
                    ' so a NULL leaves the default of 0 in place.
                    If (listaRecebidasPontuacaoDesconto(0).IsColumnNull("Recebimento_rpd") = False) Then
                        statusDeRecebimento = listaRecebidasPontuacaoDesconto(0).Recebimento_rpd
                    End If
                    ' Trace: status 2, group 3, and a highest group of 3 for the sale all pass,
                    ' and the group is reopened. The same row with a highest group of 4 goes to
                    ' the else branch instead.
                    If (listaRecebidasPontuacaoDesconto(0).IsColumnNull("GrupoDesconto_rpd") = False) Then
                        numeroDoGrupo = listaRecebidasPontuacaoDesconto(0).GrupoDesconto_rpd
                    End If
                End If

                'Se status da parcela indica que foi devolvida,
                'se a parcela faz parte de algum grupo de pontuação
                'e se esse grupo é o último grupo de pontuação gerado para a venda
                If (statusDeRecebimento = 1 OrElse statusDeRecebimento = 2 OrElse statusDeRecebimento = 3) AndAlso
                   (numeroDoGrupo > 0) AndAlso
                   GrupoDePontuacaoDaParcelaRecebidaEhOUltimo(empresa, obra, venda, numParc, numParcGer, tipoParc, parcType, numeroDoGrupo) Then
                    'Reabre o grupo de pontuação ao retirar parcelas devolvidas para que o usuário possa repontuar o grupo sem erros
                    sbRetorno.Append(ReabrirGrupoAoVoltarParcelaSQL(empresa, obra, venda, numeroDoGrupo))
                Else
                    ' In this branch numeroDoGrupo can still be 0, when the row has no group. The
                    ' recorded rows then carry Grupo_pcd 0.
                    sbRetorno.Append(GravarParcelaDevolvidaQueJaPontuouEmCampanhaSQL(empresa, obra, venda, numParc, numParcGer, tipoParc, parcType, numeroDoGrupo))
                    'Devido a lógica SQL acima, a parcela deveria ficar apta a ser repontuada.
                End If

                ' Appended in both branches and placed after the reopen UPDATE in the text. After
                ' group 3 is reopened, no row keeps group 3, so when the batch runs, the
                ' ParcelasCampanhaDevolvidas rows for group 3 are deleted.
                sbRetorno.Append(ApagarParcelasDevolvidasQuandoGrupoNaoExistir(empresa, obra, venda, numeroDoGrupo))

                ' The pieces are concatenated in decision order; a piece that returned
                ' String.Empty simply adds nothing.
                Return sbRetorno.ToString()

            Catch ex As Exception
                Throw
            Finally
                If sbRetorno IsNot Nothing Then
                    sbRetorno = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Sets the group to NULL on every row of the sale that holds numeroGrupo, not only on this
        ''' installment. The whole group becomes ungrouped.
        ''' </summary>
        Private Function ReabrirGrupoAoVoltarParcelaSQL(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numeroGrupo As Integer) As String
            Dim retorno As String
            Try

                retorno = String.Format("UPDATE RecebidasPontuacaoDesconto SET GrupoDesconto_rpd = NULL
                         WHERE  Empresa_rpd       = {0}
                            AND Obra_rpd          ='{1}'
                            AND NumVend_rpd       = {2}
                            AND GrupoDesconto_rpd = {3};", empresa, EscaparAspasSql(obra), venda, numeroGrupo)

            Catch ex As Exception
                ' A formatting failure yields an empty string instead of an exception, so the
                ' caller appends nothing for this step.
                retorno = String.Empty
            End Try

            Return retorno
        End Function

        ''' <summary>
        ''' Emits a guarded DELETE of the ParcelasCampanhaDevolvidas rows for the sale and group.
        ''' When the batch runs, it fires only if no RecebidasPontuacaoDesconto row of the sale
        ''' still holds that group.
        ''' </summary>
        Private Function ApagarParcelasDevolvidasQuandoGrupoNaoExistir(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numeroGrupo As Integer) As String
            Dim retorno As String
            Try

                ' Only row existence matters for IF NOT EXISTS, so the DISTINCT column list does
                ' not affect the outcome. Values {0}-{3} and {4}-{7} repeat the same four
                ' arguments for the check and the delete.
                retorno = String.Format("IF NOT EXISTS (SELECT DISTINCT RecebidasPontuacaoDesconto.Empresa_rpd 
                                                      , RecebidasPontuacaoDesconto.Obra_rpd       
                                                      , RecebidasPontuacaoDesconto.NumVend_rpd  
                                                      , RecebidasPontuacaoDesconto.GrupoDesconto_rpd
                                       FROM   RecebidasPontuacaoDesconto
                                       WHERE  RecebidasPontuacaoDesconto.Empresa_rpd       = {0}
                                          AND RecebidasPontuacaoDesconto.Obra_rpd          ='{1}'
                                          AND RecebidasPontuacaoDesconto.NumVend_rpd       = {2}
                                          AND RecebidasPontuacaoDesconto.GrupoDesconto_rpd = {3})
                                       BEGIN
                                          DELETE 
                                          FROM   ParcelasCampanhaDevolvidas 
	                                      WHERE  ParcelasCampanhaDevolvidas.Empresa_pcd  = {4}
	                                         AND ParcelasCampanhaDevolvidas.Obra_pcd	 ='{5}'
	                                         AND ParcelasCampanhaDevolvidas.NumVend_pcd	 = {6}
	                                         AND ParcelasCampanhaDevolvidas.Grupo_pcd	 = {7}
                                       END; ", empresa, EscaparAspasSql(obra), venda, numeroGrupo, empresa, EscaparAspasSql(obra), venda, numeroGrupo)

            Catch ex As Exception
                ' As with the reopen statement, a failure here returns an empty string instead of
                ' raising.
                retorno = String.Empty
            End Try

            Return retorno
        End Function

        Private Function GravarParcelaDevolvidaQueJaPontuouEmCampanhaSQL(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer,
                                                                         ByVal numParcGer As Integer, ByVal tipoParc As String, ByVal parcType As String,
                                                                         ByVal numeroGrupo As Integer) As String
            Try
                Dim parcelas As New ParcelasCampanhaDevolvidas

                ' Column aliases match the ParcelasCampanhaDevolvidas field names, so GetToList
                ' can map the result straight into ParcelasCampanhaDevolvidasInfo items.
                parcelas.CarregarConsulta(
                    String.Format(
                    "DECLARE @Empresa       AS SMALLINT      ; SET @Empresa      = {0}     ;
                                       DECLARE @Obra          AS VARCHAR(5)    ; SET @Obra         ='{1}'       ;
                                       DECLARE @NumVenda      AS INT           ; SET @NumVenda     = {2}       ;
                                       DECLARE @NumParc       AS INT           ; SET @NumParc      = {3}     ;
                                       DECLARE @NumParcGer    AS INT           ; SET @NumParcGer   = {4}  ;
                                       DECLARE @TipoParc      AS VARCHAR(3)    ; SET @TipoParc     ='{5}'   ;
                                       DECLARE @ParcType      AS VARCHAR(5)    ; SET @ParcType     ='{6}'   ;
                                       DECLARE @Grupo         AS INT           ; SET @Grupo        = {7} ;

                                       SELECT DISTINCT RecebidasPontuacaoDesconto.Empresa_rpd    AS Empresa_pcd
                                                     , RecebidasPontuacaoDesconto.Obra_rpd       AS Obra_pcd
                                                     , RecebidasPontuacaoDesconto.NumVend_rpd    AS NumVend_pcd
                                                     , RecebidasPontuacaoDesconto.NumParc_rpd    AS NumParc_pcd
                                                     , RecebidasPontuacaoDesconto.NumParcGer_rpd AS NumParcGer_pcd
                                                     , RecebidasPontuacaoDesconto.TipoRec_rpd    AS Tipo_pcd
                                                     , RecebidasPontuacaoCampanha.NumCd_rpc      AS NumCd_pcd
                                                     , @Grupo AS Grupo_pcd
                                       FROM RecebidasPontuacaoCampanha
                                       INNER JOIN RecebidasPontuacaoDesconto
                                          ON  RecebidasPontuacaoDesconto.Num_rpd = RecebidasPontuacaoCampanha.NumRpd_rpc
                                       WHERE  RecebidasPontuacaoDesconto.Empresa_rpd    = @Empresa
                                          AND RecebidasPontuacaoDesconto.Obra_rpd       = @Obra
                                          AND RecebidasPontuacaoDesconto.NumVend_rpd    = @NumVenda 
                                          AND RecebidasPontuacaoDesconto.NumParc_rpd    = @NumParc
                                          AND RecebidasPontuacaoDesconto.NumParcGer_rpd = @NumParcGer
	                                      AND RecebidasPontuacaoDesconto.TipoRec_rpd    = @TipoParc
                                          AND RecebidasPontuacaoDesconto.ParcType_rpd   = @ParcType;",
                        empresa, EscaparAspasSql(obra.ToUpper), venda, numParc, numParcGer, EscaparAspasSql(tipoParc.ToUpper), EscaparAspasSql(parcType.ToUpper), numeroGrupo))

                ' No campaign link for the installment means there is nothing to record, and the
                ' empty string adds no statement.
                If parcelas.DefaultView.EOF Then
                    Return String.Empty
                Else
                    Dim sbRetorno As New StringBuilder

                    ' One INSERT per linked campaign; an installment scored in two campaigns
                    ' yields two INSERTs that differ only in NumCd_pcd.
                    For Each item As ParcelasCampanhaDevolvidasInfo In parcelas.GetToList(Of ParcelasCampanhaDevolvidasInfo).ToList()

                        ' Obra and type are upper-cased and quote-escaped again because they go
                        ' back into quoted literals; numeric fields are formatted directly.
                        sbRetorno.Append(
                            String.Format(
                            " INSERT INTO ParcelasCampanhaDevolvidas
                                     (   Empresa_pcd,      Obra_pcd,              NumVend_pcd,     NumParc_pcd,     NumParcGer_pcd,      Tipo_pcd,             NumCd_pcd,      Grupo_pcd)
                                  VALUES        
                                     ({0}, '{1}', {2}, {3}, {4}, '{5}', {6}, {7});",
                            item.Empresa_pcd, EscaparAspasSql(item.Obra_pcd.ToUpper), item.NumVend_pcd, item.NumParc_pcd, item.NumParcGer_pcd, EscaparAspasSql(item.Tipo_pcd.ToUpper), item.NumCd_pcd, item.Grupo_pcd))
                    Next

                    Return sbRetorno.ToString
                End If

            Catch ex As Exception
                ' Any failure, including a Nothing Obra_pcd or Tipo_pcd reaching ToUpper, is
                ' raised to the caller.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' True when at least one RecebidasPontuacaoDesconto row matches all seven key values. Only
        ''' Num_rpd is fetched because just the presence of a row is tested.
        ''' </summary>
        Public Function ParcelaRecebidaPossuiPontuacao(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal numParc As Integer,
                                                                  ByVal numParcGer As Integer, ByVal tipoParc As String,
                                                                   ByVal parcType As String) As Boolean

            Dim recebidasPontuacaoDesconto As New RecebidasPontuacaoDesconto

            Try
                recebidasPontuacaoDesconto.Query.AddResultColumn("Num_rpd")

                recebidasPontuacaoDesconto.Where.Empresa_rpd.Value = empresa

                recebidasPontuacaoDesconto.Where.Obra_rpd.Value = obra

                recebidasPontuacaoDesconto.Where.NumVend_rpd.Value = venda

                recebidasPontuacaoDesconto.Where.NumParc_rpd.Value = numParc

                recebidasPontuacaoDesconto.Where.NumParcGer_rpd.Value = numParcGer

                recebidasPontuacaoDesconto.Where.TipoRec_rpd.Value = tipoParc

                recebidasPontuacaoDesconto.Where.ParcType_rpd.Value = parcType

                ' All seven filter values are combined with AND, as in the status lookup.
                recebidasPontuacaoDesconto.Query.Load("AND")

                Return Not recebidasPontuacaoDesconto.DefaultView.EOF

            Catch ex As Exception
                Throw
            Finally
                If (recebidasPontuacaoDesconto IsNot Nothing) Then
                    recebidasPontuacaoDesconto = Nothing
                End If
            End Try

        End Function

        ''' <summary>
        ''' Filters the loaded campaigns on the DefaultView. When at least one campaign passes, it
        ''' fills ListaDescontoParcela from ConcederDescontosDaUltimaParcela. Otherwise it returns a
        ''' new DTOListaDescontoParcela whose list was never assigned here.
        ''' </summary>
        Public Function PreencherListaDescontoParcela(ByVal RecebimentosNovos As DTOAssistenteRecebimento, ByVal formaPagamento As String) As DTOListaDescontoParcela
            Dim retorno As New DTOListaDescontoParcela()
            Try
                'Caso exista campanhas de pontuação por parcela 
                ListaDeCampanhas.DefaultView.Filter = "TipoDesconto_cd = 1 AND AtInat_cd = 0"
                ' RecordCount is read after the filter is applied, so only campaigns passing the
                ' filter count.
                If (ListaDeCampanhas.DefaultView.RecordCount > 0) Then
                    retorno.ListaDescontoParcela = ConcederDescontosDaUltimaParcela(RecebimentosNovos, formaPagamento)
                End If
                ListaDeCampanhas.Filter = ""
                Return retorno
            Catch ex As Exception
                Throw
            Finally
                ' The Return value was already evaluated, so clearing the local here does not
                ' change what the caller receives.
                If retorno IsNot Nothing Then
                    retorno = Nothing
                End If
            End Try
        End Function

#End Region

#Region "IDisposable Support"
        ' Esse código é adicionado para implementar corretamente o padrão descartável.

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' The guard runs the block only on the first call; disposedValue is then set
            ' unconditionally.
            If Not Me.disposedValue Then
                If disposing Then
                End If


            End If
            Me.disposedValue = True
        End Sub

        ' Esse código é adicionado para implementar corretamente o padrão descartável.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
            Dispose(True)
        End Sub
#End Region

    End Class
End Namespace
