''' <summary>
''' Describes the Terreno fields for the generic structure validator, which reads both properties by
''' name through reflection. EstruturaValidacaoEntidade returns a fixed list of field rules: name,
''' label, SQL type, sizes, whether null is allowed and optional regex checks.
''' EstruturaValidacaoCustomizada returns the custom field list that the inherited lookup finds for
''' the table "Terreno" and a process code. The validator walks a list in order, skips fields the
''' entity does not have, and collects its messages in a ResultadoExecucao.
''' </summary>
Public Class TerrenoValidacao
    Inherits EstruturaEntidade
    Implements IEstruturaValidacao

    ''' <summary>
    ''' The custom validator reads this property by reflection and passes the process code as its
    ''' single index argument, so the signature must stay one Short parameter.
    ''' </summary>
    Public ReadOnly Property EstruturaValidacaoCustomizada(codigoProcesso As Short) As List(Of PropriedadeEntidade)
        Get
            Try

                ' The table name selects which custom fields come back; an empty list means no
                ' custom checks.
                Return BuscarListaDeCamposCustomizado("Terreno", codigoProcesso)

            Catch ex As Exception
                ' Rethrows the original exception with its stack trace unchanged.
                Throw
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Each read builds a new list, so changes a caller makes to the entries do not carry over to
    ''' the next read.
    ''' </summary>
    Public ReadOnly Property EstruturaValidacaoEntidade() As List(Of PropriedadeEntidade) _
        Implements IEstruturaValidacao.EstruturaValidacaoEntidade
        Get
            Try
                Dim lista As New List(Of PropriedadeEntidade)

                ' The first entry accepts only ASCII letters and digits: "T01" passes, while
                ' "T-01" fails on the hyphen and adds the attached message. Empty values skip the
                ' pattern and hit the required-field check instead.
                With lista
                    '' Identificação do Terreno 
                    '' Terreno
                    .Add(New PropriedadeEntidade("Codigo_Terr", "Código do Terreno", "varchar", "20", "", "", False,
                                                 New List(Of ValidarExpressao) From
                                                 {New ValidarExpressao("^([a-zA-Z0-9])*$",
                                                                       "Para o Cód. do terreno, Informe um valor válido, entre [0-9 e A-Z].")}))
                    ' A description longer than the declared 100 characters is reported together
                    ' with its actual length, for example 101.
                    .Add(New PropriedadeEntidade("Descricao_Terr", "Descrição do terreno", "varchar", "100", "", "", False))

                    ' Entries marked False are required. For int and numeric types the validator
                    ' flags Nothing or a negative value, so 0 passes.
                    .Add(New PropriedadeEntidade("NumBrr_Terr", "Núm. Bairro", "int", "", "10", "0", False))
                    .Add(New PropriedadeEntidade("NumLogr_Terr", "Núm. Logradouro", "int", "", "10", "0", False))
                    .Add(New PropriedadeEntidade("NumEnd_Terr", "Núm. Endereço", "varchar", "20", "", "", False))
                    .Add(New PropriedadeEntidade("ReferEnd_Terr", "Referência", "varchar", "80", "", "", True))
                    .Add(New PropriedadeEntidade("Zona_Terr", "Cód. Zoneamento", "varchar", "20", "", "", True))
                    ' For entries marked True the validator asks the entity's IsColumnNull and,
                    ' when it answers true, calls SetColumnNull for that field.
                    .Add(New PropriedadeEntidade("CoefZona_Terr", "Coef. Zoneamento", "numeric", "", "18", "2", True))
                    .Add(New PropriedadeEntidade("Area_Terr", "Área Total", "numeric", "", "18", "6", False))
                    .Add(New PropriedadeEntidade("Anexos_Terr", "Anexo", "tinyint", "", "3", "0", True))
                    .Add(New PropriedadeEntidade("UsrCad_Terr", "Usuário do cadastro", "varchar", "8", "", "", False))
                    .Add(New PropriedadeEntidade("DataCad_Terr", "Data do cadastro", "datetime", "", "", "", False))
                    .Add(New PropriedadeEntidade("UsrAlt_Terr", "Usuário da alteração", "varchar", "8", "", "", True))
                    .Add(New PropriedadeEntidade("DataAlt_Terr", "Data da alteração", "datetime", "", "", "", True))
                    .Add(New PropriedadeEntidade("Latitude_Terr", "Latitude", "varchar", "50", "", "", True))
                    .Add(New PropriedadeEntidade("Longitude_Terr", "Longitude", "varchar", "50", "", "", True))
                    .Add(New PropriedadeEntidade("Observacao_Terr", "Observação", "varchar", "2000", "", "", True))
                    .Add(New PropriedadeEntidade("AreaUtil_Terr", "Área privativa", "numeric", "", "18", "6", True))
                    .Add(New PropriedadeEntidade("CodCateg_Terr", "Categoria de Workflow", "varchar", "30", "", "", True))
                    .Add(New PropriedadeEntidade("UnidArea_Terr", "Unidade da área total", "varchar", "5", "", "", True))
                    .Add(New PropriedadeEntidade("UnidLote_Terr", "Unidade do tamanho mínimo do lote", "varchar", "5", "", "", True))
                    .Add(New PropriedadeEntidade("AreaAPP_Terr", "Área de APP", "numeric", "", "18", "6", False))
                    .Add(New PropriedadeEntidade("AreaSaldo_Terr", "Saldo de área", "numeric", "", "18", "6", False))
                    .Add(New PropriedadeEntidade("AreaLote_Terr", "Tamanho mínimo de lote", "numeric", "", "18", "6", False))
                    .Add(New PropriedadeEntidade("ValorLote_Terr", "Valor médio de venda do lote", "numeric", "", "18", "6", False))
                    .Add(New PropriedadeEntidade("InfraEstrutura_Terr", "Descrição da infraestrutura", "varchar", "5000", "", "", True))
                    .Add(New PropriedadeEntidade("QtdeHabitante_Terr", "Quantidade de habitantes", "numeric", "", "18", "6", False))
                    .Add(New PropriedadeEntidade("RendaPerCapta_Terr", "Renda per capta da cidade", "numeric", "", "18", "6", False))
                    ' The validator checks only presence and sign for these tinyint codes, not
                    ' which codes are allowed.
                    .Add(New PropriedadeEntidade("TipoArea_Terr", "Tipo de área", "tinyint", "", "3", "0", False))
                    .Add(New PropriedadeEntidade("OrigemCad_Terr", "Origem do cadastro", "tinyint", "", "3", "0", False))
                    .Add(New PropriedadeEntidade("ValorVGV_Terr", "VGV do terreno", "numeric", "", "18", "6", False))
                    .Add(New PropriedadeEntidade("codPesCorretor_Terr", "Nome do(a) agenciador(a)", "int", "", "10", "0", True))
                    .Add(New PropriedadeEntidade("QtdeLote_Terr", "Quantidade de lotes", "int", "", "10", "0", False))
                    .Add(New PropriedadeEntidade("StatusArea_Terr", "Status da área", "tinyint", "", "3", "0", False))
                    .Add(New PropriedadeEntidade("Numvtwf_Terr", "Núm. Workflow", "int", "", "10", "0", True))
                    .Add(New PropriedadeEntidade("CodOrigem_Terr", "Terreno de origem", "varchar", "20", "", "", True))
                End With

                ' Add order is the order the validator visits fields, and so the order of its
                ' messages.
                Return lista

            Catch ex As Exception
                Throw
            End Try

        End Get
    End Property
End Class
