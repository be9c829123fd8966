Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Repositorio.Generated
Imports Talledex.UAU.ArquivosLayout
Imports Talledex.UAU.Injector.VendaProxy
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
Imports Talledex.UAU.ContratosVendas
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports System.Reflection
Imports Talledex.UAU.Repositorio.Interfaces
Imports System.Windows.Forms
Imports Talledex.UAU.Helpers
Imports UAUADODB

Namespace Importacao
Partial Public Class ImportacaoVenda

#Region "CONSTANTES"

#End Region

#Region "Variaveis Locais"

    '1ª chave = Nome de cada uma das planilhas, 2ª chave = campo/coluna do arquivo Excel. 

#End Region

#Region "PROCESSAMENTO DE PARCELAS"
    Public Function PreencherParcelasRecebidasDeUmaVenda(ByVal empresa As Int16, ByVal obra As String, ByVal numeroVenda As Integer, ByVal rsParcela As Recordset) As ObjetosDeNegocio.Venda.Parcela
        Dim listaParcelas As New List(Of ObjetosDeNegocio.Venda.Parcela)
        Dim NovaParcela As ObjetosDeNegocio.Venda.Parcela
        Try

            ' An exhausted recordset yields Nothing, not an empty installment, so callers must
            ' test for it. The recordset is not advanced here.
            If rsParcela.EOF Then Return Nothing

            NovaParcela = New ObjetosDeNegocio.Venda.Parcela

            For Each Propriedade As PropertyInfo In NovaParcela.GetType().GetProperties()
                If Propriedade.CanWrite Then
                    ' Item throws KeyNotFoundException if the Recebidas dictionary was not built
                    ' before this call.
                    PreencherPropriedadeComValorCampoTabelaTemp(NovaParcela, Propriedade, rsParcela, PLAN_RECEBIDAS, DicionarioDePlanilhasDeImportacaoDeVendas.Item(PLAN_RECEBIDAS))
                End If
            Next

            TratarCamposTextoParcela(NovaParcela)

            ' A blank or zero OrigemParcela falls back to the installment's own
            ' NumeroParcelaGeral.
            Select Case NovaParcela.OrigemParcela
                Case 0
                    NovaParcela.OrigemParcela = NovaParcela.NumeroParcelaGeral
            End Select

            ' Every TipoParcela other than "0" gets the MIP insurance type. Because this runs
            ' after the columns are mapped, it overwrites whatever the TipoSeguro column held.
            If Not NovaParcela.TipoParcela.ToString().Equals("0") Then
                NovaParcela.TipoSeguro = EnumeradoresVenda.TipoDeSeguro.MIP
            End If

            'VALIDAÇÃO NOS CAMPOS REFERENTES AO TIPO DE PARCELA CUSTAS
            If NovaParcela.TipoParcela.ToString().Equals("1") Or NovaParcela.TipoParcela.ToString().Equals("2") Then
                ' For types 1 and 2, each missing custas column is recorded as an inconsistency.
                ' The installment is still returned, so the caller must inspect _inconsistencias.
                If DBNull.Value.Equals(rsParcela.Fields("NumCtp_Rec").Value) Then
                    _inconsistencias.Add("Planilha: [" & PLAN_RECEBIDAS & "] - Empresa: " & empresa & ", Obra: " & obra & ", Venda: " & numeroVenda & " - O campo [NumCtp_Rec] não pode estar vazio quando [Tipo_Rec] = 1 (custas)")
                End If
                If DBNull.Value.Equals(rsParcela.Fields("CobrarMulta_rec").Value) Then
                    _inconsistencias.Add("Planilha: [" & PLAN_RECEBIDAS & "] - Empresa: " & empresa & ", Obra: " & obra & ", Venda: " & numeroVenda & " - O campo [CobrarMulta_rec] não pode estar vazio quando [Tipo_Rec] = 1 (custas)")
                End If
                If DBNull.Value.Equals(rsParcela.Fields("CobrarJurosAtr_rec").Value) Then
                    _inconsistencias.Add("Planilha: [" & PLAN_RECEBIDAS & "] - Empresa: " & empresa & ", Obra: " & obra & ", Venda: " & numeroVenda & " - O campo [CobrarJurosAtr_rec] não pode estar vazio quando [Tipo_Rec] = 1 (custas)")
                End If
                If DBNull.Value.Equals(rsParcela.Fields("CobrarTxAdm_rec").Value) Then
                    _inconsistencias.Add("Planilha: [" & PLAN_RECEBIDAS & "] - Empresa: " & empresa & ", Obra: " & obra & ", Venda: " & numeroVenda & " - O campo [CobrarTxAdm_rec] não pode estar vazio quando [Tipo_Rec] = 1 (custas)")
                End If
                If DBNull.Value.Equals(rsParcela.Fields("CobrarImposto_rec").Value) Then
                    _inconsistencias.Add("Planilha: [" & PLAN_RECEBIDAS & "] - Empresa: " & empresa & ", Obra: " & obra & ", Venda: " & numeroVenda & " - O campo [CobrarImposto_rec] não pode estar vazio quando [Tipo_Rec] = 1 (custas)")
                End If
                If DBNull.Value.Equals(rsParcela.Fields("CobrarCorrecao_rec").Value) Then
                    _inconsistencias.Add("Planilha: [" & PLAN_RECEBIDAS & "] - Empresa: " & empresa & ", Obra: " & obra & ", Venda: " & numeroVenda & " - O campo [CobrarCorrecao_rec] não pode estar vazio quando [Tipo_Rec] = 1 (custas)")
                End If
                If DBNull.Value.Equals(rsParcela.Fields("RepassarLocador_rec").Value) Then
                    _inconsistencias.Add("Planilha: [" & PLAN_RECEBIDAS & "] - Empresa: " & empresa & ", Obra: " & obra & ", Venda: " & numeroVenda & " - O campo [RepassarLocador_rec] não pode estar vazio quando [Tipo_Rec] = 1 (custas)")
                End If
                If DBNull.Value.Equals(rsParcela.Fields("OrigemCusta_rec").Value) Then
                    _inconsistencias.Add("Planilha: [" & PLAN_RECEBIDAS & "] - Empresa: " & empresa & ", Obra: " & obra & ", Venda: " & numeroVenda & " - O campo [OrigemCusta_rec] não pode estar vazio quando [Tipo_Rec] = 1 (custas)")
                End If
            End If

            ' Every row of the Recebidas sheet is marked as received and placed outside any group.
            ' These assignments come after the mapping, so these two fields are never taken from
            ' the file.
            NovaParcela.ParcelaRecebida = EnumeradoresVenda.SimNao.Sim
            NovaParcela.NumeroDoGrupoDaParcela = 0

            ' Values other than 0, 1 and 2 leave RecebimentoPontuacao unchanged. This includes a
            ' blank cell, because DBNull renders as an empty string.
            Select Case rsParcela.Fields("Recebimento_rpd").Value.ToString()
                Case "0"
                    NovaParcela.RecebimentoPontuacao = 0
                Case "1"
                    NovaParcela.RecebimentoPontuacao = EnumeradoresVenda.Recebimento.Compensado
                Case "2"
                    NovaParcela.RecebimentoPontuacao = EnumeradoresVenda.Recebimento.Liquidado
            End Select

            ' A date that renders as an empty string is replaced with Date.MinValue.
            If NovaParcela.DataRecebimento.ToString = "" Then
                NovaParcela.DataRecebimento = Date.MinValue
            End If

            Return NovaParcela

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Processar Dados"
    Private Function RetornarValorCampoTabelaTemp(ByVal NomeColunaExcel As String, ByVal RSImport As Recordset, ByVal NomePlanilha As String, ByVal ValorDefaultSeDBNull As Object, ByVal TipoDadosEsperado As String) As Object
        Dim cct As Object = Nothing
        Try

            cct = RSImport.Fields(NomeColunaExcel).Value
            ' A blank cell yields ValorDefaultSeDBNull. On any failure the problem is logged and
            ' then rethrown, so the caller gets both the log entry and the exception.
            Return If(DBNull.Value.Equals(cct), ValorDefaultSeDBNull, cct)

        Catch ex As Exception
            MontarErrosImportacaoVenda(NomePlanilha, NomeColunaExcel, cct, TipoDadosEsperado)
            Throw
        End Try
    End Function


    Private Sub MontarErrosImportacaoVenda(ByVal Planilha As String, _
                                       ByVal NomeColunaExcel As String, _
                                       ByVal ValorAReceber As Object, _
                                       ByVal TipoDadosEsperado As String, _
                                       Optional ByVal ValoresPossiveis As String = "")
        ' ValorAReceber may be Nothing, in which case the message shows an empty value.
        Dim Erro As String = String.Empty
        Erro = "Dados informados incompatíveis. Planilha: '" & Planilha & "', Coluna: '" & NomeColunaExcel & "', " & _
                        ", Valor inválido: '" & If(ValorAReceber Is Nothing, String.Empty, ValorAReceber.ToString) & "', Valor esperado: '" & TipoDadosEsperado & "'"
        ' The list of accepted values is appended only when one was supplied, which happens for
        ' enum range errors.
        If ValoresPossiveis <> String.Empty Then
            Erro = Erro & ", Valores possíveis: '" & ValoresPossiveis & "'"
        End If
        _inconsistencias.Add(Erro)
    End Sub
    ''' <summary>
    '''   Retorna o valor de uma coluna no DataSet do arquiv de importação de vendas do Microsoft Excel 
    '''   de acordo com o conteúdo de uma coluna de outro DataSet. Esta coluna de outro DataSet possui 
    '''   o "mapa" do nome da coluna da respectiva Tabela/"Entidade" que tem o equivalente no arquivo Excel.
    '''   Em outras palavras, esta coluna no DataSet do arquivo Excel tem (ou deveria ter) informação a ser 
    '''   inserido em uma tabela/"Entidade" do banco de dados.
    ''' </summary>
    ''' <param name="ObjetoNegocio">Parâmetro do tipo object passado por referência e que retorna a mesma 
    '''   variável ("objeto de negócio") Mas, depois que definido os valores de suas propriedades.</param>
    ''' <param name="CampoReceptor">Elemento do DataSet que contém referência aos dados do arquivo de Excel.</param>
    ''' <param name="RSDados">Referência ao DataSet com os dados da Planilha do Excel.</param>
    ''' <param name="NomePlanilha">Nome da planilha do Excel onde se encontra os dados tipo String, Numeric, Date/Datetime, etc.</param>
    ''' <param name="DicionarioTraducaoColunas">Dicionário que "associa" cada (Key) Coluna de uma Tabela (Contrato da Venda) a (Value) Coluna no arquivo atual do Excel.</param>
    Private Function PreencherPropriedadeComValorCampoTabelaTemp(ByRef ObjetoNegocio As Object, ByRef CampoReceptor As Object, _
                                          ByVal RSDados As Recordset, ByVal NomePlanilha As String, _
                                          ByVal DicionarioTraducaoColunas As Dictionary(Of String, DTOColunaExcelImportacaoVenda)) As Boolean
        ' Inicializa variáveis para o caso do argumento para a função seja inválido.
        Dim PreenchidoOKStatusRetornado As Boolean
        Dim ValorDefault As Object = Nothing
        Dim cct As Object = Nothing
        Dim ValorAReceber As Object = Nothing
        Dim ValorValido As Boolean = False

        Dim tipodeDado As Type

        Dim ValoresPossiveis As String = String.Empty
        Dim NomeColunaExcel As String = String.Empty

        Try

            ' Se não houver contrato para o Capto no dictionary é porque não foi definido para aquele campo
            ' que continha no recordset o seu contrato. Normalmente ocorre para campos de sistema.
            If Not DicionarioTraducaoColunas.ContainsKey(CampoReceptor.Name) Then
                PreenchidoOKStatusRetornado = True
                GoTo Sair_Da_Funcao
            End If

            ' Tendo chave, obtem o contrato deste capto ...
            Dim ContratoCapto As DTOColunaExcelImportacaoVenda = DicionarioTraducaoColunas(CampoReceptor.Name)
           
            ' Texto informativo sobre o texto esperado para o dado do Capto.
            Dim TextoDadoEsperado As String = String.Empty

            tipodeDado = CampoReceptor.PropertyType

            ' Obtem valor padrao caso ele deva ser gerado.
            Select Case tipodeDado
                ' Strings default to String.Empty and numerics to 0. Dates and all other types
                ' default to Nothing, and any type not listed here, such as Boolean, is reported
                ' as Numérico. Enums also land in Case Else and are reset to 0 just below.
                Case GetType(String)
                    ValorDefault = String.Empty
                    TextoDadoEsperado = "Texto"
                Case GetType(Byte), GetType(SByte), GetType(Decimal), GetType(Integer), GetType(Single), GetType(Int16), GetType(Int64), GetType(Double)
                    ValorDefault = 0
                    TextoDadoEsperado = "Numérico"
                Case GetType(DateTime), GetType(Nullable(Of DateTime))
                    ValorDefault = Nothing
                    TextoDadoEsperado = "Data"
                Case Else
                    ValorDefault = Nothing
                    TextoDadoEsperado = "Numérico"
            End Select
            If tipodeDado.IsEnum Then
                ValorDefault = 0
            End If

            ' Obtem o nome da coluna do Excel que está sendo mapeada para varíavel com o dado.
            NomeColunaExcel = ContratoCapto.NomeColunaExcel
            ' Tenta obter o dado do recordset.
            cct = RSDados.Fields(NomeColunaExcel).Value
            ' A blank enum cell returns True without touching the property, so the property keeps
            ' the value it was constructed with and the range check below never sees that cell.
            If DBNull.Value.Equals(cct) Then
                If tipodeDado.IsEnum Then
                    'TRATADO MAIS ABAIXO.
                    PreenchidoOKStatusRetornado = True
                    GoTo Sair_Da_Funcao
                Else
                    ' Ao ler o Excel, a coluna não continha dado. Assim, vou usar a coluna com o Default.
                    ValorAReceber = If(DBNull.Value.Equals(cct), ValorDefault, cct)
                End If
            Else
                ValorAReceber = If(DBNull.Value.Equals(cct), ValorDefault, cct)
            End If


            ' Only text is trimmed, so "  ABC " becomes "ABC". A blank text cell stays
            ' String.Empty.
            If TextoDadoEsperado = "Texto" Then
                If ValorAReceber IsNot Nothing Then
                    If Not String.IsNullOrEmpty(ValorAReceber.ToString) Then
                        ValorAReceber = CStr(ValorAReceber.ToString).Trim
                    End If
                End If
            End If

            ' O valor que foi passado para o argumento inicialmente é do tipo Object e na linha logo a seguir é convertido
            ' para a Tipagem que o campo que vai receber o dado espera. Atenção, os casos que a variável onde o valor será
            ' guardado é um Enum é tratado de forma diferente.

            '--------------------------------------------------------------------------------------------------------
            ''Tratando se o campo que receberá um Enum também. As colunas de DataSets, com coluna objetivando 
            ''guardar um Enum e que espera um Boolean na hora de preencher a coluna no DataSet do Excel com o dado 
            ''para salvar o usuário deve colocar "Sim" ou "Não". Assim obteve-se facilidade na hora de integrar 
            ''uma coluna do DataSet do Excel com outro campo.


            Try
                ' Nullable(Of T) is unwrapped so that Convert.ChangeType and the enum checks work
                ' on T. The default above was chosen from the wrapped type, so a nullable enum
                ' gets Nothing rather than 0.
                tipodeDado = If(IsNullableType(tipodeDado), Nullable.GetUnderlyingType(tipodeDado), tipodeDado)
                If tipodeDado.IsEnum Then
                    ' Sim/Não columns arrive from Excel as Boolean. They become 1 and 0 here so
                    ' they can be matched against the enum's integer values.
                    cct = ConveterBooleanParaZeroUm(cct)

                    'VALIDAÇÃO ENUMERADOR
                    If (ValorAReceber IsNot Nothing) AndAlso (Not String.IsNullOrEmpty(ValorAReceber)) AndAlso tipodeDado.IsEnum Then
                        'O tipo de dado esperado é um enumerador. Mas, eh diferente de nulo. Se o valor da coluna a qual o campo estava mapeado
                        'recebido atualmente para guardar o proximo dado tem valor diferente dos valores possíveis do enumerador registra um erro no LOG.

                        Dim itens As Int32 = (From n As Int32 In [Enum].GetValues(tipodeDado) Where Convert.ToInt32(n) = cct).Count
                        If itens = 0 Then
                            ' Example: for an enum whose values are 0, 1 and 2, a cell holding 5
                            ' is logged with "Valores possíveis: '0,1,2'". The function then
                            ' returns False without setting the property.
                            ValoresPossiveis = String.Join(",", [Enum].GetValues(tipodeDado).Cast(Of Int32)().ToArray())
                            MontarErrosImportacaoVenda(NomePlanilha, NomeColunaExcel, cct, TextoDadoEsperado, ValoresPossiveis)
                            PreenchidoOKStatusRetornado = False
                            GoTo Sair_Da_Funcao
                        End If
                    End If
                End If

                If (ValorAReceber IsNot Nothing) Then

                    ' A blank text cell is written only when the column is mandatory. Otherwise
                    ' the property is left unchanged and the field still counts as valid. Blank
                    ' numeric cells become 0, which is not an empty string, so they are always
                    ' written.
                    If (Not String.IsNullOrEmpty(ValorAReceber)) OrElse DicionarioTraducaoColunas.Item(CampoReceptor.Name).Obrigatorio Then

                        If Not tipodeDado.IsEnum Then
                            ' Conversion targets the unwrapped type. Text such as "abc" in a
                            ' numeric column throws here, and the Catch below logs it.
                            CampoReceptor.setValue(ObjetoNegocio, Convert.ChangeType(ValorAReceber, tipodeDado), Nothing)
                            GoTo ValorCapaturado
                        End If
                    End If
                End If

                If tipodeDado.IsEnum Then
                    ' Only a value that matches an enum member is parsed. Enum.Parse receives the
                    ' value as text, so a cell holding 2 parses to the member whose value is 2.
                    ' Both this check and the one above cast the members to Int32, so they assume
                    ' Integer-based enums. A failure here falls into the Catch below and is
                    ' logged.
                    Dim itemsValido As Int32 = (From n As Int32 In [Enum].GetValues(tipodeDado) Where Convert.ToInt32(n) = cct).Count
                    If itemsValido <> 0 Then

                        ValorAReceber = ConveterBooleanParaZeroUm(ValorAReceber)

                        CampoReceptor.setValue(ObjetoNegocio, [Enum].Parse(tipodeDado, ValorAReceber), Nothing)

                    End If
                End If
ValorCapaturado:
                ValorValido = True
            Catch
                ' Any conversion failure is logged with the raw cell value instead of propagating.
                ' ValorValido stays False, so the function returns False.
                MontarErrosImportacaoVenda(NomePlanilha, NomeColunaExcel, cct, TextoDadoEsperado)
            End Try

            ' Se a Tratativa não resultou em erro, e o valor pode ser convertido para o tipo de dado do campo que vai recebe-lo.
            ' Nesta atribuição, para tipagem Date/DateTime, nem sempre o dado na célula é um Date/Time. Pode ocorrer que, na 
            ' verdade seja uma "String" com um formato de Date/Time.

            ' Finaliza com sucesso, a importação deste Dado em uma veriável que guarda o dado para uma coluna do Excel para uma coluna de uma tabela do banco de dados.
            PreenchidoOKStatusRetornado = ValorValido

        Catch

            ' Errors outside the inner Try are rethrown rather than logged. One example is a
            ' mapped column that is absent from the recordset.
            Throw

        End Try

' Every GoTo here bypasses the assignment from ValorValido, so each early exit returns the status
' it set itself.
Sair_Da_Funcao:

        ' Sai e retorna o indicativo de sucesso ou falha do processamento.
        Return PreenchidoOKStatusRetornado

    End Function

    Private Function ConveterBooleanParaZeroUm(ByVal valor As Object) As Object
        Try
            If TypeOf valor Is Boolean Then
                ' True gives 1 and False gives 0. Any other value, including Nothing, is returned
                ' unchanged.
                Return IIf(valor, 1, 0)
            Else
                Return valor
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function


    Private Function IsNullableType(ByVal myType As Type) As Boolean
        ' True only for Nullable(Of T). Any other generic type returns False.
        Return myType.IsGenericType AndAlso (myType.GetGenericTypeDefinition Is GetType(Nullable(Of )))
    End Function

#End Region

#Region "DICIONARIOS COLUNAS"

    Private Function RetornaListaDeValoresDeUmEnumeradorReflection(ByVal Enumerador As Object) As List(Of String)
        Dim lista As New List(Of String)
        Try

            ' Enumerador is used late-bound as a PropertyInfo whose PropertyType is the enum. Only
            ' literal fields, which are the enum members, are listed. For example, a member Foo
            ' with value 2 yields "Foo = 2".
            For Each fi As FieldInfo In Enumerador.PropertyType.GetFields()
                If fi.IsLiteral Then
                    lista.Add(fi.Name & " = " & CInt(fi.GetValue(Nothing)))
                End If
            Next
            Return lista

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''   Como o lugar do verdade para o nome de colunas de tabelas do UAU eh a classe 
    '''   de acesso ao banco de dados, incluindo limite de caracteres para cada atributo/coluna
    '''   esta classe possibilita acessar estes metadados e eh 'bindado' com o dicionário de
    '''   relacionamento entre o nome das colunas da tabela com o nome da coluna no arquivo
    '''   Excel que o usuário deve preencher. Desta forma, caso o usuário resolva alterar o 
    '''   layout do arquivo Excel sem mudar o nome das colunas, seu novo Excel ainda assim 
    '''   servirá para fazer a Importação de Dados Migração Consultoria. 
    ''' </summary>
    ''' <returns>Objeto "referenciado" que contém uma coleção/dicionário que relaciona o nome da colunas
    '''   das tabelas do UAU com o respectivo nome da coluna a ser preenchida cujos valores no arquivo Excel
    '''   para Importação de Dados de Consultoria</returns>
    ''' <remarks>Artigo Base de Conhecimento
    '''   Esta classe obtem métdos e atributos inseridos (via Reflection) diretamente dos campos de classes de 
    '''   acesso ao banco de dados</remarks>
    Private Function RetornarDicionarioTraducaoExcelParaParcelasAReceber(ByVal UtilizarCapsDoArquivo As Boolean) As Dictionary(Of String, DTOColunaExcelImportacaoVenda)
        Try

            Dim NovaParcela As New ObjetosDeNegocio.Venda.Parcela

            '1ª Chave = Campo da Tabela, e seu valor é o nome da coluna na planilha do arquivo Excel
            '2ª Chave = Indice com número por extenso da coleção criada. Atributo no número do Row do objeto do tipo EXCEL.RANGE que guarda atalho para a linha com o dado no arquivo Excel.
            Dim ColunasDeRecebiveis As New Dictionary(Of String, DTOColunaExcelImportacaoVenda)

            Dim CCR As New Talledex.UAU.Repositorio._ContasReceber.ContasReceberColumnNames

            ' Keys must equal the property names of Parcela, because the contract is looked up by
            ' property name. These first three use the column names themselves as keys. A repeated
            ' key makes Add throw ArgumentException.
            ColunasDeRecebiveis.Add(CCR.Empresa_prc, New DTOColunaExcelImportacaoVenda(CCR.Empresa_prc, True, True))
            ColunasDeRecebiveis.Add(CCR.Obra_Prc, New DTOColunaExcelImportacaoVenda(CCR.Obra_Prc, True, True))
            ColunasDeRecebiveis.Add(CCR.NumVend_prc, New DTOColunaExcelImportacaoVenda(CCR.NumVend_prc, True, True))
            ColunasDeRecebiveis.Add("NumeroParcela", New DTOColunaExcelImportacaoVenda(CCR.NumParc_Prc, True, True))
            ColunasDeRecebiveis.Add("NumeroParcelaGeral", New DTOColunaExcelImportacaoVenda(CCR.NumParcGer_Prc, True, True))
            ColunasDeRecebiveis.Add("TipoParcela", New DTOColunaExcelImportacaoVenda(CCR.Tipo_Prc, True, True))
            ColunasDeRecebiveis.Add("DataVencimento", New DTOColunaExcelImportacaoVenda(CCR.Data_Prc, False, True))
            ColunasDeRecebiveis.Add("ValorPrincipal", New DTOColunaExcelImportacaoVenda(CCR.Valor_Prc, False, True))
            ColunasDeRecebiveis.Add("FrequenciaVencimento", New DTOColunaExcelImportacaoVenda(CCR.ComoParc_Prc, False, True))
            ColunasDeRecebiveis.Add("TaxaPrimeiroJuros", New DTOColunaExcelImportacaoVenda(CCR.JurosParc_Prc, False, True))
            ColunasDeRecebiveis.Add("Amortizacao", New DTOColunaExcelImportacaoVenda(CCR.AmortParc_Prc, False, True))
            ColunasDeRecebiveis.Add("BeginEndPrice", New DTOColunaExcelImportacaoVenda(CCR.BegEndParc_Prc, False, True))
            ColunasDeRecebiveis.Add("DataInicioReajuste", New DTOColunaExcelImportacaoVenda(CCR.DtIdxParc_Prc, False, True))
            ColunasDeRecebiveis.Add("DataInicioPrimeiroJuros", New DTOColunaExcelImportacaoVenda(CCR.DtJurParc_Prc, False, True))
            ColunasDeRecebiveis.Add("DataPrimeiraParcelaGrupo", New DTOColunaExcelImportacaoVenda(CCR.DtParc_Prc, False, False))
            ColunasDeRecebiveis.Add("TotalParcelasDoGrupoInformado", New DTOColunaExcelImportacaoVenda(CCR.TotParcGrupo_prc, False, True))
            ColunasDeRecebiveis.Add("TotalParcelasDoGrupo", New DTOColunaExcelImportacaoVenda(CCR.TotParc_Prc, False, False))
            ColunasDeRecebiveis.Add("GrupoPlanoIndexador", New DTOColunaExcelImportacaoVenda(CCR.GrupoIdx_Prc, False, True))
            ColunasDeRecebiveis.Add("CobrarJurosPrimeiroPeriodo", New DTOColunaExcelImportacaoVenda(CCR.DtJurosComJuros_Prc, False, True))
            ColunasDeRecebiveis.Add("IndiceReajuste", New DTOColunaExcelImportacaoVenda(CCR.IdxReaj_Prc, False, True))
            ColunasDeRecebiveis.Add("PadraoCobranca", New DTOColunaExcelImportacaoVenda(CCR.NumPcb_prc, False, True))
            ColunasDeRecebiveis.Add("ValorResiduo", New DTOColunaExcelImportacaoVenda(CCR.ValorResiduo_Prc, False, True))
            ColunasDeRecebiveis.Add("DataInicioSegundoJuros", New DTOColunaExcelImportacaoVenda(CCR.DataSegJuros_prc, False, False))
            ColunasDeRecebiveis.Add("TaxaSegundoJuros", New DTOColunaExcelImportacaoVenda(CCR.PorcSegJuros_prc, False, False))
            ColunasDeRecebiveis.Add("CobrarCorrecaoCusta", New DTOColunaExcelImportacaoVenda(CCR.CobrarCorrecao_prc, False, False))
            ColunasDeRecebiveis.Add("CobrarImpostoCusta", New DTOColunaExcelImportacaoVenda(CCR.CobrarImposto_prc, False, False))
            ColunasDeRecebiveis.Add("CobrarJurosAtrasoCusta", New DTOColunaExcelImportacaoVenda(CCR.CobrarJurosAtr_prc, False, False))
            ColunasDeRecebiveis.Add("CobrarMultaCusta", New DTOColunaExcelImportacaoVenda(CCR.CobrarMulta_prc, False, False))
            ColunasDeRecebiveis.Add("ObservacaoCusta", New DTOColunaExcelImportacaoVenda(CCR.Obs_Prc, False, False))
            ColunasDeRecebiveis.Add("OrigemCusta", New DTOColunaExcelImportacaoVenda(CCR.OrigemCusta_prc, False, False))
            ColunasDeRecebiveis.Add("TipoDaCusta", New DTOColunaExcelImportacaoVenda(CCR.NumCtp_prc, False, False))
            ColunasDeRecebiveis.Add("CobrarTaxaAdministracaoCusta", New DTOColunaExcelImportacaoVenda(CCR.CobrarTxAdm_prc, False, False))
            ColunasDeRecebiveis.Add("RepassarValorLocadorCusta", New DTOColunaExcelImportacaoVenda(CCR.RepassarLocador_prc, False, False))
            ColunasDeRecebiveis.Add("DiasCarenciaMultaJurosAtraso", New DTOColunaExcelImportacaoVenda(CCR.CarenciaAtraso_prc, False, True))
            ColunasDeRecebiveis.Add("DiasCarenciaCorrecaoAtraso", New DTOColunaExcelImportacaoVenda(CCR.CarenciaAtrasoCorrecao_prc, False, True))
            ColunasDeRecebiveis.Add("CobrarJurosProRata", New DTOColunaExcelImportacaoVenda(CCR.CobrarJurosProRata_prc, False, True))
            ColunasDeRecebiveis.Add("TipoSeguro", New DTOColunaExcelImportacaoVenda(CCR.TipoSeguro_prc, False, False))
            ColunasDeRecebiveis.Add("CobrarJurosProRataPrimeiroMes", New DTOColunaExcelImportacaoVenda(CCR.CobrarJurosProRataPrimeiroMes_prc, False, True))
            ColunasDeRecebiveis.Add("OrigemParcela", New DTOColunaExcelImportacaoVenda(CCR.Origem_Prc, False, False))

            ' 17/09/2012
            ColunasDeRecebiveis.Add("ValorTaxaBoleto", New DTOColunaExcelImportacaoVenda(CCR.ValorTaxaBol_prc, False, False))

            ' 23/09/2014
            ColunasDeRecebiveis.Add("DataProrrogacao", New DTOColunaExcelImportacaoVenda(CCR.DataPror_Prc, False, False))

            ' All Cap columns take their third constructor argument from UtilizarCapsDoArquivo, so
            ' the caller sets that flag for the whole group at once.
            ColunasDeRecebiveis.Add("CapPrincipal", New DTOColunaExcelImportacaoVenda(CCR.Cap_Prc, False, UtilizarCapsDoArquivo))
            ColunasDeRecebiveis.Add("CapAcrescimo", New DTOColunaExcelImportacaoVenda(CCR.CapAcrescimo_Prc, False, UtilizarCapsDoArquivo))
            ColunasDeRecebiveis.Add("CapCorrecao", New DTOColunaExcelImportacaoVenda(CCR.CapCorrecao_Prc, False, UtilizarCapsDoArquivo))
            ColunasDeRecebiveis.Add("CapCorrecaoAtraso", New DTOColunaExcelImportacaoVenda(CCR.CapCorrecaoAtr_Prc, False, UtilizarCapsDoArquivo))
            ColunasDeRecebiveis.Add("CapDesconto", New DTOColunaExcelImportacaoVenda(CCR.CapDesconto_Prc, False, UtilizarCapsDoArquivo))
            ColunasDeRecebiveis.Add("CapDescontoAntecipacao", New DTOColunaExcelImportacaoVenda(CCR.CapDescontoAntec_Prc, False, UtilizarCapsDoArquivo))
            ColunasDeRecebiveis.Add("CapDescontoCondicional", New DTOColunaExcelImportacaoVenda(CCR.CapDescontoCondicional_prc, False, UtilizarCapsDoArquivo))
            ColunasDeRecebiveis.Add("CapDescontoCusta", New DTOColunaExcelImportacaoVenda(CCR.CapDescontoCusta_prc, False, UtilizarCapsDoArquivo))
            ColunasDeRecebiveis.Add("CapJuros", New DTOColunaExcelImportacaoVenda(CCR.CapJuros_Prc, False, UtilizarCapsDoArquivo))
            ColunasDeRecebiveis.Add("CapJurosAtraso", New DTOColunaExcelImportacaoVenda(CCR.CapJurosAtr_Prc, False, UtilizarCapsDoArquivo))
            ColunasDeRecebiveis.Add("CapMulta", New DTOColunaExcelImportacaoVenda(CCR.CapMulta_Prc, False, UtilizarCapsDoArquivo))
            ColunasDeRecebiveis.Add("CapRepasse", New DTOColunaExcelImportacaoVenda(CCR.CapRepasse_Prc, False, UtilizarCapsDoArquivo))
            ColunasDeRecebiveis.Add("CapTaxaBoleto", New DTOColunaExcelImportacaoVenda(CCR.CapTaxaBol_prc, False, UtilizarCapsDoArquivo))

            'Adicionado em 07/10/2014
            ColunasDeRecebiveis.Add("DataInicioPeriodoAluguel", New DTOColunaExcelImportacaoVenda(CCR.DataIniPeriodoAluguel_prc, False, False))

            ' Adicionado em 17/02/2017
            ColunasDeRecebiveis.Add("MeioRecebimentoPreferencial", New DTOColunaExcelImportacaoVenda(CCR.NumMdrPreferencial_prc, False, TIPO_DADOS_BD_INT, True, False, 0, Byte.MinValue, 0, True))

            Return ColunasDeRecebiveis

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
End Namespace
