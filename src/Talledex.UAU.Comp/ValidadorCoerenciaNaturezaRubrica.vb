' Checks whether a payroll rubric's settings match the expected combination for its coherence
' type. The settings are a nature code, a quantity/value calculation indicator and a rubric type.
' An instance holds the settings under test, and ListaCoerencia holds the expected combinations,
' one per EnTipoCoerencia value, built from GerProventoDesconto codes.
' ValidarCoerenciaBancoDeHoras demands an exact match on all fields and reports through a
' ResultadoExecucao. ValidarUtilizacaoBancoHoras and ValidarUtilizacao return message text
' instead, which is empty when nothing differs.
Imports Talledex.UAU.Repositorio

Public Class ValidadorCoerenciaNaturezaRubrica

    Private Property CodigoNatureza As String
    Private Property IndicadorQuantidadeValor As String
    Private Property TipoRubrica As String
    ''' <summary>
    ''' Picks the expected row; every validator looks that row up by this value.
    ''' </summary>
    Private Property eTipoCorencia As EnTipoCoerencia
    Private Property Descricao As String

    ''' <summary>
    ''' Supplies the calculation-type and rubric-type codes placed in the table, and the lookups
    ''' that turn those codes into display text for messages.
    ''' </summary>
    Private ReadOnly _GerProventoDesconto As New GerProventoDesconto

    ''' <summary>
    ''' Built anew on every read, so each Exists or Find call creates six fresh instances. Each enum
    ''' value appears in exactly one row, so Find by type always returns that type's row.
    ''' </summary>
    Public ReadOnly Property ListaCoerencia As List(Of ValidadorCoerenciaNaturezaRubrica)
        Get
            Return New List(Of ValidadorCoerenciaNaturezaRubrica) From {
                New ValidadorCoerenciaNaturezaRubrica("9950", _GerProventoDesconto.TipoCalculoRubricaValor, _GerProventoDesconto.RubricaInformativa, EnTipoCoerencia.InfoHorasExtra),
                New ValidadorCoerenciaNaturezaRubrica("9951", _GerProventoDesconto.TipoCalculoRubricaValor, _GerProventoDesconto.RubricaInformativa, EnTipoCoerencia.InfoHorasCompensadas),
                New ValidadorCoerenciaNaturezaRubrica("1004", _GerProventoDesconto.TipoCalculoRubricaQuantidade, _GerProventoDesconto.RubricaProvento, EnTipoCoerencia.PagamentoHorasExtras),
                New ValidadorCoerenciaNaturezaRubrica("9209", _GerProventoDesconto.TipoCalculoRubricaQuantidade, _GerProventoDesconto.RubricaDesconto, EnTipoCoerencia.FaltasAtrasos),
                New ValidadorCoerenciaNaturezaRubrica("9911", _GerProventoDesconto.TipoCalculoRubricaValor, _GerProventoDesconto.RubricaInformativa, EnTipoCoerencia.InfoAssistenciaMedica),
                New ValidadorCoerenciaNaturezaRubrica("9219", _GerProventoDesconto.TipoCalculoRubricaValor, _GerProventoDesconto.RubricaDesconto, EnTipoCoerencia.DescontoAssistenciaMedica)
            }
        End Get
    End Property

    ''' <summary>
    ''' These descriptions are what messages print beside the expected nature code through
    ''' GetEnumDescription. InfoHorasExtra and PagamentoHorasExtras share the same text.
    ''' </summary>
    Public Enum EnTipoCoerencia

        <ComponentModel.Description("Horas extraordinárias")>
        InfoHorasExtra

        <ComponentModel.Description("Horas compensadas")>
        InfoHorasCompensadas

        <ComponentModel.Description("Horas extraordinárias")>
        PagamentoHorasExtras

        <ComponentModel.Description("Faltas ou atrasos")>
        FaltasAtrasos

        <ComponentModel.Description("Assistência Médica")>
        InfoAssistenciaMedica

        <ComponentModel.Description("Desconto de assistência médica ou odontológica")>
        DescontoAssistenciaMedica

    End Enum

    ''' <summary>
    ''' Used for the table rows and for full checks; descricao is only printed in the first message
    ''' of ValidarCoerenciaBancoDeHoras.
    ''' </summary>
    Public Sub New(ByVal codigoNatureza As String, ByVal indicadorQuantidadeValor As String, ByVal tipoRubrica As String, ByVal eTipo As EnTipoCoerencia, Optional descricao As String = "")
        Me.CodigoNatureza = codigoNatureza
        Me.IndicadorQuantidadeValor = indicadorQuantidadeValor
        Me.TipoRubrica = tipoRubrica
        Me.eTipoCorencia = eTipo
        Me.Descricao = descricao
    End Sub

    ''' <summary>
    ''' Leaves the calculation indicator and rubric type as Nothing, which suits
    ''' ValidarUtilizacaoBancoHoras because it compares only nature code and type.
    ''' </summary>
    Public Sub New(ByVal codigoNatureza As String, ByVal eTipo As EnTipoCoerencia)
        Me.CodigoNatureza = codigoNatureza
        Me.eTipoCorencia = eTipo
    End Sub

    Friend Function ValidarCoerenciaBancoDeHoras() As ResultadoExecucao

        Dim resExec As New ResultadoExecucao With {.Sucesso = True}

        ' Passes only if one row equals all four fields. For example, nature 1004 with
        ' PagamentoHorasExtras passes only with the quantity calculation code and the provento
        ' rubric type.
        If Not ListaCoerencia.Exists(Function(c) c.CodigoNatureza = CodigoNatureza AndAlso
                                                c.IndicadorQuantidadeValor = IndicadorQuantidadeValor AndAlso
                                                c.TipoRubrica = TipoRubrica AndAlso
                                                c.eTipoCorencia = eTipoCorencia) Then

            Dim lista = ListaCoerencia.Find(Function(c) c.eTipoCorencia = eTipoCorencia)

            resExec.AddMensagem($"A parametrização da rubrica {CodigoNatureza} - {Descricao} está incorreta.")
            resExec.AddMensagem("A parametrização correta é:")

            ' An empty code also gets this line, printed as the expected code plus enum text, e.g.
            ' "9209 - Faltas ou atrasos".
            If CodigoNatureza = "" OrElse CodigoNatureza <> lista.CodigoNatureza Then
                resExec.AddMensagem($"Natureza da rubrica = {lista.CodigoNatureza} - {MetodosGerais.GetEnumDescription(lista.eTipoCorencia, False)}")
            End If

            ' Only fields that differ from the expected row get a line; calculation type is shown
            ' by description alone.
            If IndicadorQuantidadeValor <> lista.IndicadorQuantidadeValor Then
                resExec.AddMensagem($"Tipo cálculo = {_GerProventoDesconto.TiposCalculoRubricas.RetornaValorPorChave(lista.IndicadorQuantidadeValor)}")
            End If

            If TipoRubrica <> lista.TipoRubrica Then
                resExec.AddMensagem($"Tipo da rubrica = {lista.TipoRubrica} - {_GerProventoDesconto.TiposDeRubricas.RetornaValorPorChave(lista.TipoRubrica)}")
            End If

            ' The blank message separates this block from any later messages added to the same
            ' result.
            resExec.AddMensagem("")
            resExec.Sucesso = False

        End If

        Return resExec

    End Function

    ''' <summary>
    ''' Compares only the nature code against the row for eTipoCorencia, and returns an empty string
    ''' when it matches.
    ''' </summary>
    Friend Function ValidarUtilizacaoBancoHoras() As String

        Dim descricaoBh = String.Empty

        ' Only these two types get a suffix. For example, PagamentoHorasExtras with code 1005
        ' yields a message ending "1004 - Horas extraordinárias - Indenização de banco de horas.".
        If eTipoCorencia = EnTipoCoerencia.PagamentoHorasExtras Then
            descricaoBh = " - Indenização de banco de horas"
        ElseIf eTipoCorencia = EnTipoCoerencia.InfoHorasCompensadas Then
            descricaoBh = " - Banco de horas"
        End If

        If Not ListaCoerencia.Exists(Function(c) c.CodigoNatureza = CodigoNatureza AndAlso
                                               c.eTipoCorencia = eTipoCorencia) Then
            Dim lista = ListaCoerencia.Find(Function(c) c.eTipoCorencia = eTipoCorencia)

            Return $"A rubrica está sendo utilizada no banco de horas. O parâmetro 'Natureza da rubrica' não pode ser diferente de {lista.CodigoNatureza} - {MetodosGerais.GetEnumDescription(lista.eTipoCorencia, False)}{descricaoBh}."

        Else
            Return String.Empty
        End If
    End Function


    ''' <summary>
    ''' Checks type, nature and calculation indicator independently against the same row, adding one
    ''' " - " line per mismatch, so zero to three lines.
    ''' </summary>
    Friend Function ValidarUtilizacao() As String

        Dim sb As New Text.StringBuilder

        Dim lista = ListaCoerencia.Find(Function(c) c.eTipoCorencia = eTipoCorencia)

        If Not ListaCoerencia.Exists(Function(c) c.TipoRubrica = TipoRubrica AndAlso
                                                 c.eTipoCorencia = eTipoCorencia) Then
            sb.AppendLine($" - O parâmetro 'Tipo' não pode ser diferente do tipo {lista.TipoRubrica} - {_GerProventoDesconto.TiposDeRubricas.RetornaValorPorChave(lista.TipoRubrica)}.")
        End If

        If Not ListaCoerencia.Exists(Function(c) c.CodigoNatureza = CodigoNatureza AndAlso
                                                 c.eTipoCorencia = eTipoCorencia) Then
            sb.AppendLine($" - O parâmetro 'Natureza da rubrica' não pode ser diferente de {lista.CodigoNatureza} - {MetodosGerais.GetEnumDescription(lista.eTipoCorencia, False)}.")
        End If


        If Not ListaCoerencia.Exists(Function(c) c.IndicadorQuantidadeValor = IndicadorQuantidadeValor AndAlso
                                                 c.eTipoCorencia = eTipoCorencia) Then
            ' Unlike the other two lines, this names the rubric's current calculation type,
            ' lowercased, rather than the expected one.
            sb.AppendLine($" - O parâmetro 'Definição do valor: tipo cálculo' não pode ser definido como {_GerProventoDesconto.TiposCalculoRubricas.RetornaValorPorChave(IndicadorQuantidadeValor).ToString.ToLower}.")
        End If


        Return sb.ToString
    End Function

End Class
