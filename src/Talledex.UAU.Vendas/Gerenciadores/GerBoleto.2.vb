' Validates, saves, loads, serializes and releases lists of boleto business objects, and offers a
' few related database and file-format helpers. Validation collects messages in the shared
' _inconsistencias field, each group under its own heading, and the result is True only when the
' field ends up empty; the list of users to check comes from MontarChaveComTodosUsuariosDoBoleto.
' ConsultarBoletos runs the two Carregar queries on the same comma-separated sales list and fills
' one DataSet with two tables, which a translator turns back into boletos. The remaining helpers
' compute the next remittance number, insert, query and update split-history rows, and build a
' fixed-width header record for an automatic-debit file.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Comp.Boletos
Imports UAUADODB
Imports Talledex.UAU.DAL

Namespace Gerenciadores

    Partial Public Class GerBoleto

        ''' <summary>
        ''' Walks every parcel of every boleto and collects the registering user, plus the altering
        ''' user when it is not Nothing. Distinct then leaves each name once, keeping first-seen
        ''' order. For example, parcels with users (A), (B, A) and (A) give {A, B}. An empty boleto
        ''' list gives an empty result. The list is passed ByRef but is never reassigned here.
        ''' </summary>
        Public Function MontarChaveComTodosUsuariosDoBoleto(ByRef boletos As List(Of ObjetosDeNegocio.Boleto.Boleto)) As List(Of String)
            Try
                Dim chaves As New List(Of String)
                For Each boletoAtual As ObjetosDeNegocio.Boleto.Boleto In boletos
                    For Each parcelaBoleto As ObjetosDeNegocio.Boleto.ParcelaBoleto In boletoAtual.ParcelasBoleto
                        chaves.Add(parcelaBoleto.UsuarioCadastro)
                        If parcelaBoleto.UsuarioAlteracao IsNot Nothing Then
                            chaves.Add(parcelaBoleto.UsuarioAlteracao)
                        End If
                    Next
                Next

                Return chaves.Distinct.ToList
            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its original stack trace.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds _inconsistencias from scratch and runs four list-wide checks: free keys,
        ''' existing users, duplicates and membership in an off-line range. It then runs each
        ''' boleto's own check. Every non-empty result is appended under a "- " heading, so the
        ''' messages stay readable as one block. Returns True only if no check reported anything.
        ''' The messages stay in the field after the method returns.
        ''' </summary>
        Public Function ValidarListaDeBoletos(ByVal boletos As List(Of ObjetosDeNegocio.Boleto.Boleto)) As Boolean
            Dim usuarios As List(Of String)
            Dim validacao As New Validacoes.ValidacoesGerais
            Dim listaDeInconsistencias As List(Of String)
            Dim faixasDeBoletosOffLine As New List(Of FaixaDeBoletosOffLine)
            ' Taken before the Try so the Catch block can reach the thread's transaction manager
            ' and roll it back.
            Dim transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr
            Try
                ' Cleared on every call, so messages from an earlier validation never affect this
                ' result.
                _inconsistencias = New List(Of String)

                'Validar se chaves de contas a receber estão livres
                listaDeInconsistencias = ChavesDosBoletoEstaoLivres(boletos)
                If (listaDeInconsistencias.Count > 0) Then
                    ' A blank line is inserted only before the second and later sections, so the
                    ' first heading is always the first line.
                    If _inconsistencias.Count > 0 Then
                        _inconsistencias.Add(String.Empty)
                    End If
                    _inconsistencias.Add("- Inconsistências de chaves no arquivo de boletos:")
                    _inconsistencias.AddRange(listaDeInconsistencias)
                End If

                'Validar se todos os usuários da chave de contas a receber existem
                listaDeInconsistencias = New List(Of String)
                ' The distinct user names of all parcels are checked in one call rather than once
                ' per parcel.
                usuarios = MontarChaveComTodosUsuariosDoBoleto(boletos)
                listaDeInconsistencias = validacao.VerificarTodosUsuariosDaChave(usuarios)
                If (listaDeInconsistencias.Count > 0) Then
                    If _inconsistencias.Count > 0 Then
                        _inconsistencias.Add(String.Empty)
                    End If
                    _inconsistencias.Add("- Inconsistências de usuários no arquivo de boletos:")
                    _inconsistencias.AddRange(listaDeInconsistencias)
                End If


                listaDeInconsistencias = New List(Of String)
                listaDeInconsistencias = ExisteBoletosDuplicado(boletos)
                If (listaDeInconsistencias.Count > 0) Then
                    If _inconsistencias.Count > 0 Then
                        _inconsistencias.Add(String.Empty)
                    End If
                    _inconsistencias.Add("- Inconsistências de duplicidade no arquivo de boletos:")
                    _inconsistencias.AddRange(listaDeInconsistencias)
                End If

                listaDeInconsistencias = New List(Of String)
                ' The range detail data is turned into FaixaDeBoletosOffLine objects first,
                ' because the membership check takes those objects and not the raw data.
                faixasDeBoletosOffLine = PreencherDominioFaixasOffLine(ObterDadosFaixaBoletoOffDetalhe)
                listaDeInconsistencias = TodosBoletosPertencemAUmaFaixaOffLine(boletos, faixasDeBoletosOffLine)
                If (listaDeInconsistencias.Count > 0) Then
                    If _inconsistencias.Count > 0 Then
                        _inconsistencias.Add(String.Empty)
                    End If
                    _inconsistencias.Add("- Boletos que não pertencem a uma faixa de boletos off line e não podem ser importados:")
                    _inconsistencias.AddRange(listaDeInconsistencias)
                End If

                ' Only boletos whose EstaValido is False contribute, and only when their own
                ' Inconsistencias list has entries. Each heading names the boleto by Empresa,
                ' Banco and SeuNumero.
                For Each boletoAtual As ObjetosDeNegocio.Boleto.Boleto In boletos

                    listaDeInconsistencias = New List(Of String)
                    If Not boletoAtual.EstaValido Then
                        listaDeInconsistencias = boletoAtual.Inconsistencias
                        If listaDeInconsistencias.Count > 0 Then
                            If _inconsistencias.Count > 0 Then
                                _inconsistencias.Add(String.Empty)
                            End If
                            _inconsistencias.Add("- Boleto Inconsistente (Empresa " & boletoAtual.Empresa & " Banco " & boletoAtual.Banco & ", Seu Numero " & boletoAtual.SeuNumero & "):")
                            _inconsistencias.AddRange(listaDeInconsistencias)
                        End If
                    End If

                Next

                If _inconsistencias.Count = 0 Then
                    Return True
                End If

                Return False
            Catch ex As Exception
                ' Any exception during validation rolls back the thread's transaction before being
                ' rethrown to the caller.
                transaction.RollbackTransaction()
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Saves the boletos one at a time, in list order, through each boleto's Salvar. If one
        ''' fails, the exception propagates: later boletos are not attempted, and nothing here
        ''' undoes those already saved. Returns True only when every boleto has been saved.
        ''' </summary>
        Public Function GravarListaDeBoletos(ByVal boletos As List(Of ObjetosDeNegocio.Boleto.Boleto)) As Boolean
            Dim retorno As Boolean = False
            Try
                For Each boletoAtual As ObjetosDeNegocio.Boleto.Boleto In boletos
                    boletoAtual.Salvar()
                Next

                retorno = True
                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The same chavesDasVendas string feeds both queries. The boleto rows go into a table
        ''' named "Boleto" and the parcel rows into "RecebAuto" of a single DataSet, which is then
        ''' passed whole to TraduzDataSetEmBoletos.
        ''' </summary>
        Public Function ConsultarBoletos(ByVal chavesDasVendas As String) As List(Of ObjetosDeNegocio.Boleto.Boleto)
            Dim boletoNovo As New ObjetosDeNegocio.Boleto.Boleto
            Dim listaDeBoletos As New List(Of ObjetosDeNegocio.Boleto.Boleto)
            Try
                Dim dadosDosBoletos As Data.DataSet
                Dim tradutora As New Utilitarios.Tradutora

                dadosDosBoletos = New Data.DataSet


                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dadosDosBoletos, CarregarBoletosDasVendas(chavesDasVendas), "Boleto")
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dadosDosBoletos, CarregarParcelasDosBoletosDasVendas(chavesDasVendas), "RecebAuto")

                Return tradutora.TraduzDataSetEmBoletos(dadosDosBoletos)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row per boleto of the listed sales, with the customer's CPF/CNPJ taken from
        ''' Pessoas. Generation and change dates are converted with style 126 into ISO 8601 text.
        ''' BoletoParcial and RegistroOnLine become the strings '0'/'1', and EnviaPorEmail becomes
        ''' 0/1. StatusDaCarteira_Bol is always returned as the constant 0.
        ''' </summary>
        Public Function CarregarBoletosDasVendas(ByVal chavesDasVendas As String) As Recordset
            Dim repositorioBoleto As New Repositorio.Boleto
            Dim strSQL As New System.Text.StringBuilder
            Try
                strSQL.AppendLine(" SELECT Boleto.Banco_Bol, Boleto.SeuNum_Bol, Boleto.DataEmis_Bol, CONVERT(VARCHAR, Boleto.DataGera_Bol, 126) AS DataGera_Bol, Boleto.NumArq_Bol, Boleto.LocalPgto_Bol, Boleto.NumDoc_Bol, Boleto.Aceite_Bol, Boleto.Especie_Bol, Boleto.Carteira_Bol, Boleto.EspecieDoc_Bol, Boleto.AgCodCed_Bol, Boleto.NossoNum_Bol, Boleto.ValDesconto_Bol, Boleto.ValDeducao_Bol, Boleto.ValAcrescimo_Bol, Boleto.ValCobrado_Bol, Boleto.ValDoc_Bol, Boleto.Instrucao_Bol, Boleto.InstrucaoImp_bol, Boleto.CampoLivre_Bol, Boleto.DataCorrecao_Bol, Boleto.UsoBanco_Bol, Boleto.ClienteVen_Bol, Pessoas.cpf_pes AS CpfCnpjCliente_Bol, Boleto.DataVenc_bol, Boleto.ValDiaAtraso_Bol, Boleto.ValMoraMulta_Bol, Boleto.ValMultaAtraso_Bol, Boleto.Empresa_bol, Boleto.ContaBanco_bol, CASE WHEN Boleto.BoletoParcial_bol = 0  THEN '0' ELSE '1' END AS BoletoParcial_bol, Boleto.LinhaDigitavel_Bol, CONVERT(VARCHAR, Boleto.DataAlt_Bol, 126) AS DataAlt_Bol, Boleto.CedenteRemessa_bol, CASE WHEN Boleto.EnviaPorEmail_Bol = 0 THEN 0 ELSE 1 END  AS EnviaPorEmail_Bol, Boleto.DataEnvioPorEmail_bol, Boleto.DataReenvioPorEmail_bol, RecebAuto.Agrupado_Rea AS Agrupado_Bol, 0 AS StatusDaCarteira_Bol, Boleto.Origem_bol, Boleto.NumPcb_bol, Boleto.Agencia_bol, Boleto.Convenio_bol, Boleto.TipoInsc_bol, Boleto.CGC_bol, Boleto.TipoCobranca_bol")
                strSQL.AppendLine(", CASE WHEN Boleto.RegistroOnLine_Bol = 0  THEN '0' ELSE '1' END AS RegistroOnLine_Bol, BoletoConfirmado.StatusBanco_Bol")
                strSQL.AppendLine(" FROM   Boleto ")
                ' For each bank and SeuNum pair this picks the highest Num_Bol in
                ' BoletoConfirmado. The pair is then joined back to BoletoConfirmado, so only the
                ' latest confirmation's StatusBanco_Bol is seen. For example, confirmations 1, 2
                ' and 3 yield only row 3's status.
                strSQL.AppendLine(" LEFT JOIN (")
                strSQL.AppendLine("            SELECT BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol, MAX(BoletoConfirmado.Num_Bol) AS Num_Bol")
                strSQL.AppendLine("            FROM   BoletoConfirmado")
                strSQL.AppendLine("            GROUP BY BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol")
                strSQL.AppendLine("           ) AS UltimoBoleto")
                strSQL.AppendLine("    ON  UltimoBoleto.Banco_Bol  = Boleto.Banco_Bol")
                strSQL.AppendLine("    AND UltimoBoleto.SeuNum_Bol = Boleto.SeuNum_Bol")
                strSQL.AppendLine(" LEFT JOIN   BoletoConfirmado")
                strSQL.AppendLine("    ON  BoletoConfirmado.Banco_Bol  = UltimoBoleto.Banco_Bol")
                strSQL.AppendLine("    AND BoletoConfirmado.SeuNum_Bol = UltimoBoleto.SeuNum_Bol")
                strSQL.AppendLine("    AND BoletoConfirmado.Num_Bol    = UltimoBoleto.Num_Bol ")
                ' DISTINCT over SeuNum, Banco and Agrupado keeps a boleto that covers several
                ' parcels of the listed sales to one row. A boleto whose parcels carry different
                ' Agrupado values still appears once per value.
                strSQL.AppendLine(" INNER JOIN (")
                strSQL.AppendLine("             SELECT DISTINCT RecebAuto.SeuNum_Rea, RecebAuto.Banco_Rea, RecebAuto.Agrupado_Rea")
                strSQL.AppendLine("             FROM   RecebAuto")
                ' Fn_ListEmpObrNum splits the comma-separated list into Empresa, Obra and Numero
                ' rows. Single quotes are doubled so the value stays inside the SQL literal.
                ' AppendFormat adds no line break, so the next fragment follows on the same line,
                ' separated only by its leading spaces.
                strSQL.AppendFormat("             INNER JOIN Fn_ListEmpObrNum ('{0}', ',' ) AS EmpresaObraVenda ", Replace(chavesDasVendas, "'", "''"))
                strSQL.AppendLine("                ON  RecebAuto.Empresa_rea    = EmpresaObraVenda.Empresa")
                strSQL.AppendLine("                AND RecebAuto.ObraPrc_Rea    = EmpresaObraVenda.Obra")
                strSQL.AppendLine("                AND RecebAuto.NumVendPrc_Rea = EmpresaObraVenda.Numero")
                strSQL.AppendLine("            ) AS RecebAuto")
                strSQL.AppendLine("    ON  Boleto.SeuNum_Bol = RecebAuto.SeuNum_Rea")
                strSQL.AppendLine("    AND Boleto.Banco_Bol = RecebAuto.Banco_Rea")
                strSQL.AppendLine(" INNER JOIN   Pessoas")
                strSQL.AppendLine("    ON  Pessoas.cod_pes = Boleto.ClienteVen_Bol")
                ' Both filters apply after the joins. Because the status comes from a LEFT JOIN, a
                ' boleto with no BoletoConfirmado row has a NULL status and fails the IN test, so
                ' it is not returned.
                strSQL.AppendLine(" WHERE  Boleto.Banco_Bol IN (1,104,237,341,353)")
                strSQL.AppendLine("    AND BoletoConfirmado.StatusBanco_Bol IN (0,6)")


                ' The SQL is executed through the repository's BusinessEntity base, which returns
                ' the ADODB recordset directly.
                Return DirectCast(repositorioBoleto, DAL.BusinessEntity).LoadSqlRecordset(strSQL.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one row per RecebAuto parcel of the listed sales that has a matching Boleto row.
        ''' The registering and altering users are read from that parcel's latest
        ''' RecebAutoConfirmado row, not from RecebAuto.
        ''' </summary>
        Public Function CarregarParcelasDosBoletosDasVendas(ByVal chavesDasVendas As String) As Recordset
            Dim repositorioRecebAuto As New Repositorio.RecebAuto
            Dim strSQL As New System.Text.StringBuilder
            Try
                strSQL.AppendLine(" SELECT RecebAuto.Banco_Rea, RecebAuto.SeuNum_Rea, RecebAuto.Empresa_Rea, RecebAuto.ObraPrc_Rea, RecebAuto.NumVendPrc_Rea, RecebAuto.NumParcPrc_Rea, RecebAuto.NumParcGerPrc_Rea, RecebAuto.TipoPrc_Rea, RecebAuto.ValorPar_Rea, RecebAuto.ComRes_Rea, RecebAuto.ValRes_Rea, RecebAuto.Antecipado_Rea, RecebAuto.ValDesc_Rea, RecebAuto.ValRecebido_Rea, RecebAuto.ValDescontoCondicional_Rea, RecebAutoConfirmado.UsrCad_Rea, RecebAutoConfirmado.UsrAlt_Rea, RecebAuto.Agrupado_Rea, RecebAuto.StatusCarteira_Rea, RecebAuto.DataLimiteDescCond_Rea ")
                strSQL.AppendLine(" FROM   RecebAuto")
                ' Same list expansion and quote doubling as in the boleto query.
                strSQL.AppendFormat(" INNER JOIN Fn_ListEmpObrNum ('{0}', ',' ) AS EmpresaObraVenda ", Replace(chavesDasVendas, "'", "''"))
                strSQL.AppendLine("     ON  RecebAuto.Empresa_Rea    = EmpresaObraVenda.Empresa ")
                strSQL.AppendLine("     AND RecebAuto.ObraPrc_Rea    = EmpresaObraVenda.Obra ")
                strSQL.AppendLine("     AND RecebAuto.NumVendPrc_Rea = EmpresaObraVenda.Numero ")
                strSQL.AppendLine(" INNER JOIN   Boleto")
                strSQL.AppendLine("    ON  Boleto.SeuNum_Bol = RecebAuto.SeuNum_Rea")
                strSQL.AppendLine("    AND Boleto.Banco_Bol  = RecebAuto.Banco_Rea")
                ' Groups RecebAutoConfirmado by the eight parcel key columns and takes
                ' MAX(NumBol_Rea). It then joins back on those columns plus NumBol_Rea to reach
                ' the latest confirmation of each parcel. A parcel that was never confirmed still
                ' appears, with NULL UsrCad_Rea and UsrAlt_Rea.
                strSQL.AppendLine(" LEFT JOIN (                                                                      ")
                strSQL.AppendLine("             SELECT RecebAutoConfirmado.Banco_Rea                                 ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.SeuNum_Rea                                ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.Empresa_Rea                               ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.ObraPrc_Rea                               ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.NumVendPrc_Rea                            ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.NumParcPrc_Rea                            ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.NumParcGerPrc_Rea                         ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.TipoPrc_Rea                               ")
                strSQL.AppendLine("                  , MAX(RecebAutoConfirmado.NumBol_Rea) AS NumBol_Rea             ")
                strSQL.AppendLine("             FROM   RecebAutoConfirmado	                                          ")
                strSQL.AppendLine("             GROUP BY RecebAutoConfirmado.Banco_Rea                               ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.SeuNum_Rea                                ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.Empresa_Rea                               ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.ObraPrc_Rea                               ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.NumVendPrc_Rea                            ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.NumParcPrc_Rea                            ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.NumParcGerPrc_Rea                         ")
                strSQL.AppendLine("                  , RecebAutoConfirmado.TipoPrc_Rea                               ")
                strSQL.AppendLine(" 	      )  UltimoRecebAuto                                                      ")
                strSQL.AppendLine("    ON  UltimoRecebAuto.Banco_Rea         = RecebAuto.Banco_Rea                   ")
                strSQL.AppendLine("    AND UltimoRecebAuto.SeuNum_Rea        = RecebAuto.SeuNum_Rea                  ")
                strSQL.AppendLine("    AND UltimoRecebAuto.Empresa_rea       = RecebAuto.Empresa_rea                 ")
                strSQL.AppendLine("    AND UltimoRecebAuto.ObraPrc_Rea       = RecebAuto.ObraPrc_Rea                 ")
                strSQL.AppendLine("    AND UltimoRecebAuto.NumVendPrc_Rea    = RecebAuto.NumVendPrc_Rea              ")
                strSQL.AppendLine("    AND UltimoRecebAuto.NumParcPrc_Rea    = RecebAuto.NumParcPrc_Rea              ")
                strSQL.AppendLine("    AND UltimoRecebAuto.NumParcGerPrc_Rea = RecebAuto.NumParcGerPrc_Rea           ")
                strSQL.AppendLine("    AND UltimoRecebAuto.TipoPrc_Rea       = RecebAuto.TipoPrc_Rea                 ")
                strSQL.AppendLine(" LEFT JOIN RecebAutoConfirmado                                                    ")
                strSQL.AppendLine("    ON  UltimoRecebAuto.Banco_Rea         = RecebAutoConfirmado.Banco_Rea         ")
                strSQL.AppendLine("    AND UltimoRecebAuto.SeuNum_Rea        = RecebAutoConfirmado.SeuNum_Rea        ")
                strSQL.AppendLine("    AND UltimoRecebAuto.Empresa_rea       = RecebAutoConfirmado.Empresa_rea       ")
                strSQL.AppendLine("    AND UltimoRecebAuto.ObraPrc_Rea       = RecebAutoConfirmado.ObraPrc_Rea       ")
                strSQL.AppendLine("    AND UltimoRecebAuto.NumVendPrc_Rea    = RecebAutoConfirmado.NumVendPrc_Rea    ")
                strSQL.AppendLine("    AND UltimoRecebAuto.NumParcPrc_Rea    = RecebAutoConfirmado.NumParcPrc_Rea    ")
                strSQL.AppendLine("    AND UltimoRecebAuto.NumParcGerPrc_Rea = RecebAutoConfirmado.NumParcGerPrc_Rea ")
                strSQL.AppendLine("    AND UltimoRecebAuto.TipoPrc_Rea       = RecebAutoConfirmado.TipoPrc_Rea       ")
                strSQL.AppendLine("    AND UltimoRecebAuto.NumBol_Rea        = RecebAutoConfirmado.NumBol_Rea        ")
                ' Uses the same bank-code list as the boleto query. Unlike that query, no
                ' bank-status filter is applied here.
                strSQL.AppendLine(" WHERE RecebAuto.Banco_Rea IN (1,104,237,341,353)")


                Return DirectCast(repositorioRecebAuto, DAL.BusinessEntity).LoadSqlRecordset(strSQL.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Wraps the list in a Boletos container, because the serializer works on that container
        ''' type. The resulting string is then parsed into an XmlDocument. LoadXml throws if the
        ''' serializer output is not well-formed XML.
        ''' </summary>
        Public Function GerarXMLBoletos(ByVal listaDeBoletos As List(Of ObjetosDeNegocio.Boleto.Boleto)) As Xml.XmlDocument
            Try
                Dim serial As Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador = New Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador
                Dim conjuntoDeBoletos As New ObjetosDeNegocio.Boleto.Boletos
                Dim documentoXml As New Xml.XmlDocument

                conjuntoDeBoletos.Boleto.AddRange(listaDeBoletos)

                ' An empty prefix and an empty namespace are registered with the serializer before
                ' serializing.
                serial.NameSpaceSerializarAdd("", "")
                documentoXml.LoadXml(serial.Serializar(conjuntoDeBoletos))

                Return documentoXml
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reads MAX(NumArq_Bol) from BoletoConfirmado for the given bank and billing type, and
        ''' returns that value plus one. For example, a stored maximum of 57 gives 58. When there
        ''' are no matching rows, the result is 1.
        ''' </summary>
        Public Function GeraProximoNumeroDeRemessa(ByVal codigoBanco As Short, ByVal tipoCobranca As Short) As Integer
            Dim ultimoNumero As Integer = 0
            Dim repositorioBoletoConfirmado As New Repositorio.BoletoConfirmado
            Try
                With repositorioBoletoConfirmado
                    .Query.AddResultColumn("MAX(NumArq_Bol)", "ultimoNumero")
                    .Where.Banco_Bol.Value = codigoBanco
                    .Where.TipoCobranca_bol.Value = tipoCobranca
                    .Query.Load()
                End With
                ' MAX over zero matching rows still returns one row, holding NULL. The DBNull test
                ' catches that case and leaves ultimoNumero at 0.
                If repositorioBoletoConfirmado.RowCount > 0 AndAlso repositorioBoletoConfirmado.DefaultView.Fields("ultimoNumero").Value IsNot DBNull.Value Then
                    ultimoNumero = CInt(repositorioBoletoConfirmado.DefaultView.Fields("ultimoNumero").Value)
                End If
                Return ultimoNumero + 1
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Passes all arguments unchanged to the component-level GerBoleto. The Using block
        ''' disposes that instance once the insert returns or throws.
        ''' </summary>
        Public Sub InserirHistoricoDeRateio(ByVal codigoPessoa As Integer, ByVal seuNumero As String, ByVal numeroBoleto As Integer, ByVal banco As Short, ByVal agencia As String, ByVal conta As String, ByVal tipoRateio As Short, ByVal valor As Double, ByVal valorLiquido As Double)
            Dim historicoDeRateioInfo As New Repositorio.BoletoConfirmadoSplitInfo
            Dim historicoDeRateio As New Repositorio.BoletoConfirmadoSplit
            Try
                ' The Global prefix is needed because, inside this class, an unqualified GerBoleto
                ' would resolve to this class itself.
                Using gerenciadorDeBoletos As New Global.Talledex.UAU.Comp.Boletos.GerBoleto
                    gerenciadorDeBoletos.InserirHistoricoDeRateio(codigoPessoa, seuNumero, numeroBoleto, banco, agencia, conta, tipoRateio, valor, valorLiquido)
                End Using
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Returns the split rows of one boleto confirmation, identified by bank, SeuNumero and
        ''' boleto number. CodPes_bcs is matched against both Pessoas and Empresas, and COALESCE
        ''' shows the person's name or, failing that, the company description. The CASE maps
        ''' TipoRateio 0 to 0 and both 1 and 2 to 1. Because it has no ELSE, any other type comes
        ''' back as NULL.
        ''' </summary>
        Public Function ConsultarHistoricoDeRateioDoBoleto(ByVal banco As Short, ByVal seuNumero As String, ByVal numeroBoleto As Integer) As Recordset
            Dim historicoDeRateio As New Repositorio.BoletoConfirmadoSplit
            Dim strSQL As New Text.StringBuilder
            Try
                With strSQL
                    .Append("SELECT CodPes_bcs, COALESCE(nome_pes,Desc_emp) AS nome_pes, TipoRateio_bcs, Agencia_bcs, Conta_bcs, ")
                    .Append("       CASE TipoRateio_bcs ")
                    .Append("			WHEN 0 THEN 0 ")
                    .Append("			WHEN 1 THEN 1 ")
                    .Append("			WHEN 2 THEN 1 ")
                    .Append("	   END AS TipoValorRateio_bcs, ")
                    .Append("	   Valor_bcs, ValorLiquido_bcs, Ocorrencia_bcs, DataCredito_bcs, ValorCredito_bcs ")
                    .Append(" FROM BoletoConfirmadoSplit ")
                    .Append("  LEFT JOIN Pessoas ON Pessoas.cod_pes = BoletoConfirmadoSplit.CodPes_bcs ")
                    .Append("  LEFT JOIN Empresas ON Empresas.Codigo_emp = BoletoConfirmadoSplit.CodPes_bcs ")
                    ' Long.Parse throws FormatException for a non-numeric seuNumero. The number is
                    ' written unquoted, so "000123" is compared as 123.
                    .AppendFormat(" WHERE SeuNum_bcs = {0} ", Long.Parse(seuNumero))
                    .AppendFormat("   AND Banco_bcs = {0} ", banco)
                    .AppendFormat("   AND NumBol_bcs = {0} ", numeroBoleto)
                End With
                Return DirectCast(historicoDeRateio, DAL.BusinessEntity).ExecuteSql(strSQL.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sets occurrence, credit date and credited amount on the split rows for a bank, SeuNumero
        ''' and account, limited to the highest boleto number that has that account. The ocorrencia
        ''' and dataCredito values are inserted exactly as given, without quotes. Any quoting a text
        ''' or date value needs therefore has to be included in the argument itself.
        ''' </summary>
        Public Sub AtualizarHistoricoDeRateioDoBoleto(ByVal banco As Short, ByVal seuNumero As String, ByVal agencia As String, ByVal conta As String, ByVal valorCredito As Double, ByVal dataCredito As String, ByVal ocorrencia As String)
            Dim historicoDeRateio As New Repositorio.BoletoConfirmadoSplit
            Dim strSQL As New Text.StringBuilder
            Try
                With strSQL
                    .Append("UPDATE BoletoConfirmadoSplit ")
                    .AppendFormat("SET    Ocorrencia_bcs       = {0}, ", ocorrencia)
                    .AppendFormat("       DataCredito_bcs      = {0}, ", dataCredito)
                    ' Str always writes a period as the decimal separator, whatever the culture,
                    ' and puts a leading space before positive numbers. For example, 1234.5
                    ' becomes " 1234.5".
                    .AppendFormat("       ValorCredito_bcs     = {0} ", Str(valorCredito))
                    ' The subquery finds the latest NumBol_bcs for this SeuNumero, bank and
                    ' account. The outer conditions repeat those filters because NumBol_bcs on its
                    ' own could also match rows of other boletos.
                    .Append("WHERE  NumBol_bcs           = ( ")
                    .Append("           SELECT MAX(NumBol_bcs) ")
                    .Append("           FROM   BoletoConfirmadoSplit ")
                    .AppendFormat("           WHERE  BoletoConfirmadoSplit.SeuNum_bcs = {0} ", Long.Parse(seuNumero))
                    .AppendFormat("                  AND BoletoConfirmadoSplit.Banco_bcs = {0} ", banco)
                    .AppendFormat("                  AND BoletoConfirmadoSplit.Conta_bcs = '{0}' ", Replace(conta, "'", "''"))
                    .Append("       ) ")
                    .AppendFormat("       AND BoletoConfirmadoSplit.SeuNum_bcs = {0} ", Long.Parse(seuNumero))
                    .AppendFormat("       AND BoletoConfirmadoSplit.Banco_bcs = {0}", banco)
                    .AppendFormat("       AND BoletoConfirmadoSplit.Conta_bcs = '{0}' ", Replace(conta, "'", "''"))
                End With
                DirectCast(historicoDeRateio, DAL.BusinessEntity).ExecuteSql(strSQL.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Disposes every boleto and then empties the list. The caller's own list object is
        ''' cleared, since the same reference is passed in. A first full collection runs, then
        ''' pending finalizers are waited on, then a second collection reclaims objects freed by
        ''' those finalizers. If a Dispose throws, the list is not cleared.
        ''' </summary>
        Public Function LimparListaDeBoletoDaMemoria(ByVal listaDeBoletos As List(Of ObjetosDeNegocio.Boleto.Boleto)) As Boolean
            Try

                For Each boletoAtual As ObjetosDeNegocio.Boleto.Boleto In listaDeBoletos
                    boletoAtual.Dispose()
                Next

                listaDeBoletos.Clear()

                GC.Collect()
                GC.WaitForPendingFinalizers()
                GC.Collect()

                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds a 150-character header record, field by field in position order. Convenio and
        ''' company name are cut or right-padded to exactly 20 characters and upper-cased. For
        ''' example, "abc" becomes "ABC" followed by 17 spaces. The date is today's date as
        ''' yyyyMMdd. The sequence number is zero-padded to 6 digits, so 42 becomes "000042"; a
        ''' number above 999999 would produce more digits and lengthen the record.
        ''' </summary>
        Public Function RegistroHeaderBancoDoBrasilDebitoAutomatico(ByVal convenio As String, _
                                                                    ByVal nomeEmpresa As String, _
                                                                    ByVal numeroSequencial As Integer, _
                                                                    ByVal arquivoEmTeste As Boolean) As String
            Dim retorno As String = String.Empty
            Dim parteInteira As String = String.Empty

            Try

                'Posição 001 - Código do Registro
                retorno = "A"

                'Posição 002 - Código de Remessa
                retorno &= "1"

                'Posições 003 a 022 - Código do Convênio
                If convenio.Length > 20 Then
                    parteInteira = convenio.Substring(0, 20)
                Else
                    parteInteira = convenio.PadRight(20)
                End If
                ' ToUpper uses the current culture's casing rules.
                retorno &= parteInteira.ToUpper

                'Posições 023 a 042 - Nome da Empresa
                If nomeEmpresa.Length > 20 Then
                    parteInteira = nomeEmpresa.Substring(0, 20)
                Else
                    parteInteira = nomeEmpresa.PadRight(20)
                End If
                retorno &= parteInteira.ToUpper

                'Posições 043 a 045 - Código do Banco - 001
                retorno &= "001"

                'Posições 046 a 065 - Nome do Banco - BANCO DO BRASIL
                retorno &= "BANCO DO BRASIL SA".PadRight(20)

                'Posições 066 a 073 - Data da Geração do Arquivo
                retorno &= Date.Now.ToString("yyyyMMdd")

                'Posições 074 a 079 - Número Sequencial de Arquivo
                retorno &= numeroSequencial.ToString("D6")

                'Posições 080 a 081 - Versão do Layout (04)
                retorno &= "04"

                'Posições 082 a 098 - Identificação do Serviço
                retorno &= "DÉBITO AUTOMÁTICO"

                ' Both branches fill positions 099 to 150, so the record length is the same either
                ' way: 47 spaces plus "TESTE", or 52 spaces.
                If arquivoEmTeste Then
                    'Posições 099 a 145 - Reservado para uso futuro
                    retorno &= String.Empty.PadRight(47)

                    'Posições 146 a 150 - Identificação de arquivo de teste
                    retorno &= "TESTE"
                Else
                    'Posições 099 a 150 - Reservado para uso futuro
                    retorno &= String.Empty.PadRight(52)
                End If

                ' Field widths add up to 1+1+20+20+3+20+8+6+2+17+52 = 150 characters. The service
                ' name contains accented letters, so its length in bytes depends on the encoding
                ' later used to write the file.
                Return retorno

            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
