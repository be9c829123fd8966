' Builds an in-memory report recordset for one CAT key by reading the rows that
' ConsultaCATRelatorio returns and rewriting each one into a fixed set of report columns. Each
' column name comes from a CAMPOS_RELATORIO enum description, so the names used when the columns
' are appended must match the names used later to write them. Many source codes become groups of
' Boolean columns, where each column is set by its own equality test, much like checkboxes on a
' printed form. Numbers, dates and inscriptions are formatted as text through FormatarUtil and
' Format. For each source row the method also calls RetornaUltimoDiaTrabalhadoAntesDaCAT and
' DefineCategoriaTrabalhador.
Option Explicit On

Imports Talledex.UAU.Infra.DAO
Imports UAU.Infra

Partial Public Class GerCat

    ''' <summary>
    ''' Returns a disconnected, client-side recordset with one output row for each row that
    ''' ConsultaCATRelatorio yields for strChave. If the query returns no rows, the loop never runs
    ''' and the opened recordset comes back with columns but no data. Any exception raised while
    ''' building or filling it is rethrown to the caller.
    ''' </summary>
    Public Function RetornaCamposCAT(ByVal strChave As String) As UAUADODB.Recordset

        Dim rst As New UAUADODB.Recordset
        Dim rstTemp As New UAUADODB.Recordset
        Dim cat As Talledex.UAU.Repositorio.CAT

        cat = New Talledex.UAU.Repositorio.CAT
        Dim convData As New ConversaoDatas

        ' Holds a Date value and starts as Nothing, which is the default Date value. The code
        ' later compares against Nothing to tell when no last working day was found.
        Dim dtUltimoDiaTrabalhado As Date

        Dim _categoriaTrabalhador As Integer


        ' One formatter instance is shared by every row in the loop. It formats the CPF, CNPJ and
        ' CEI/CNO inscriptions and the accident location's inscription number.
        Dim formatador As FormatarUtil
        formatador = New FormatarUtil

        ' The query runs before the Try block, so an exception it raises reaches the caller
        ' directly rather than through the Catch.
        rst = ConsultaCATRelatorio(strChave)

        Try

            ' A fabricated ADO recordset must use a client cursor, and that location has to be set
            ' before Open.
            rstTemp.CursorLocation = UAUADODB.CursorLocationEnum.adUseClient

            ' Every report column is declared here before Open, and ADO does not accept new fields
            ' on an open recordset. A new report field therefore needs an Append here and a
            ' matching assignment in the loop, both using the same enum description.
            With rstTemp
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Iniciativacat_empregador, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Iniciativacat_judicial, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Iniciativacat_orgaofiscalizador, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Fontecadastramento_esocail, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipocat_comunicacaoobito, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipocat_reabertura, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipocat_inicial, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Emitente_empregador, False), UAUADODB.DataTypeEnum.adBoolean)
                ' The output columns fall into a few kinds. Boolean columns stand for single
                ' options, variable-length text columns hold formatted values, and columns marked
                ' adFldIsNullable are the ones whose source values may legitimately be absent.
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.NumeroCat, False), UAUADODB.DataTypeEnum.adLongVarChar, 40)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.NumeroCatUau, False), UAUADODB.DataTypeEnum.adLongVarChar, 50, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipoinsc_cnpj, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipoinsc_cpf, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipoinsc_cno, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipoinsc_caepf, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Empresa_cnpj, False), UAUADODB.DataTypeEnum.adLongVarChar, 20)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Empresa_inscricao, False), UAUADODB.DataTypeEnum.adLongVarChar, 20)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipolocalacidente, False), UAUADODB.DataTypeEnum.adInteger)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Cnae, False), UAUADODB.DataTypeEnum.adLongVarChar, 20, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Cbo, False), UAUADODB.DataTypeEnum.adLongVarChar, 20, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Nomepessoa, False), UAUADODB.DataTypeEnum.adLongVarChar, 155)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Razaosocial, False), UAUADODB.DataTypeEnum.adLongVarChar, 155)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Cpf, False), UAUADODB.DataTypeEnum.adLongVarChar, 20)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Datanascimento, False), UAUADODB.DataTypeEnum.adDate, 9)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Sexo_masculino, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Sexo_feminino, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Estadocivil_solteiro, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Estadocivil_viuvo, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Estadocivil_separado, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Estadocivil_divorciado, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Estadocivil_casado, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Categoriatrabalhador_empregado, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Categoriatrabalhador_domestico, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Categoriatrabalhador_avulso, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Categoriatrabalhador_seguradoespecial, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Areas_urbanas, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Areas_rural, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Data_acidente, False), UAUADODB.DataTypeEnum.adDate)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Hora_acidente, False), UAUADODB.DataTypeEnum.adVarChar, 5)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Aposhorasdetrabalho, False), UAUADODB.DataTypeEnum.adVarChar, 5)
                ' This column is text rather than a date because the loop writes either a
                ' day/month/four-digit-year string or an empty string into it.
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Ultimodiatrabalho, False), UAUADODB.DataTypeEnum.adVarChar, 25, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Localacidente, False), UAUADODB.DataTypeEnum.adLongVarChar, 155, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipo_acidente, False), UAUADODB.DataTypeEnum.adLongVarChar, 20)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houveafastamento_sim, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houveafastamento_nao, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Numinscricao_localacidente, False), UAUADODB.DataTypeEnum.adLongVarChar, 20, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Uf_localacidente, False), UAUADODB.DataTypeEnum.adLongVarChar, 10, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Municipio_localacidente, False), UAUADODB.DataTypeEnum.adLongVarChar, 50, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Pais, False), UAUADODB.DataTypeEnum.adLongVarChar, 50, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Parteatingida, False), UAUADODB.DataTypeEnum.adLongVarChar, 200)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Agentecausador, False), UAUADODB.DataTypeEnum.adLongVarChar, 200)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Lateralidade_naoaplicavel, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Lateralidade_esquerda, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Lateralidade_direita, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Lateralidade_ambas, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Desc_situacaogeradora, False), UAUADODB.DataTypeEnum.adLongVarChar, 150, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houveregistropolicial_sim, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houveregistropolicial_nao, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houvemorte_sim, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houvemorte_nao, False), UAUADODB.DataTypeEnum.adBoolean)
                ' The date of death is stored as preformatted text, so an empty string and a real
                ' date can share the column.
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Data_obito, False), UAUADODB.DataTypeEnum.adVarChar, 20, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Observacoes, False), UAUADODB.DataTypeEnum.adLongVarChar, 255, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Datarecebimento, False), UAUADODB.DataTypeEnum.adVarChar, 20, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Antedimentomedicodata, False), UAUADODB.DataTypeEnum.adVarChar, 20, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Antedimentomedicohora, False), UAUADODB.DataTypeEnum.adVarChar, 5, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houveinternacao_sim, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houveinternacao_nao, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.DurTratamento_cat, False), UAUADODB.DataTypeEnum.adVarChar, 5, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Afastardotrabalho_sim, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Afastardotrabalho_nao, False), UAUADODB.DataTypeEnum.adBoolean)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Desc_lesao, False), UAUADODB.DataTypeEnum.adLongVarChar, 200, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Natureza_lesao, False), UAUADODB.DataTypeEnum.adLongVarChar, 200, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Diagnostico_provavel, False), UAUADODB.DataTypeEnum.adLongVarChar, 100, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Cod_cid, False), UAUADODB.DataTypeEnum.adVarChar, 20, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Observacaoemitente, False), UAUADODB.DataTypeEnum.adVarChar, 999, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Chave, False), UAUADODB.DataTypeEnum.adVarChar, 20)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Local_data, False), UAUADODB.DataTypeEnum.adLongVarChar, 150)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Medico, False), UAUADODB.DataTypeEnum.adLongVarChar, 200, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Desclocalacidente, False), UAUADODB.DataTypeEnum.adLongVarChar, 200, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Codemp_evtc, False), UAUADODB.DataTypeEnum.adInteger, 32)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Codtipo_evtc, False), UAUADODB.DataTypeEnum.adLongVarChar, 6, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Idregistro_evtc, False), UAUADODB.DataTypeEnum.adLongVarChar, 20, UAUADODB.FieldAttributeEnum.adFldIsNullable)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Numseqevtcretif_evtc, False), UAUADODB.DataTypeEnum.adInteger, 32)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Codempevtcretif_evtc, False), UAUADODB.DataTypeEnum.adInteger, 32)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Acaoevento_evtc, False), UAUADODB.DataTypeEnum.adInteger, 32)
                .Fields.Append(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.ReciboEntrega_evtc, False), UAUADODB.DataTypeEnum.adLongVarChar, 25, UAUADODB.FieldAttributeEnum.adFldIsNullable)

                ' Opening with no source connection gives an empty, editable recordset that AddNew
                ' can fill row by row.
                .Open()
            End With

            ' Walks the query result forward once. Every pass must end with MoveNext, or the loop
            ' never reaches EOF.
            Do Until rst.EOF

                ' The last working day is looked up separately for each row, keyed by that row's
                ' Num_cat, and the result is used further down for Ultimodiatrabalho.
                dtUltimoDiaTrabalhado = RetornaUltimoDiaTrabalhadoAntesDaCAT(rst.Fields("Num_cat").Value)

                With rstTemp
                    ' AddNew starts a blank row. Columns the code below never assigns stay null in
                    ' that row.
                    .AddNew()
                    ' The three initiative flags each compare CatEmitida_cat with a different
                    ' code. A code that matches none of them leaves all three false.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Iniciativacat_empregador, False)).Value = (rst.Fields("CatEmitida_cat").Value = IniciativaCATEmpregador.Codigo)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Iniciativacat_judicial, False)).Value = (rst.Fields("CatEmitida_cat").Value = IniciativaCATOrdemJudicial.Codigo)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Iniciativacat_orgaofiscalizador, False)).Value = (rst.Fields("CatEmitida_cat").Value = IniciativaCATDetermincaoOrgaoFiscalizador.Codigo)
                    ' The registration source and the issuer flags are written as constant True,
                    ' whatever the row holds.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Fontecadastramento_esocail, False)).Value = True
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipocat_comunicacaoobito, False)).Value = (rst.Fields("Tipo_cat").Value = TipoCatComunicacaoObito.Codigo)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipocat_reabertura, False)).Value = (rst.Fields("Tipo_cat").Value = TipoCatReabertura.Codigo)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipocat_inicial, False)).Value = (rst.Fields("Tipo_cat").Value = TipoCatInicial.Codigo)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Emitente_empregador, False)).Value = True
                    ' Concatenating with an empty string turns a null NumeroCat into an empty
                    ' string. The UAU number column, by contrast, receives Num_cat unchanged.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.NumeroCat, False)).Value = rst.Fields("NumeroCat").Value & ""
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.NumeroCatUau, False)).Value = rst.Fields("Num_cat").Value
                    ' A TipoInsc_emp value of 1 sets the CNPJ flag and 0 sets the CPF flag. Any
                    ' other value leaves both flags false and sends the inscription to the
                    ' CPF-style formatting branch below.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipoinsc_cnpj, False)).Value = (rst.Fields("TipoInsc_emp").Value = 1)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipoinsc_cpf, False)).Value = (rst.Fields("TipoInsc_emp").Value = 0)
                    ' The same test picks the second argument passed to FormatarCpfCnpjCei: 1 when
                    ' the type is 1, otherwise 0.
                    If rst.Fields("TipoInsc_emp").Value = 1 Then
                        .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Empresa_inscricao, False)).Value = formatador.FormatarCpfCnpjCei(rst.Fields("CGC_emp").Value, 1)
                    Else
                        .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Empresa_inscricao, False)).Value = formatador.FormatarCpfCnpjCei(rst.Fields("CGC_emp").Value, 0)
                    End If

                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Razaosocial, False)).Value = rst.Fields("RazaoSocial").Value

                    ' CodAtvEco_Est is converted to an unsigned integer and printed with the
                    ' custom mask 0000-0/00, which needs seven digits. For example, 4120400
                    ' becomes 4120-4/00, and a shorter value such as 120400 is padded to
                    ' 0120-4/00. A null value makes Convert raise an exception, which the Catch
                    ' rethrows.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Cnae, False)).Value = Convert.ToUInt64(rst.Fields("CodAtvEco_Est").Value).ToString("0000\-0\/00")
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Cbo, False)).Value = rst.Fields("CodCbo_Func").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Nomepessoa, False)).Value = rst.Fields("NomeAcidentado").Value
                    ' The person's CPF is formatted with the same second argument, 0, that the
                    ' employer branch uses for non-CNPJ inscriptions.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Cpf, False)).Value = formatador.FormatarCpfCnpjCei(rst.Fields("cpf_pes").Value, 0)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Datanascimento, False)).Value = rst.Fields("data_nascimento").Value
                    ' sexo_pf 0 marks the male column and 1 marks the female column. Any other
                    ' value leaves both unchecked.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Sexo_masculino, False)).Value = (rst.Fields("sexo_pf").Value = 0)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Sexo_feminino, False)).Value = (rst.Fields("sexo_pf").Value = 1)
                    ' The marital status columns are each filled by a separate equality test
                    ' against one code, so a code outside these five leaves all of them false.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Estadocivil_separado, False)).Value = (rst.Fields("EstadoCivil").Value = EstadoCivilRelCATSeparado.Codigo)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Estadocivil_solteiro, False)).Value = (rst.Fields("EstadoCivil").Value = EstadoCivilRelCATSolteiro.Codigo)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Estadocivil_casado, False)).Value = (rst.Fields("EstadoCivil").Value = EstadoCivilRelCATCasado.Codigo)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Estadocivil_viuvo, False)).Value = (rst.Fields("EstadoCivil").Value = EstadoCivilRelCATViuvo.Codigo)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Estadocivil_divorciado, False)).Value = (rst.Fields("EstadoCivil").Value = EstadoCivilRelCATDivorciado.Codigo)


                    ' The source column is looked up by the Categoriatrabalhador enum description,
                    ' so the query must return a column with exactly that name.
                    ' DefineCategoriaTrabalhador reduces the raw value to one code that the four
                    ' category checks below compare against.
                    _categoriaTrabalhador = DefineCategoriaTrabalhador(rst.Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Categoriatrabalhador, False)).Value)

                    ' In VB the first equals sign assigns and the second compares, so each column
                    ' gets True only when the derived category equals that constant.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Categoriatrabalhador_empregado, False)).Value = _categoriaTrabalhador = CategoriaTrabEmpregado.Codigo
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Categoriatrabalhador_domestico, False)).Value = _categoriaTrabalhador = CategoriaTrabEmpDomestico.Codigo
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Categoriatrabalhador_avulso, False)).Value = _categoriaTrabalhador = CategoriaTrabAvulso.Codigo
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Categoriatrabalhador_seguradoespecial, False)).Value = _categoriaTrabalhador = CategoriaTrabSeguradoEspecial.Codigo
                    ' An Area value of 1 checks the urban column and 2 checks the rural column.
                    ' Other values, including a null, leave both unchecked.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Areas_urbanas, False)).Value = (rst.Fields("Area").Value = 1)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Areas_rural, False)).Value = (rst.Fields("Area").Value = 2)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Data_acidente, False)).Value = rst.Fields("DataAcidente_Cat").Value
                    ' TipoAcidente_cat is split on a hyphen and only the first part is compared,
                    ' so a value like X-text is tested as X. The accident hour is copied for every
                    ' type except TipoAcidenteDoenca, which gets an empty string. Because IIf
                    ' evaluates both branches, HoraAcidente_cat is read in every case.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Hora_acidente, False)).Value = IIf(rst.Fields("TipoAcidente_cat").Value.Split("-")(0) <> TipoAcidenteDoenca.Codigo, rst.Fields("HoraAcidente_cat").Value, "")

                    ' The column is cleared first so it holds an empty string whenever the
                    ' condition below fails.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Aposhorasdetrabalho, False)).Value = String.Empty
                    ' Hours worked before the accident are copied for the typical type in every
                    ' case. For the trajeto type they are copied only when the accident date is on
                    ' or after DataInicialValidacaoHorasTrabalhadosAntesAcidente. OrElse skips the
                    ' trajeto test once the first comparison succeeds.
                    If rst.Fields("TipoAcidente_cat").Value.Split("-")(0) = TipoAcidenteTipico.Codigo OrElse (rst.Fields("TipoAcidente_cat").Value.Split("-")(0) = TipoAcidenteTrajeto.Codigo AndAlso
                        rst.Fields("DataAcidente_Cat").Value >= DataInicialValidacaoHorasTrabalhadasAntesAcidente) Then
                        .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Aposhorasdetrabalho, False)).Value = rst.Fields("HoraTrabAntes_cat").Value
                    End If

                    ' A last working day equal to the default Date (Nothing) is written as an
                    ' empty string. Any other date is written as two-digit day, two-digit month
                    ' and four-digit year separated by slashes.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Ultimodiatrabalho, False)).Value = IIf(dtUltimoDiaTrabalhado <> Nothing, Format(dtUltimoDiaTrabalhado, "dd/MM/yyyy"), String.Empty)
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Localacidente, False)).Value = rst.Fields("LocalAcidente").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipo_acidente, False)).Value = rst.Fields("TipoAcidente_cat").Value
                    ' IndAfastamento_cat feeds two column pairs, this one and the
                    ' Afastardotrabalho pair further down, so both pairs always agree for a given
                    ' row.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houveafastamento_sim, False)).Value = rst.Fields("IndAfastamento_cat").Value = True
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houveafastamento_nao, False)).Value = rst.Fields("IndAfastamento_cat").Value = False
                    ' The source column is named by the Tipolocalacid_cat description. Only the
                    ' two location types handled here write the inscription number; any other type
                    ' leaves Numinscricao_localacidente null.
                    Select Case rst.Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tipolocalacid_cat, False)).Value
                        Case TipoLocalEstabelecimentoEmpBrasil.Codigo
                            ' For a location in one of the employer's establishments, tpInsc 1
                            ' selects the CNPJ-style formatter and any other non-null value
                            ' selects the CEI/CNO one. IIf calls both formatters on the same input
                            ' before choosing, so both must accept it. A null tpInsc copies the
                            ' raw number unchanged.
                            If Not IsDBNull(rst.Fields("tpInsc").Value) Then
                                .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Numinscricao_localacidente, False)).Value =
                                 IIf(rst.Fields("tpInsc").Value = 1,
                                     formatador.FormatarNumeroInscCGCEmpeSocial(rst.Fields("Numinscricao_localacidente").Value),
                                     formatador.FormatarNumeroInscCEI_CNOeSocial(rst.Fields("Numinscricao_localacidente").Value))
                            Else
                                .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Numinscricao_localacidente, False)).Value = rst.Fields("Numinscricao_localacidente").Value
                            End If
                        ' For a third-party establishment, the number is formatted together with
                        ' the value of the column named by the Tomador_orh description, which the
                        ' query must also return.
                        Case TipoLocalEstabelecimentoTerceiros.Codigo
                            .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Numinscricao_localacidente, False)).Value = formatador.FormatarNumeroInscricaoTomadoreSocial(rst.Fields("Numinscricao_localacidente").Value, rst.Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Tomador_orh, False)).Value)
                    End Select

                    ' Appending an empty string turns nulls into empty strings, so the test works
                    ' on null values too. The UF and city are written only when both are present;
                    ' otherwise both columns stay null, and a lone UF or city is never shown.
                    If (rst.Fields("Uf_locaLAcidente").Value & "") <> "" AndAlso (rst.Fields("Cidade_locaLAcidente").Value & "") <> "" Then
                        .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Uf_localacidente, False)).Value = rst.Fields("Uf_locaLAcidente").Value
                        .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Municipio_localacidente, False)).Value = rst.Fields("Cidade_locaLAcidente").Value
                    End If

                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Pais, False)).Value = rst.Fields("pais").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Parteatingida, False)).Value = rst.Fields("CodParteAtingida_Cat").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Agentecausador, False)).Value = rst.Fields("CodAgenteCausador_Cat").Value
                    ' As with the worker category, each laterality column is an assignment of a
                    ' comparison. A code matching none of the four constants leaves all four
                    ' false.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Lateralidade_naoaplicavel, False)).Value = rst.Fields("Lateralidade_cat").Value = LateralidadeNaoAplicavel.Codigo
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Lateralidade_esquerda, False)).Value = rst.Fields("Lateralidade_cat").Value = LateralidadeEsquerda.Codigo
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Lateralidade_direita, False)).Value = rst.Fields("Lateralidade_cat").Value = LateralidadeDireita.Codigo
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Lateralidade_ambas, False)).Value = rst.Fields("Lateralidade_cat").Value = LateralidadeAmbas.Codigo
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Desc_situacaogeradora, False)).Value = rst.Fields("DescricaoSituacaoGeradora").Value
                    ' Each yes/no pair (police report, death, hospitalisation) is filled by
                    ' comparing the flag with True and with False, so for a Boolean flag exactly
                    ' one column of the pair is checked.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houveregistropolicial_sim, False)).Value = rst.Fields("IndComunicPolicia_cat").Value = True
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houveregistropolicial_nao, False)).Value = rst.Fields("IndComunicPolicia_cat").Value = False
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houvemorte_sim, False)).Value = rst.Fields("IndObito_cat").Value = True
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houvemorte_nao, False)).Value = rst.Fields("IndObito_cat").Value = False


                    ' A null date of death leaves the nullable column null. A non-null value that
                    ' reads as an empty string becomes an empty string, and anything else is
                    ' formatted as day/month/four-digit year.
                    If Not IsDBNull(rst.Fields("DataObito_cat").Value) Then
                        .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Data_obito, False)).Value = IIf(String.IsNullOrEmpty(rst.Fields("DataObito_cat").Value), "", Format(rst.Fields("DataObito_cat").Value, "dd/MM/yyyy"))
                    End If

                    ' The remaining columns are plain copies from the query, with no formatting or
                    ' null handling. Their null behaviour is whatever the source column delivers.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Observacoes, False)).Value = rst.Fields("Observacao_cat").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Datarecebimento, False)).Value = rst.Fields("DtEntrega_evtc").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Antedimentomedicodata, False)).Value = rst.Fields("DataAtendAtestado_cat").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Antedimentomedicohora, False)).Value = rst.Fields("HoraAtendAtestado_cat").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houveinternacao_sim, False)).Value = rst.Fields("IndInternacao_cat").Value = True
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Houveinternacao_nao, False)).Value = rst.Fields("IndInternacao_cat").Value = False
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.DurTratamento_cat, False)).Value = rst.Fields("DurTratamento_cat").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Afastardotrabalho_sim, False)).Value = rst.Fields("IndAfastamento_cat").Value = True
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Afastardotrabalho_nao, False)).Value = rst.Fields("IndAfastamento_cat").Value = False
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Desc_lesao, False)).Value = rst.Fields("Desc_lesao").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Natureza_lesao, False)).Value = rst.Fields("Natureza_lesao").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Diagnostico_provavel, False)).Value = rst.Fields("DiagProvavel_cat").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Cod_cid, False)).Value = rst.Fields("CodCID_cat").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Observacaoemitente, False)).Value = rst.Fields("ObservEmitente_cat").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Local_data, False)).Value = rst.Fields("LocalData").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Medico, False)).Value = rst.Fields("Medico").Value
                    ' Chave receives Num_cat, the same value written to NumeroCatUau, which lets
                    ' each report row be matched back to its record.
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Chave, False)).Value = rst.Fields("Num_cat").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.Desclocalacidente, False)).Value = rst.Fields("DescLocalAcid_cat").Value
                    .Fields(MetodosGerais.GetEnumDescription(RelatorioCATHelper.CAMPOS_RELATORIO.ReciboEntrega_evtc, False)).Value = rst.Fields("ReciboEntrega_evtc").Value

                    ' Update commits the new row to the in-memory recordset; without it the next
                    ' AddNew would start over on an uncommitted row.
                    .Update()
                End With

                ' Moves to the next source row; it must be the last step of each pass so the loop
                ' can reach EOF.
                rst.MoveNext()
            Loop

            ' After AddNew and Update the recordset's current position is the last row added. A
            ' caller that reads from the start may need to move to the first record.
            Return rstTemp

        Catch ex As Exception
            ' Throw with no argument rethrows the original exception with its stack trace, and the
            ' partly filled recordset is not returned.
            Throw
        End Try

    End Function

End Class
