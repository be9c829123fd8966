' Holds one material record as nullable typed properties, plus a per-instance table that gives
' each property name a column name, a screen label and an Alterar flag. Callers fill properties by
' name through SetValueColumn or SetValueColumnFromRS, which find the backing field by reflection,
' store the value or Nothing, and set that name's flag. Alterar reads the flag back.
' GetOriginalFieldName and GetNomeCampoTela turn a property name into its column name or its
' label. Unit rows and composition-replacement rows are gathered in two lists through the Add
' methods.
Imports System.ComponentModel.DataAnnotations
Imports System.Reflection
Imports UAU.Dal.Contracts.Structs

Public Class InsumosGeralModelo
    Public Property codigo As String
    Public Property descricao As String
    ''' <summary>
    ''' Created with the instance, so it is never Nothing unless reassigned; AddUnidadeInsumo
    ''' appends to it and never checks for duplicates.
    ''' </summary>
    Public Property unidadesInsumo As New List(Of UnidadeInsumo)
    Public Property usuario As String
    Public Property usuarioAlteracao As String
    ''' <summary>
    ''' The code meanings appear only in the labels built in New: 0 active, 1 inactive. The same
    ''' holds for confirmado, controle, controlaEstoque, pagamentoSobre, patrimonio, tipoPagamento,
    ''' grupo and verificacaoSGQ.
    ''' </summary>
    Public Property status As Byte?
    Public Property confirmado As Byte?
    Public Property controlarPrecoMeta As Boolean?
    Public Property diasDeCompra As Short?
    Public Property diasUtilizacao As Short?
    Public Property numeroDeCompras As Short?
    Public Property diasEntrega As Short?
    Public Property numeroPagamentos As Short?
    Public Property tipoPagamento As Byte?
    Public Property controle As Byte?
    Public Property controlaEstoque As Byte?
    Public Property pagamentoSobre As Byte?
    Public Property preco As Double?
    Public Property dataCotacao As Date?
    Public Property dataCadastro As Date?
    Public Property frequenciaCompra As String
    Public Property comoPagar As String
    Public Property CAP As String
    Public Property CAPAplicacao As String
    Public Property categoriaMovFin As String
    Public Property CAPEstorno As String
    Public Property CAPTransacaoFinanceira As String
    Public Property NCM As String
    Public Property CEST As String
    Public Property aplicacao As Short?
    Public Property grupo As Byte?
    Public Property calcEncargo As Byte?
    Public Property controlaFVM As Boolean?
    Public Property patrimonio As Byte?
    Public Property depreciacao As String
    Public Property grupoDeInsumos As String
    Public Property rateioParaMecanicos As Double?
    Public Property indicadorUtilBem As Byte?
    Public Property capacidadeDiariaTrabalho As String
    Public Property marcaModelo As String
    Public Property subgrupo As Integer?
    Public Property itemManutencao As Boolean?
    Public Property categoriaIns As String
    ''' <summary>
    ''' Created with the instance; AddComposicaoSubstituir appends to it only when at least one of
    ''' the two codes is non-blank.
    ''' </summary>
    Public Property composicoesSubstituir As New List(Of ComposicaoSubstituir)
    Public Property validado As Boolean
    Public Property alterado As Boolean
    Public Property inativarVincUnidPadraoSubstituida As Boolean?
    Public Property porcQtdeExcedidaEntrega As Double?
    Public Property porcPrecoExcedidoEntrega As Double?
    Public Property porcPrecoReduzidoEntrega As Double?
    Public Property criterioVerificacaoSGQ As String
    Public Property especificacaoSGQ As String
    Public Property identificacaoSGQ As String
    Public Property orientacaoSGQ As String
    Public Property observacaoSGQ As String
    Public Property verificacaoSGQ As Byte?

    ''' <summary>
    ''' A public field rather than a property, so it has no underscore-prefixed backing field and
    ''' GetFieldInfo can never reach it. Each instance builds its own list in New, so Alterar flags
    ''' are never shared between records.
    ''' </summary>
    Public configsInsumosGeralModelo As New List(Of ConfigInsumosGeralModelo)

    ''' <summary>
    ''' Fills the lookup table that the by-name methods search. An entry's NomeNormalizado must
    ''' match a property name for a call by name to both set the value and flag it. A name given
    ''' here but absent as a property has no backing field for SetValueColumn to find.
    ''' </summary>
    Sub New()
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "aplicacao", .NomeOriginal = "NumApi_ins", .NomeCampoTela = "Aplicação"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "calcEncargo", .NomeOriginal = "Encargo_ins", .NomeCampoTela = "Cálc.de Encargo"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "CAP", .NomeOriginal = "Cap_ins", .NomeCampoTela = "CAP"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "capacidadeDiariaTrabalho", .NomeOriginal = "CapacTrabEquip_ins", .NomeCampoTela = "Capacidade diária de trabalho"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "CAPAplicacao", .NomeOriginal = "CapAplic_Ins", .NomeCampoTela = "CAP. Aplic. Material"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "CAPEstorno", .NomeOriginal = "CapEstorno_ins", .NomeCampoTela = "CAP estorno"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "CAPTransacaoFinanceira", .NomeOriginal = "CapTransacaoFin_ins", .NomeCampoTela = "CAP transação fin."})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "categoriaMovFin", .NomeOriginal = "CategMovFin_ins", .NomeCampoTela = "Categ. de mov. fin."})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "CEST", .NomeOriginal = "CEST_ins", .NomeCampoTela = "CEST"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "codigo", .NomeOriginal = "Cod_ins", .NomeCampoTela = "Código"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "comoPagar", .NomeOriginal = "Tvenc_ins", .NomeCampoTela = "Como pagar"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "confirmado", .NomeOriginal = "Conf_ins", .NomeCampoTela = "Confirmado (0 - Pendente, 1 - Confirmado)"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "controlarPrecoMeta", .NomeOriginal = "ControlaPrecoMeta_Ins", .NomeCampoTela = "Controla preço meta (true - Controla; false - Não controla)"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "controle", .NomeOriginal = "G1G2_ins", .NomeCampoTela = "Controle (1 - Qtde, 2 - Verba)"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "dataCotacao", .NomeOriginal = "Dtcot_ins", .NomeCampoTela = "Dt. cotação"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "dataCadastro", .NomeOriginal = "DataCad_ins", .NomeCampoTela = "Data cadastro"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "depreciacao", .NomeOriginal = "CodDeprec_ins", .NomeCampoTela = "Depreciação"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "descricao", .NomeOriginal = "Descr_ins", .NomeCampoTela = "Descrição"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "diasDeCompra", .NomeOriginal = "Compra_ins", .NomeCampoTela = "Dias de compra"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "diasEntrega", .NomeOriginal = "Antec_ins", .NomeCampoTela = "Dias de entrega"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "diasUtilizacao", .NomeOriginal = "Util_ins", .NomeCampoTela = "Dias de utilização"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "controlaEstoque", .NomeOriginal = "Est_ins", .NomeCampoTela = "Estoque (0 - Não controla, 1 - Controla)"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "frequenciaCompra", .NomeOriginal = "Tcompra_ins", .NomeCampoTela = "Freq. de compra"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "grupo", .NomeOriginal = "Tipo_ins", .NomeCampoTela = "Grupo (0 - Nenhum, 1 - MÃO-DE-OBRA, 2 - EQUIPAMENTOS, 3 - MATERIAIS, 4 - SERVIÇOS, 5 - TRANSPORTE)"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "grupoDeInsumos", .NomeOriginal = "CodGrupo_Ins", .NomeCampoTela = "Grupo de insumos"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "indicadorUtilBem", .NomeOriginal = "IndUtilizacaoBem_ins", .NomeCampoTela = "Indicador util. bem"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "itemManutencao", .NomeOriginal = "ItemManutPat_Ins", .NomeCampoTela = "Item de manutenção"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "marcaModelo", .NomeOriginal = "CodMarcPat_Ins", .NomeCampoTela = "Marca/Modelo"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "NCM", .NomeOriginal = "NCM_Ins", .NomeCampoTela = "NCM"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "numeroDeCompras", .NomeOriginal = "NCompra_ins", .NomeCampoTela = "Nº de compra"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "numeroPagamentos", .NomeOriginal = "NTVenc_ins", .NomeCampoTela = "Nº de pgto"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "pagamentoSobre", .NomeOriginal = "DtVenc_ins", .NomeCampoTela = "Pagamento sobre (1 - Entrega, 2 - Pedido)"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "patrimonio", .NomeOriginal = "Patrimonio_Ins", .NomeCampoTela = "Patrimônio (0 - Não, 1 - Sim)"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "preco", .NomeOriginal = "Preco_ins", .NomeCampoTela = "preço"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "rateioParaMecanicos", .NomeOriginal = "PorServ_Ins", .NomeCampoTela = "% de rateio para mecânicos"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "status", .NomeOriginal = "AtInat_ins", .NomeCampoTela = "Status (0 - Ativo, 1 - Inativo)"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "subgrupo", .NomeOriginal = "CodSubGrPat_Ins", .NomeCampoTela = "Subgrupo"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "tipoPagamento", .NomeOriginal = "TPagto_ins", .NomeCampoTela = "Tipo (0 - Cotação, 1 - Medição, 2 - Solic. Pagto)"})
        ' These three names, together with unidadePadrao and unidadeAtiva, are the members
        ' AddUnidadeInsumo sets on UnidadeInsumo, not properties of this class. GetFieldInfo finds
        ' no field for them, so they serve only label, column-name and flag lookups.
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "unidade", .NomeOriginal = "Unid_ins", .NomeCampoTela = "Unidade"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "unidadePadrao", .NomeOriginal = "Padrao_UnIns", .NomeCampoTela = "Unidade padrão?"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "unidadeAtiva", .NomeOriginal = "AtInat_UnIns", .NomeCampoTela = "Unidade ativa?"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "usuario", .NomeOriginal = "QuemCad_ins", .NomeCampoTela = "Quem cadastrou"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "usuarioAlteracao", .NomeOriginal = "UsrAlt_ins", .NomeCampoTela = "Quem alterou"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "controlaFVM", .NomeOriginal = "Controlar_ins", .NomeCampoTela = "Controlar FVM (0 - Não, 1 - Sim"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "categoriaIns", .NomeOriginal = "Categ_ins", .NomeCampoTela = "Categoria"})
        ' The next three entries reuse the property name as the column name and have an empty
        ' label. GetOriginalFieldName excludes them and returns Nothing for them.
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "codigoInsumoSubstituirNasComposicoes", .NomeOriginal = "codigoInsumoSubstituirNasComposicoes", .NomeCampoTela = ""})
        ' Maps the name codigoComposicao to the column composicoesSubstituir. That name matches a
        ' ComposicaoSubstituir member, not a property here.
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "codigoComposicao", .NomeOriginal = "composicoesSubstituir", .NomeCampoTela = ""})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "inativarVincUnidPadraoSubstituida", .NomeOriginal = "inativarVincUnidPadraoSubstituida", .NomeCampoTela = ""})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "porcQtdeExcedidaEntrega", .NomeOriginal = "PorcTolEntrega_ins", .NomeCampoTela = "Qtde. excedida entrega(%)"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "porcPrecoExcedidoEntrega", .NomeOriginal = "PorcTotPrecoUnit_ins", .NomeCampoTela = "Preço excedido entrega(%)"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "porcPrecoReduzidoEntrega", .NomeOriginal = "PorcTotPrecoUnitReducao_ins", .NomeCampoTela = "Preço reduzido entrega(%)"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "criterioVerificacaoSGQ", .NomeOriginal = "Crite_ins", .NomeCampoTela = "Critério de verificação do SGQ"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "especificacaoSGQ", .NomeOriginal = "Especi_ins", .NomeCampoTela = "Especificação para o SGQ"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "identificacaoSGQ", .NomeOriginal = "Iden_ins", .NomeCampoTela = "Identificação / Obs. Aplicada para o SGQ"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "orientacaoSGQ", .NomeOriginal = "Orienta_ins", .NomeCampoTela = "Orientação para o SGQ"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "observacaoSGQ", .NomeOriginal = "Obs_ins", .NomeCampoTela = "Preservação / Observação para o SGQ"})
        configsInsumosGeralModelo.Add(New ConfigInsumosGeralModelo With {.NomeNormalizado = "verificacaoSGQ", .NomeOriginal = "Verifi_ins", .NomeCampoTela = "Tipo do critério de verificação (0 - Descrever critério, 1 - Anexar documento"})
    End Sub


    ''' <summary>
    ''' Returns the column name for a property name. It returns Nothing when no entry matches, and
    ''' also for the four excluded names even though they have entries. Example: "diasEntrega" gives
    ''' "Antec_ins", while "controlaFVM" gives Nothing although its entry holds "Controlar_ins".
    ''' </summary>
    Function GetOriginalFieldName([field] As String) As String
        Return (From x In configsInsumosGeralModelo
                Where x.NomeNormalizado = [field] And Not {"codigoInsumoSubstituirNasComposicoes", "codigoComposicao", "inativarVincUnidPadraoSubstituida", "controlaFVM"}.Contains(x.NomeNormalizado)).Select(Function(x) x.NomeOriginal).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Returns the first matching entry's label. An unknown name gives Nothing, and the three
    ''' replacement entries give an empty string.
    ''' </summary>
    Public Function GetNomeCampoTela([field] As String) As String
        Return (From x In configsInsumosGeralModelo
                Where x.NomeNormalizado = [field]).Select(Function(x) x.NomeCampoTela).FirstOrDefault()
    End Function
    ''' <summary>
    ''' Visual Basic names an auto-implemented property's backing field with a leading underscore,
    ''' and IgnoreCase lets "ncm" find _NCM. A name that is not a property of this class returns
    ''' Nothing, and every setter below then fails on SetValue.
    ''' </summary>
    Private Function GetFieldInfo(columnName As String) As FieldInfo
        Return [GetType]().GetField("_" & columnName, BindingFlags.IgnoreCase Or BindingFlags.NonPublic Or BindingFlags.Instance)
    End Function

    ''' <summary>
    ''' When value is Nothing, defaultValue replaces it. A blank string is not replaced and clears
    ''' the field to Nothing even when a default is given. Example: ("preco", Nothing, True, 0)
    ''' stores 0 and flags preco, while ("preco", " ", True, 0) stores Nothing.
    ''' </summary>
    Public Sub SetValueColumn(columnName As String, value As Object, Optional alterar As Boolean = False, Optional defaultValue As Object = Nothing)
        Dim fieldInfo = GetFieldInfo(columnName)
        If IsNothing(value) AndAlso Not IsNothing(defaultValue) Then
            value = defaultValue
        End If

        If IsNothing(value) OrElse value.ToString.Trim = "" Then
            fieldInfo.SetValue(Me, Nothing)
        Else
            ' FieldInfo.SetValue throws ArgumentException when value cannot be assigned to the
            ' field's type. The value that reaches the next line must therefore already fit, for
            ' example a Short for diasEntrega or a Byte for status.
            FormatarUtil.GetConvertedValue(value, fieldInfo)
            fieldInfo.SetValue(Me, value)
        End If

        ' Matches the name by upper-casing both sides, so the flag is found whatever the caller's
        ' casing. A name missing from the table still sets the field but flags nothing.
        Dim index = configsInsumosGeralModelo.FindIndex(Function(x) x.NomeNormalizado.ToUpper = columnName.ToUpper)
        If index <> -1 Then configsInsumosGeralModelo.Item(index).Alterar = alterar
    End Sub

    ''' <summary>
    ''' Returns an empty string when the column was set or cleared. It returns columnName only when
    ''' conversion fails and alterar is True, and in that case the field and flag are left
    ''' untouched. value must not be Nothing, since ToString is called on it first.
    ''' </summary>
    Public Function SetValueColumnFromRS(columnName As String, value As Object, Optional alterar As Boolean = False, Optional defaultValue As Object = Nothing) As String
        Dim fieldInfo = GetFieldInfo(columnName)
        Dim columnSetadaComSucesso = True
        ' A blank value takes defaultValue. Example: ("diasEntrega", "", True, 0) stores 0, as
        ' long as conversion succeeds, and flags the column, whereas a blank with no default
        ' clears the field.
        If value.ToString.Trim = "" AndAlso Not IsNothing(defaultValue) Then value = defaultValue
        If value.ToString.Trim = "" AndAlso IsNothing(defaultValue) Then
            fieldInfo.SetValue(Me, Nothing)
        Else
            columnSetadaComSucesso = FormatarUtil.GetConvertedValue(value, fieldInfo)
            ' When conversion fails and alterar is False, the field keeps its previous value.
            ' Execution still reaches MarcaPraAlterar, which records False for the column.
            If (Not columnSetadaComSucesso) Then
                If (alterar) Then
                    Return columnName
                End If
            Else
                fieldInfo.SetValue(Me, value)
            End If
        End If
        MarcaPraAlterar(columnName, alterar)
        Return ""
    End Function

    ''' <summary>
    ''' Compares names with =, not the case-folding match SetValueColumn uses. A call therefore
    ''' reaches the flag only when columnName matches an entry's NomeNormalizado under the project's
    ''' string-compare setting. Unknown names are ignored.
    ''' </summary>
    Public Sub MarcaPraAlterar(columnName As String, alterar As Boolean)
        Dim index = configsInsumosGeralModelo.FindIndex(Function(x) x.NomeNormalizado = columnName)
        If index <> -1 Then configsInsumosGeralModelo.Item(index).Alterar = alterar
    End Sub

    ''' <summary>
    ''' Shared helper that returns defaultValue in place of a blank value, and otherwise returns
    ''' value unchanged. Example: ("  ", 1) gives 1, and ("  ") with no default gives the blank
    ''' string back. value must not be Nothing.
    ''' </summary>
    Public Shared Function GetValueColumnFromRS(value As Object, Optional defaultValue As Object = Nothing) As Object
        If value.ToString.Trim = "" AndAlso Not IsNothing(defaultValue) Then value = defaultValue
        Return value
    End Function

    ''' <summary>
    ''' Reads the flag set by SetValueColumn, SetValueColumnFromRS or MarcaPraAlterar. It relies on
    ''' Find returning an entry for fieldName, so the name must be one of those added in New.
    ''' </summary>
    Function Alterar(fieldName As String) As Boolean
        Return configsInsumosGeralModelo.Find(Function(x) x.NomeNormalizado = fieldName).Alterar
    End Function

    ''' <summary>
    ''' Builds a unit row from its three parts and appends it. A second row for the same unit code
    ''' is added too.
    ''' </summary>
    Public Sub AddUnidadeInsumo(codigoUnidade As String, unidadePadrao As Byte, unidadeAtiva As Byte)
        unidadesInsumo.Add(New UnidadeInsumo With {.unidade = codigoUnidade, .unidadePadrao = unidadePadrao, .unidadeAtiva = unidadeAtiva})
    End Sub

    Public Sub AddUnidadeInsumo(unidadeInsumo As UnidadeInsumo)
        unidadesInsumo.Add(unidadeInsumo)
    End Sub

    ''' <summary>
    ''' Wraps the two codes and passes them to the overload below, so the blank-pair filter applies
    ''' here as well.
    ''' </summary>
    Public Sub AddComposicaoSubstituir(codigoInsumo As String, codigoComposicao As String)
        AddComposicaoSubstituir(New ComposicaoSubstituir With {
                                .codigoInsumo = codigoInsumo,
                                .codigoComposicao = codigoComposicao
                                })
    End Sub

    ''' <summary>
    ''' A pair is dropped when both codes trim to empty. Example: ("  ", "") is skipped, while ("",
    ''' "C1") is kept. codigoInsumo is always trimmed, so it must not be Nothing, and
    ''' codigoComposicao is trimmed only when codigoInsumo is blank.
    ''' </summary>
    Public Sub AddComposicaoSubstituir(composicaoSubstituir As ComposicaoSubstituir)
        If composicaoSubstituir.codigoInsumo.Trim <> "" OrElse composicaoSubstituir.codigoComposicao.Trim <> "" Then _
            composicoesSubstituir.Add(composicaoSubstituir)
    End Sub

    ''' <summary>
    ''' The material named to take this one's place in the compositions; Nothing or empty when none.
    ''' A batch update refuses to inactivate a material that carries one.
    ''' </summary>
    Public Property codigoInsumoSubstituir As String

End Class
