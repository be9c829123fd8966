' Builds the lookup tables that a sales spreadsheet import uses to map columns onto database
' columns for three sets of sale data: commission control, guarantees (fianças) and index plans.
' Each function creates a new Dictionary keyed by the spreadsheet header text. Each value is a
' DTOColunaExcelImportacaoVenda holding the target database column name and its flags, so a header
' can be looked up to find where its value goes. Every table starts with the company, project and
' sale-number entries, keyed by the database column name itself and flagged True, True. No state
' is shared between the three functions, and they can be called in any order.
Imports UAU.Repositorio
Imports Talledex.UAU.Vendas.Interfaces
Imports Talledex.UAU.Vendas.Factories
Imports UAU.Helpers
Imports UAU.Vendas.DAL.Interfaces


Namespace Importacao
    Partial Public Class ImportacaoVenda

#Region " Constantes para tipagem "
#End Region

#Region " Rotinas essenciais "

#Region " Importacao "

#End Region ' Importacao

#Region " Validacao "

#End Region ' = Validacao

#End Region ' Rotinas essenciais

#Region " Rotinas de traducao das colunas do arquivo excel importado "

        ''' <summary>
        ''' Builds the commission-control table of 33 entries. Three entries identify the sale, and
        ''' the rest map readable spreadsheet headers to ControleComissaoColumnNames properties,
        ''' with one entry using a literal column name.
        ''' </summary>
        Private Function RetornarDicionarioTraducaoExcelParaComissoesDaVenda() As Dictionary(Of String, DTOs.DTOColunaExcelImportacaoVenda)
            Dim objControleDeComissaoDaVenda As New ObjetosDeNegocio.Venda.ControleDeComissaoDaVenda()
            Dim objControleComissaoColumnNames As New Talledex.UAU.Repositorio._ControleComissao.ControleComissaoColumnNames()
            Dim DicionarioTraducaoControleComissao As New Dictionary(Of String, DTOs.DTOColunaExcelImportacaoVenda)
            ' The Catch only rethrows with Throw, which keeps the original stack trace. A key
            ' added twice makes Dictionary.Add raise ArgumentException, so a duplicate key stops
            ' the whole table from being built.
            Try
                '\Esta funcao é para armazenar dicionario de traducao das colunas do arquivo excel que serao importadas para o BD
                'PREENCHENDO DADOS FIXOS (PERQUISAVEL DO DICIONARIO | COLUNA OBRIGATORIA DO ARQUIVO EXCEL | SE A COLUNA EXISTE OU NAO) 
                '                                                                                       Nome da coluna no arquivo Excel     | Nome da coluna no Banco de Dados
                '                                               | IsColunaExcelObrigatoria
                '                               | IsColunaBancoDadosObrigatoria
                DicionarioTraducaoControleComissao.Add(objControleComissaoColumnNames.Empresa_ctrc, New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.Empresa_ctrc, True, True))
                ' These keys come straight from the column-name class, so a spreadsheet must carry
                ' headers spelled exactly like the database columns for company, project and sale
                ' number. The dictionary uses the default string comparer, so the match is
                ' case-sensitive.
                DicionarioTraducaoControleComissao.Add(objControleComissaoColumnNames.Obra_ctrc, New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.Obra_ctrc, True, True))
                DicionarioTraducaoControleComissao.Add(objControleComissaoColumnNames.NumVend_ctrc, New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.NumVend_ctrc, True, True))

                ' From here on the keys are readable headers that differ from the database names,
                ' and the second argument is False. CodigoPessoa passes True as the third argument
                ' while CodigoDoCargo passes False, so copy the flags of a similar entry when
                ' adding one.
                DicionarioTraducaoControleComissao.Add("CodigoPessoa", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.CodPes_ctrc, False, True))
                DicionarioTraducaoControleComissao.Add("CodigoDoCargo", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.CodCargo_ctrc, False, False))

                ' Value, percentage, status and process-generation entries all pass True as the
                ' third argument, while the payment date passes False.
                DicionarioTraducaoControleComissao.Add("ValorDaComissao", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.ValComissao_ctrc, False, True))
                DicionarioTraducaoControleComissao.Add("DataPagamento", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.DataPgto_ctrc, False, False))
                DicionarioTraducaoControleComissao.Add("PorcentagemVenda", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.PorcentVenda_ctrc, False, True))
                DicionarioTraducaoControleComissao.Add("StatusComissao", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.Status_ctrc, False, True))
                DicionarioTraducaoControleComissao.Add("GerarProcessoDePagamento", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.GerarProcesso_ctrc, False, True))

                DicionarioTraducaoControleComissao.Add("DataLiberacaoDaComissao", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.DataLiberacao_ctrc, False, False))
                DicionarioTraducaoControleComissao.Add("UsuarioRealizouPagamento", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.UsrPagou_ctrc, False, False))

                ' The cancellation group (user, date, notes) passes False for both flags.
                DicionarioTraducaoControleComissao.Add("UsuarioCancelouComissao", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.UsrCancelou_ctrc, False, False))
                DicionarioTraducaoControleComissao.Add("DataCancelamentoDaComissao", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.DataCancelou_ctrc, False, False))
                DicionarioTraducaoControleComissao.Add("ObservacoesCancelamento", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.Obs_ctrc, False, False))

                ' In the surcharge group and the discount group below, only the value entry passes
                ' True as the third argument; the user and date entries pass False.
                DicionarioTraducaoControleComissao.Add("DataAcrescimoDaComissao", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.DataAcrescimo_ctrc, False, False))
                DicionarioTraducaoControleComissao.Add("UsuarioAcrescimo", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.UsrAcrescimo_ctrc, False, False))
                DicionarioTraducaoControleComissao.Add("ValorAcrescimo", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.ValAcrescimo_ctrc, False, True))

                ' The key is "DataDescontoDoComissao" exactly as written, and a spreadsheet header
                ' must use this spelling to be matched.
                DicionarioTraducaoControleComissao.Add("DataDescontoDoComissao", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.DataDesconto_ctrc, False, False))
                DicionarioTraducaoControleComissao.Add("UsuarioDesconto", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.UsrDesconto_ctrc, False, False))
                DicionarioTraducaoControleComissao.Add("ValorDesconto", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.ValDesconto_ctrc, False, True))
                ' The header TipoDePagamento feeds PgtoDireto_ctrc, so the key and the column name
                ' don't share wording; trace by the column name when following where a value
                ' lands.
                DicionarioTraducaoControleComissao.Add("TipoDePagamento", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.PgtoDireto_ctrc, False, True))

                DicionarioTraducaoControleComissao.Add("TipoDeLancamento", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.TipoLanc_ctrc, False, True))

                ' This is the only entry in this table built with the longer constructor, which
                ' passes TIPO_DADOS_BD_VARCHAR and 14 among its numbers. It also names its column
                ' with the literal "CpfCnpjVendedor_Ctrc", so renaming a property in
                ' ControleComissaoColumnNames does not change this entry.
                DicionarioTraducaoControleComissao.Add("CpfCnpjDaPessoa", New DTOs.DTOColunaExcelImportacaoVenda("CpfCnpjVendedor_Ctrc", False, TIPO_DADOS_BD_VARCHAR, True, True, 14, 0, 0, True))
                DicionarioTraducaoControleComissao.Add("UsuarioLiberacao", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.UsrLiberacao_ctrc, False, False))

                ' Payment company, bank and account form a group that all pass False for both
                ' flags.
                DicionarioTraducaoControleComissao.Add("EmpresaPagamento", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.EmpresaBanco_ctrc, False, False))
                DicionarioTraducaoControleComissao.Add("BancoPagamento", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.NumeroBanco_ctrc, False, False))
                DicionarioTraducaoControleComissao.Add("ContaPagamento", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.ContaBanco_ctrc, False, False))

                DicionarioTraducaoControleComissao.Add("DataPrevistaPagamento", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.DataPrevPgto_ctrc, False, False))
                DicionarioTraducaoControleComissao.Add("NumeroParcela", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.NumParc_ctrc, False, False))
                ' These last entries use properties ending in _ctc instead of _ctrc, as the
                ' column-name class exposes them; keep the names as they stand.
                DicionarioTraducaoControleComissao.Add("NumeroParcelaGeral", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.NumParcGer_ctc, False, False))
                DicionarioTraducaoControleComissao.Add("TipoParcela", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.TipoPar_ctc, False, False))
                DicionarioTraducaoControleComissao.Add("StatusEscritura", New DTOs.DTOColunaExcelImportacaoVenda(objControleComissaoColumnNames.StatusEscritura_ctc, False, False))

                ' Each call returns a newly built dictionary, so a caller may change it without
                ' affecting the next call.
                Return DicionarioTraducaoControleComissao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the guarantee table of nine entries: the three sale-identifying columns from
        ''' VendasFiancasColumnNames, then six entries that use the longer constructor with a type
        ''' constant and literal column names ending in _vf.
        ''' </summary>
        Private Function RetornarDicionarioTraducaoExcelParaFiancasDaVenda() As Dictionary(Of String, DTOs.DTOColunaExcelImportacaoVenda)
            Dim objFiancasDaPessoa As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.FiancasDaVenda()
            Dim objVendasFiancasColumnNames As New Talledex.UAU.Repositorio._VendasFiancas.VendasFiancasColumnNames()
            Dim DicionarioTraducaoFiancas As New Dictionary(Of String, DTOs.DTOColunaExcelImportacaoVenda)
            Try
                '\Esta funcao é para armazenar dicionario de traducao das colunas do arquivo excel que serao importadas para o BD
                'PREENCHENDO DADOS FIXOS (PERQUISAVEL DO DICIONARIO | COLUNA OBRIGATORIA DO ARQUIVO EXCEL | SE A COLUNA EXISTE OU NAO) 
                '                                                                                       Nome da coluna no arquivo Excel     | Nome da coluna no Banco de Dados
                '                                               | IsColunaExcelObrigatoria
                '                               | IsColunaBancoDadosObrigatoria
                ' ADICIONANDO DADOS FIXOS
                DicionarioTraducaoFiancas.Add(objVendasFiancasColumnNames.Empresa_vf, New DTOs.DTOColunaExcelImportacaoVenda(objVendasFiancasColumnNames.Empresa_vf, True, True))
                DicionarioTraducaoFiancas.Add(objVendasFiancasColumnNames.Obra_vf, New DTOs.DTOColunaExcelImportacaoVenda(objVendasFiancasColumnNames.Obra_vf, True, True))
                DicionarioTraducaoFiancas.Add(objVendasFiancasColumnNames.NumVen_vf, New DTOs.DTOColunaExcelImportacaoVenda(objVendasFiancasColumnNames.NumVen_vf, True, True))
                ' TipoFianca passes TIPO_DADOS_BD_TINYINT and True in the fifth position. The
                ' text, date and value entries below pass False there.
                DicionarioTraducaoFiancas.Add("TipoFianca", New DTOs.DTOColunaExcelImportacaoVenda("TipoFianca_vf", False, TIPO_DADOS_BD_TINYINT, True, True, 0, 0, 0, True))
                ' The three text entries share one shape, with TIPO_DADOS_BD_VARCHAR and 150 in
                ' the first numeric position. A further text entry would follow the same pattern.
                DicionarioTraducaoFiancas.Add("Txt1Fianca", New DTOs.DTOColunaExcelImportacaoVenda("Txt1Fianca_vf", False, TIPO_DADOS_BD_VARCHAR, True, False, 150, 0, 0, True))
                DicionarioTraducaoFiancas.Add("Txt2Fianca", New DTOs.DTOColunaExcelImportacaoVenda("Txt2Fianca_vf", False, TIPO_DADOS_BD_VARCHAR, True, False, 150, 0, 0, True))
                DicionarioTraducaoFiancas.Add("Txt3Fianca", New DTOs.DTOColunaExcelImportacaoVenda("Txt3Fianca_vf", False, TIPO_DADOS_BD_VARCHAR, True, False, 150, 0, 0, True))
                ' DataFianca uses TIPO_DADOS_BD_DATETIME and leaves all three numbers at 0.
                DicionarioTraducaoFiancas.Add("DataFianca", New DTOs.DTOColunaExcelImportacaoVenda("DataFianca_vf", False, TIPO_DADOS_BD_DATETIME, True, False, 0, 0, 0, True))
                ' ValFianca is the only entry here with TIPO_DADOS_BD_NUMERIC and nonzero second
                ' and third numbers (18 and 6). The other long-form entries leave those two at 0.
                DicionarioTraducaoFiancas.Add("ValFianca", New DTOs.DTOColunaExcelImportacaoVenda("ValFianca_vf", False, TIPO_DADOS_BD_NUMERIC, True, False, 0, 18, 6, True))

                Return DicionarioTraducaoFiancas
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the index-plan table of six entries, all using the short constructor and
        ''' properties of PlanoIndexadorColumnNames.
        ''' </summary>
        Private Function RetornarDicionarioTraducaoExcelParaPlanosIndexadoresDaVenda() As Dictionary(Of String, DTOs.DTOColunaExcelImportacaoVenda)
            Dim objPlanoIndexadorDaPessoa As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.PlanoIndexadorDaVenda()
            Dim objPlanoIndexadorColumnNames As New Talledex.UAU.Repositorio._PlanoIndexador.PlanoIndexadorColumnNames()
            Dim DicionarioTraducaoPlanoIndexador As New Dictionary(Of String, DTOs.DTOColunaExcelImportacaoVenda)
            Try
                '\Esta funcao é para armazenar dicionario de traducao das colunas do arquivo excel que serao importadas para o BD
                'PREENCHENDO DADOS FIXOS (PERQUISAVEL DO DICIONARIO | COLUNA OBRIGATORIA DO ARQUIVO EXCEL | SE A COLUNA EXISTE OU NAO) 
                '                                                                                       Nome da coluna no arquivo Excel     | Nome da coluna no Banco de Dados
                '                                               | IsColunaExcelObrigatoria
                '                               | IsColunaBancoDadosObrigatoria
                ' ADICIONANDO DADOS FIXOS
                DicionarioTraducaoPlanoIndexador.Add(objPlanoIndexadorColumnNames.Empresa_pidx, New DTOs.DTOColunaExcelImportacaoVenda(objPlanoIndexadorColumnNames.Empresa_pidx, True, True))
                ' The project key here is ObraVen_pidx, not a property named Obra as in the other
                ' two tables, so this table expects a differently spelled project header.
                DicionarioTraducaoPlanoIndexador.Add(objPlanoIndexadorColumnNames.ObraVen_pidx, New DTOs.DTOColunaExcelImportacaoVenda(objPlanoIndexadorColumnNames.ObraVen_pidx, True, True))
                DicionarioTraducaoPlanoIndexador.Add(objPlanoIndexadorColumnNames.NumVen_pidx, New DTOs.DTOColunaExcelImportacaoVenda(objPlanoIndexadorColumnNames.NumVen_pidx, True, True))
                ' Data, IndiceReajuste and Grupo all pass True as the third argument, so every
                ' entry in this table carries True there, unlike many optional entries in the
                ' commission table.
                DicionarioTraducaoPlanoIndexador.Add("Data", New DTOs.DTOColunaExcelImportacaoVenda(objPlanoIndexadorColumnNames.Data_pidx, False, True))
                DicionarioTraducaoPlanoIndexador.Add("IndiceReajuste", New DTOs.DTOColunaExcelImportacaoVenda(objPlanoIndexadorColumnNames.IdxReaj_pidx, False, True))
                DicionarioTraducaoPlanoIndexador.Add("Grupo", New DTOs.DTOColunaExcelImportacaoVenda(objPlanoIndexadorColumnNames.GrupoIdx_pidx, False, True))

                ' As with the other tables, a new dictionary is built on each call and nothing is
                ' cached between calls.
                Return DicionarioTraducaoPlanoIndexador
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region ' Rotinas de traducao das colunas do arquivo excel importado
    End Class
End Namespace
