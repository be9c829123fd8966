' Builds and runs the delivery-tracking query for purchase items, and assembles the objects used
' to record a tracked delivery. RetornarItensAcompanhar is the entry point for the grid. Under a
' shared lock it creates the database function fn_ListaChavesProcessos, runs the SQL from
' MontarConsultaItensAcompanhar, which joins on that function to filter by the supplied keys, and
' drops the function in a Finally block. The remaining methods fill Itens_ProcInfo and
' ItemAcompanhado objects from grid values, decide whether a delivery is partial, and read the
' original price, the original quantity and the delivered quantity of a purchase-order item.
Imports System.Text

Partial Public Class GerAcompEntrega

#Region "Grid itens acompanhamento"

#Region " Funções públicas "
    ''' <summary>
    ''' Returns the SQL text only and executes nothing. The chave argument is pasted unchanged in
    ''' place of {0} as the first argument of fn_ListaChavesProcessos. It must therefore arrive as a
    ''' complete SQL string expression, quotes included. Its entries are separated by commas, and
    ''' each entry has the form Empresa|Obra|Processo|OrdemCompra|Cotacao. The query works only
    ''' while that function exists in the database, which is why callers go through
    ''' RetornarItensAcompanhar.
    ''' </summary>
    Public Function MontarConsultaItensAcompanhar(chave As String) As String
        ' The derived source vwDadosProc unions processes from Dados_Proc (joined to Parc_Proc and
        ' DadosProcParam) with ContasPagas entries whose Status_Pag is 1, and UNION drops rows
        ' repeated across both parts. Only FEstoque rows with Status_est = 1 are kept, and only
        ' when their company, obra, process, purchase order and quotation match a key row. The
        ' long GROUP BY collapses duplicates produced by one-to-many joins, such as several
        ' Parc_Proc rows for one process.
        Dim strSQL As New StringBuilder
        Try
            ' String.Format treats braces as placeholders, so any literal brace added to this SQL
            ' must be doubled. QtdeSaldo and TotalSaldo fall back to the full item quantity and
            ' value when the item has no Entrada rows, because the left join then leaves SaldoEst
            ' and TotalEst NULL. Example: with Qtde_Est 10, ValUnitProc_item 2.345 and
            ' ValDiferenca_Item 1, SubTotal is ROUND(23.45, 2) = 23.45 and MyVal is ROUND(24.45,
            ' 2) = 24.45. The description comes from InsumosGeral, or from Composicoes when no
            ' InsumosGeral row matches.
            strSQL.AppendLine(String.Format(" 
                            SELECT Tabela.*
                            FROM   (
                                        SELECT *,
                                                ROUND(((Qtde_Est * ValUnitProc_item) + ValDiferenca_Item), 2) AS MyVal,
                                                ROUND((Qtde_Est * ValUnitProc_item), 2) AS SubTotal
                                        FROM   (
                                                    SELECT Empresa_est,
                                                            NumProc_Est,
                                                            vwDadosProc.TipoProc_dproc AS TipoDoc_Proc,
                                                            Obra_Est,
                                                            NumCotProc_Item,
                                                            CodInsProc_Item,
                                                            Ins_Est,
                                                            QtdeProc_Item AS Qtde_Est,
                                                            ValUnitProc_item,
                                                            Status_Est,
                                                            ControlaEst_Est,
                                                            NumOC_Est,
                                                            G1G2_ins,
                                                            ISNULL(InsumosGeral.Descr_ins, Composicoes.Descr_comp) AS Descr_ins,
                                                            Itens_Proc.UnidProc_item,
                                                            crite_ins,
                                                            InsumosSGQ.Controlar_ins,
                                                            Codigo_Cger,
                                                            COALESCE(CAP.Desc_cger, 'CAP inexistente') AS Desc_Cger,
                                                            ValDiferenca_Item,
                                                            Codigo_cmf,
                                                            Desc_cmf,
                                                            CASE 
                                                                WHEN SaldoEst IS NULL THEN (QtdeProc_Item)
                                                                ELSE SaldoEst
                                                            END     AS QtdeSaldo,
                                                            CASE 
                                                                WHEN TotalEst IS NULL THEN (Itens_Proc.QtdeProc_Item * ValUnitProc_Item)
                                                                ELSE TotalEst
                                                            END     AS TotalSaldo,
                                                            CodForn_dproc AS CodForn_Proc,
                                                            nome_pes,
                                                            NumProc_PrVinc, 
                                                            NumProcVinc_PrVinc,
                                                            ISNULL(Frete_ProcPar, 0) Frete_ProcPar
                                                    FROM   FEstoque 
                                                            INNER JOIN (
                                                                SELECT
																	Dados_Proc.Empresa_proc AS Empresa_dproc
															   ,Dados_Proc.Obra_Proc AS Obra_dproc
															   ,Dados_Proc.Num_Proc AS NumProc_dproc
																	,Dados_Proc.CodForn_Proc AS CodForn_dproc
																	,Dados_Proc.NumCot_Proc AS NumCot_dproc
															   ,Dados_Proc.TipoDoc_Proc AS TipoProc_dproc
																FROM Dados_Proc WITH (NOLOCK)
																INNER JOIN Parc_Proc WITH (NOLOCK)
																	ON Parc_Proc.Empresa_Proc = Dados_Proc.Empresa_proc
																	AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_proc
																	AND Parc_Proc.Num_Proc = Dados_Proc.Num_proc
																INNER JOIN DadosProcParam WITH (NOLOCK)
																	ON Dados_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar
																	AND Dados_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar
																	AND Dados_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar
																 UNION SELECT
																	ContasPagas.Empresa_pag AS Empresa_dproc
															   ,ContasPagas.ObraProc_Pag AS Obra_dproc
															   ,ContasPagas.NumProc_Pag AS NumProc_dproc
																	,ContasPagas.CodForn_Pag AS CodForn_dproc
																	,ContasPagas.NumCot_Pag AS NumCot_dproc
															   ,ContasPagas.TipoProc_Pag AS TipoProc_dproc
																FROM ContasPagas WITH (NOLOCK)
																INNER JOIN DadosProcParam WITH (NOLOCK)
																	ON ContasPagas.Empresa_pag = DadosProcParam.Empresa_ProcPar
																	AND ContasPagas.ObraProc_Pag = DadosProcParam.Obra_ProcPar
																	AND ContasPagas.NumProc_Pag = DadosProcParam.NumProc_ProcPar
																WHERE (ContasPagas.Status_Pag = 1)
                                                            ) vwDadosProc
								                                ON vwDadosProc.Empresa_dproc = FEstoque.Empresa_est
								                                AND vwDadosProc.Obra_dproc = FEstoque.Obra_Est
								                                AND vwDadosProc.NumProc_dproc = FEstoque.NumProc_Est
                                                            INNER JOIN Itens_Proc
                                                                ON  Empresa_est = Empresa_item
                                                                AND NumProc_est = NumProc_item
                                                                AND Ins_est = CodInsProc_item
                                                                AND Obra_est = ObraProc_item
                                                            INNER JOIN DadosProcParam 
																ON DadosProcParam.Empresa_ProcPar = Empresa_item
															   AND DadosProcParam.Obra_ProcPar = ObraProc_Item
															   AND DadosProcParam.NumProc_ProcPar = NumProc_dproc
                                                  OUTER APPLY (SELECT TOP 1 NumProc_PrVinc, NumProcVinc_PrVinc  
                                                                 FROM ProcVinc AS pv 
                                                                WHERE PV.Empresa_PrVinc = vwDadosProc.Empresa_dproc
                                                                  And pv.Obra_PrVinc = vwDadosProc.Obra_dproc 
                                                                  And (pv.NumProcVinc_PrVinc = vwDadosProc.NumProc_dproc OR pv.NumProc_PrVinc = vwDadosProc.NumProc_dproc)   
                                                             GROUP BY NumProc_PrVinc, NumProcVinc_PrVinc ) AS ProcVinc 
                                                            LEFT JOIN Composicoes 
								                                ON Composicoes.Cod_comp = Itens_Proc.CodInsProc_Item
                                                            LEFT OUTER JOIN InsumosGeral
                                                                ON  Ins_est = Cod_ins
                                                            FULL OUTER JOIN InsumosSGQ
                                                                ON  Cod_ins = CodInsumo_ins
                                                            LEFT OUTER JOIN Cap
                                                                ON  CapInsProc_Item = Codigo_cger
                                                            LEFT JOIN CategoriasDeMovFin
                                                                ON  CategoriasDeMovFin.Codigo_cmf = Itens_Proc.CategMovFin_Item
                                                            LEFT JOIN Pessoas
                                                                ON  Pessoas.cod_pes = CodForn_dproc
                                                            LEFT JOIN (
                                                                    SELECT Empresa_ent,
                                                                            NumProc_ent,
                                                                            Ins_ent,
                                                                            Obra_ent,
                                                                            SUM(Itens_Proc.QtdeProc_Item - Qtde_ent) AS SaldoEst,
                                                                            SUM(
                                                                                ROUND(
                                                                                    (Itens_Proc.QtdeProc_Item * ValUnitProc_Item) -(Qtde_ent * ValUnitProc_Item),
                                                                                    2
                                                                                )
                                                                            ) AS TotalEst
                                                                    FROM   Entrada
                                                                            INNER JOIN Itens_Proc
                                                                                ON  Empresa_ent = Empresa_item
                                                                                AND NumProc_ent = NumProc_item
                                                                                AND Ins_ent = CodInsProc_item
                                                                                AND Obra_ent = ObraProc_item
                                                                    GROUP BY
                                                                            Empresa_ent,
                                                                            NumProc_ent,
                                                                            Ins_ent,
                                                                            Obra_ent
                                                                )  AS EntIns
                                                                ON  EntIns.Empresa_ent = Empresa_item
                                                                AND EntIns.NumProc_ent = NumProc_item
                                                                AND EntIns.Ins_ent = CodInsProc_item
                                                                AND EntIns.Obra_ent = ObraProc_item
                                                    INNER JOIN dbo.[fn_ListaChavesProcessos]({0}, ',') chaves 
													ON chaves.Empresa = Empresa_est 
													AND chaves.Obra = Obra_est 
													AND chaves.Processo = NumProc_Item
													AND chaves.OrdemCompra = NumOC_est 
													AND chaves.Cotacao = vwDadosProc.NumCot_dproc
                                                    AND Status_est = 1 
                                                    GROUP BY
                                                            Empresa_est,
                                                            NumProc_Est,
                                                            TipoProc_dproc,
                                                            Obra_Est,
                                                            NumCotProc_Item,
                                                            CodInsProc_item,
                                                            Ins_Est,
                                                            ValUnitProc_item,
                                                            Status_Est,
                                                            ControlaEst_Est,
                                                            NumOC_Est,
                                                            G1G2_ins,
                                                            Composicoes.Descr_comp,
                                                            InsumosGeral.Descr_ins,
                                                            Itens_Proc.UnidProc_item,
                                                            crite_ins,
                                                            InsumosSGQ.Controlar_ins,
                                                            Codigo_Cger,
                                                            Desc_Cger,
                                                            ValDiferenca_Item,
                                                            Codigo_cmf,
                                                            Desc_cmf,
                                                            QtdeProc_Item,
                                                            SaldoEst,
                                                            TotalEst,
                                                            CodForn_dproc,
                                                            nome_pes,
                                                            NumProc_PrVinc, 
                                                            NumProcVinc_PrVinc,
                                                            Frete_ProcPar
                                                ) AS Tabela
                                    ) AS Tabela
                            ORDER BY
                                Tabela.Obra_Est,
                                Tabela.NumProc_PrVinc ,
                                Tabela.NumProcVinc_PrVinc,
                                Tabela.NumProc_Est,
                                tabela.CodInsProc_Item   ", chave))


            ' The OUTER APPLY picks at most one ProcVinc pair in which the process appears on
            ' either side, leaving NULLs when there is none. The ORDER BY sorts on that pair right
            ' after the obra, so linked processes are listed next to each other.
            Return strSQL.ToString()
        Catch err As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Runs the same load as RetornarItensAcompanhar and exposes the repository's DefaultView as a
    ''' Recordset, for callers that bind to recordsets.
    ''' </summary>
    Public Function RetornarRSItensAcompanhar(chavesProcessos As String) As UAUADODB.Recordset
        Try
            Return RetornarItensAcompanhar(chavesProcessos).DefaultView
        Catch err As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Shared by every instance, this lock serializes the create-query-drop sequence. One call
    ''' therefore cannot drop fn_ListaChavesProcessos while another call in the same process is
    ''' still querying through it. It only covers callers inside this process.
    ''' </summary>
    Private Shared ReadOnly objLockFuncaoChaves As New Object()

    ''' <summary>
    ''' Creates the function, loads the query into a new Itens_Proc repository, then drops the
    ''' function in Finally. The function is thus removed even when the query fails, and the
    ''' exception is then rethrown to the caller.
    ''' </summary>
    Public Function RetornarItensAcompanhar(chavesProcessos As String) As Repositorio.Itens_Proc
        Dim objItensProc As New Repositorio.Itens_Proc()
        Dim objGerAcompEntrega = New GerAcompEntrega()

        Try
            ' Creation, query and drop all sit inside the lock. Moving any of them outside would
            ' let concurrent calls interleave on the single shared database function.
            SyncLock objLockFuncaoChaves
                Try
                    CriarFuncaoRetornoChavesDeProcessos()
                    ' This must follow the creation step, because the SQL references
                    ' fn_ListaChavesProcessos by name and fails if it is absent.
                    objItensProc.loadDefaultView(MontarConsultaItensAcompanhar(chavesProcessos))
                Finally
                    ' The drop runs even after a failure, so later callers do not meet a stale
                    ' function. The creation step also drops first, which covers the case where
                    ' this drop itself fails.
                    EliminarFuncaoRetornoChavesDeProcessos()
                End Try
            End SyncLock
            Return objItensProc
        Catch err As Exception
            Throw
        End Try
    End Function


#End Region


    ''' <summary>
    ''' Drops fn_ListaChavesProcessos if it exists as any kind of function: scalar, inline,
    ''' table-valued, or their CLR forms. It is harmless to call when the function is absent, and it
    ''' is used both before creation and after the query.
    ''' </summary>
    Private Sub EliminarFuncaoRetornoChavesDeProcessos()

        Dim objSqlClientEntity As New Talledex.UAU.DAL.SqlClientEntity()

        Try
            objSqlClientEntity.ExecuteSql("IF EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[fn_ListaChavesProcessos]') AND type in (N'FN', N'IF', N'TF', N'FS', N'FT'))
                                BEGIN
                                    DROP FUNCTION [dbo].[fn_ListaChavesProcessos]
                                END", Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Recreates the key-splitting function from scratch. The drop comes first because CREATE
    ''' FUNCTION fails when an object of that name already exists, for instance one left by an
    ''' earlier call that never reached its own drop.
    ''' </summary>
    Private Sub CriarFuncaoRetornoChavesDeProcessos()

        Dim objSqlClientEntity As New Talledex.UAU.DAL.SqlClientEntity()

        Try
            EliminarFuncaoRetornoChavesDeProcessos()

            ' The function strips all spaces, appends a trailing delimiter and walks the list.
            ' Each comma-separated entry is split on '|', and its first five parts become Empresa,
            ' Obra, Processo, OrdemCompra and Cotacao; extra parts are ignored. For
            ' '1|OB01|25|7|3,1|OB01|26|8|4' it returns two rows, (1, OB01, 25, 7, 3) and (1, OB01,
            ' 26, 8, 4). Parts are converted to the column types on insert, so a non-numeric part
            ' in a numeric position makes the query fail.
            objSqlClientEntity.ExecuteSql("CREATE FUNCTION [dbo].[fn_ListaChavesProcessos](@Lista NVARCHAR(MAX), @Delimitador NVARCHAR(1)) 
                                 RETURNS @Resultado TABLE ( 
                                         Empresa SMALLINT,
		                                 Obra VARCHAR(5),
		                                 Processo INT,
		                                 OrdemCompra INT,
		                                 Cotacao INT)
                                 AS 
                                 BEGIN  
                                 DECLARE @cont integer, @ListaAux NVARCHAR(MAX), @VALOR VARCHAR(8000), @Valor1 VARCHAR(8000),  @Valor2 VARCHAR(8000),  @Valor3 VARCHAR(8000),  @Valor4 VARCHAR(8000),  @Valor5 VARCHAR(8000); 
      
                                 SET @Lista = REPLACE(LTRIM(RTRIM(@Lista)), ' ', '') + @Delimitador;  
                                 SET @cont = 1;  
       
                                   WHILE CHARINDEX(@Delimitador, @Lista) > 0  
       
                                   BEGIN 
        
                                 SET @cont = 1;  
                                 SET @ListaAux = LEFT(@Lista, CHARINDEX(@Delimitador, @Lista) - 1) + '|'; 
        
                                     WHILE CHARINDEX('|', @ListaAux) > 0 
       
                                       BEGIN 
                                          SET @VALOR = LEFT(@ListaAux, CHARINDEX('|', @ListaAux) - 1); 
                                          IF @cont = 1 
                                             SET @Valor1 = REPLACE(@VALOR,' ',''); 
                                          ELSE IF @cont = 2 
                                             SET @Valor2 = REPLACE(@VALOR,' ',''); 
                                          ELSE IF @cont = 3 
                                             SET @Valor3 = REPLACE(@VALOR,' ',''); 
                                          ELSE IF @cont = 4 
                                             SET @Valor4 = REPLACE(@VALOR,' ',''); 
                                          ELSE IF @cont = 5 
                                             SET @Valor5 = REPLACE(@VALOR,' ',''); 
                                          SET @cont = @cont + 1;  
          
                                          SET @ListaAux = SUBSTRING(@ListaAux, CHARINDEX('|', @ListaAux) + 1, LEN(@ListaAux)); 
                                       END; 
          
                                       BEGIN 
                                          INSERT INTO @Resultado (Empresa, Obra, Processo, OrdemCompra, Cotacao) 
                                          SELECT 
                                                @Valor1 ,@Valor2, @Valor3, @Valor4, @Valor5; 
         
                                       END; 
                                           SET @Lista = SUBSTRING(@Lista, CHARINDEX(@Delimitador, @Lista) + 1, LEN(@Lista)); 
                                   END; 
                                   RETURN; 
                                END", Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Delegates to GerProcessoPagamento.AtualizarCodigoBarrasNoProcessoPgto for the given company,
    ''' obra and process. It passes a fixed 0 as the last argument and returns that call's result
    ''' unchanged.
    ''' </summary>
    Public Function AtualizarCodigoBarrasNoProcessoPgtoFornecedores(empresa As Short, obra As String, processo As Integer, codigoDeBarras As String) As Comp.ResultadoExecucao
        Dim objGerProcessoPagamento As New Comp.GerProcessoPagamento()

        Return objGerProcessoPagamento.AtualizarCodigoBarrasNoProcessoPgto(empresa, obra, processo, codigoDeBarras, 0)
    End Function
    ''' <summary>
    ''' Copies grid values into a new Itens_ProcInfo. Company, process and quotation numbers arrive
    ''' as Long and are narrowed with CType. CType throws OverflowException when a value lies
    ''' outside the Short or Integer range, for example a company number of 40000.
    ''' </summary>
    Public Function PreencheItens_ProcInfo(
     lngEmpresa As Long, strObra As String, lngNumProc As Long, strCodIns As String,
     lngNumCot As Long, dblQtde As Double, dblValUnit As Double, strCap As String,
     strUnid As String, dblValDif As Double, dblSubTotal As Double, dblTotal As Double) As Repositorio.Itens_ProcInfo

        Dim oInfoItens_Proc As New Repositorio.Itens_ProcInfo
        Try
            With oInfoItens_Proc
                .Empresa_item = CType(lngEmpresa, Short)
                .NumProc_Item = CType(lngNumProc, Integer)
                .ObraProc_Item = strObra
                .CodInsProc_Item = strCodIns
                .NumCotProc_Item = CType(lngNumCot, Integer)
                .QtdeProc_Item = dblQtde
                .ValUnitProc_Item = dblValUnit
                .CapInsProc_Item = strCap
                .UnidProc_Item = strUnid
                .ValDiferenca_Item = dblValDif
            End With
            Return oInfoItens_Proc
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds a filter object for central warehouse transfers. Every argument is optional, with -1
    ''' or an empty string meaning "not given". A property is set only for a positive number or a
    ''' non-empty string, so 0 is treated like an omitted value, and such properties keep the
    ''' defaults of TransfAlmoxCentralInfo.
    ''' </summary>
    Private Function RetornaInfoDestinoAlmoxCentral(
        Optional ByVal lngEmpSai As Long = -1,
        Optional lngNumSai As Long = -1,
        Optional ByVal lngEmpProc As Long = -1,
        Optional ByVal strObra As String = "",
        Optional ByVal lngNumProc As Long = -1,
        Optional ByVal strCodInsumo As String = ""
        ) As Repositorio.TransfAlmoxCentralInfo
        Dim infoTransfAlmoxCentral As Repositorio.TransfAlmoxCentralInfo
        Try
            infoTransfAlmoxCentral = New Repositorio.TransfAlmoxCentralInfo()
            With infoTransfAlmoxCentral
                If lngEmpSai > 0 Then
                    .EmpresaSai_ItemAlmC = CShort(lngEmpSai)
                End If
                If lngNumSai > 0 Then
                    .NumSai_ItemAlmC = CInt(lngNumSai)
                End If
                If lngEmpProc > 0 Then
                    .Empresa_ItemAlmC = CShort(lngEmpProc)
                End If
                If strObra <> "" Then
                    .ObraProc_ItemAlmC = strObra
                End If
                If lngNumProc > 0 Then
                    .NumProc_ItemAlmC = CInt(lngNumProc)
                End If
                If strCodInsumo <> "" Then
                    .CodInsProc_ItemAlmC = strCodInsumo
                End If
            End With
            Return infoTransfAlmoxCentral
        Catch err As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Classifies a tracked delivery against the item's total quantity. It returns 0 when less than
    ''' the total arrived, a partial delivery (4 of 10). It returns 1 when the total or more arrived
    ''' (10 of 10, or 12 of 10). The comparison is exact on Double values.
    ''' </summary>
    Private Function VerificaTipoAcompEntrega(qtdeTotalItem As Double, qtdeAcomp As Double) As Byte
        Try
            If qtdeAcomp < qtdeTotalItem Then
                Return 0
            Else
                Return 1
            End If
        Catch err As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Assembles the ItemAcompanhado for one tracking action, where tipoAcomp is the value from
    ''' VerificaTipoAcompEntrega. saldoQuantidadeItem defaults to 0. When the tracked quantity
    ''' equals it, the remaining balance is not followed up, whatever novaEntrega says.
    ''' </summary>
    Private Function PreencheObjItemAcompEntrega(tipoAcomp As Byte,
                                                 qtdeAcomp As Double,
                                                 novaEntrega As Boolean,
                                                 oInfoItens_proc As Repositorio.Itens_ProcInfo,
                                                 precoAcomp As Double,
                                                 Optional novaDataEntrega As String = "",
                                                 Optional saldoQuantidadeItem As Double = 0) As ItemAcompanhado
        Dim itemAcompEntrega As New ItemAcompanhado()
        Try
            With itemAcompEntrega
                ' For a partial delivery that opens a new delivery, the date is assigned here even
                ' when empty. The later check then overwrites it whenever a non-empty date was
                ' supplied, whatever the type.
                If tipoAcomp = 0 And novaEntrega Then
                    .NovaDataEntrega = novaDataEntrega
                End If
                .quantidadeAcompanhada = qtdeAcomp
                .ItensProcesso = oInfoItens_proc
                ' Example: with a balance of 6, tracking 6 sets AcompanhaRestante to False, while
                ' tracking 4 keeps the value of novaEntrega. With the default balance of 0, only a
                ' zero quantity forces False.
                .AcompanhaRestante = If(qtdeAcomp = saldoQuantidadeItem, False, novaEntrega)
                If novaDataEntrega <> "" Then
                    .NovaDataEntrega = novaDataEntrega
                End If
                ' Both branches store the tracked price, since the else branch runs only when it
                ' equals the item price. CStr formats the Double with the current culture, so
                ' readers of PrecoNovo must parse it the same way.
                If precoAcomp <> oInfoItens_proc.ValUnitProc_Item Then
                    .PrecoNovo = CStr(precoAcomp)
                Else
                    .PrecoNovo = CStr(oInfoItens_proc.ValUnitProc_Item)
                End If
            End With
            Return itemAcompEntrega
        Catch err As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The partial or full type is decided against the item's QtdeProc_Item before any change. Only
    ''' afterwards, and only when a positive balance was given, is the quantity on the attached item
    ''' replaced by that balance. Swapping these steps would change the type calculation.
    ''' </summary>
    Public Function RetornaItensAcompEntrega(oInfoItens_proc As Repositorio.Itens_ProcInfo, qtdeAcomp As Double, precoAcomp As Double, novaEntrega As Boolean, novaDataEntrega As String, Optional saldoQuantidadeItem As Double = 0) As ItemAcompanhado

        Dim objAcompEntrega As New ProcessoAcompanhamento()

        Try
            Dim tipoAcomp As Byte = VerificaTipoAcompEntrega(oInfoItens_proc.QtdeProc_Item, qtdeAcomp)
            Dim itemAcompEntrega As ItemAcompanhado = PreencheObjItemAcompEntrega(tipoAcomp, qtdeAcomp, novaEntrega, oInfoItens_proc, precoAcomp, novaDataEntrega, saldoQuantidadeItem)
            If saldoQuantidadeItem > 0 Then
                itemAcompEntrega.ItensProcesso.QtdeProc_Item = saldoQuantidadeItem
            End If
            Return itemAcompEntrega
        Catch err As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Reads the item's price from the purchase-order history, sorted by Num_IocH, so the row with
    ''' the lowest sequence number is the one returned. Text arguments have single quotes doubled
    ''' before being embedded in the SQL. Returns 0 when no history row exists.
    ''' </summary>
    Public Function RetornarPrecoOriginalHistItemOC(ByVal empresa As Short, ByVal obra As String, ByVal ordemCompra As Integer, ByVal insumo As String) As Double
        Dim objSqlClientEntity As New DAL.SqlClientEntity()

        Try
            Dim rsHistItensOrdemCompra As UAUADODB.Recordset = objSqlClientEntity.LoadSqlRecordset($"SELECT ioch.Preco_IocH 
                                          FROM ItensOrdemCompraHist AS ioch
                                         WHERE ioch.Empresa_IocH = {empresa}
                                           AND ioch.Obra_IocH = '{Replace(obra, "'", "''")}'
                                           AND ioch.NumeroOC_IocH = {ordemCompra}
                                           AND ioch.CodInsumo_IocH = '{Replace(insumo, "'", "''")}'
                                      ORDER BY ioch.Num_IocH", Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            ' RecordCount is used as a Boolean here, so any non-zero count reads the price field
            ' of the first row.
            If rsHistItensOrdemCompra.RecordCount Then
                Return rsHistItensOrdemCompra.Fields.Item("Preco_IocH").Value
            End If

            Return 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the ItensOrdemCompra row matching company, obra, purchase-order number and input code,
    ''' with all four conditions joined by AND, and returns its Qtde_Ioc. It returns 0 when nothing
    ''' matches. If several rows match, the quantity of the current row after loading is used.
    ''' </summary>
    Public Function RetornarQtdeOriginalItemOC(ByVal empresa As Short, ByVal obra As String, ByVal ordemCompra As Integer, ByVal insumo As String) As Double
        Dim objItensOrdemCompra As New Repositorio.ItensOrdemCompra
        Dim qtdeItemOrdemCompra As Double = 0

        Try
            With objItensOrdemCompra

                .Where.Empresa_Ioc.Value = empresa
                .Where.Obra_Ioc.Value = obra
                .Where.NumeroOC_Ioc.Value = ordemCompra
                .Where.CodInsumo_Ioc.Value = insumo

                .Query.Load("AND")
                If objItensOrdemCompra.RowCount > 0 Then
                    qtdeItemOrdemCompra = .Qtde_Ioc
                End If

            End With

            Return qtdeItemOrdemCompra

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the delivered quantity minus the cancelled quantity across the HistoricoEntrega rows
    ''' of the purchase-order item. For example, deliveries of 10 and 5 with 2 cancelled give 13.
    ''' ISNULL turns the NULL result over no matching rows into 0. Text arguments have single quotes
    ''' doubled before being embedded.
    ''' </summary>
    Public Function RetornaQtdeEntreguePorItemOC(ByVal empresa As Short, ByVal obra As String, ByVal ordemCompra As Integer, ByVal insumo As String) As Double

        Dim objHistoricoEntrega As New Repositorio.HistoricoEntrega

        Try

            With objHistoricoEntrega

                .LoadFromSqlRepository($"SELECT ISNULL((SUM(Hist.Qtde_Hen) - SUM(Hist.QtdeCancelada_Hen)),0) As QtdeEntreg FROM HistoricoEntrega Hist
                                                 WHERE Hist.Empresa_Hen = {empresa}
                                                   AND Hist.Obra_Hen = '{Replace(obra, "'", "''")}'
                                                   AND Hist.NumOC_Hen = {ordemCompra}
                                                   AND Hist.NumIns_Hen = '{Replace(insumo, "'", "''")}'
                                                ", Nothing)

                ' The aggregate query produces a row even when no history matches. The final 0
                ' covers only a result with no rows at all.
                If objHistoricoEntrega.RowCount > 0 Then
                    Return .GetColumn("QtdeEntreg")
                End If
                Return 0
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function


End Class
