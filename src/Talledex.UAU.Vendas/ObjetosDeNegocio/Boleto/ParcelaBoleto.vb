' Models one boleto installment that can be read from or written to XML, with a Boletos root
' holding a list of them, checked rule by rule, saved as two linked database rows and read back.
' EstaValida rebuilds the message list and records every broken rule instead of stopping at the
' first one, so callers read Inconsistencias after calling it. Salvar fills a RecebAuto record
' from the properties and the caller's bank and batch arguments, copies the shared columns into a
' RecebAutoConfirmado record, then inserts the RecebAuto row and then the confirmed row. consultar
' loads the RecebAuto row by key and its confirmed rows, then hands both to Carregar, which maps
' the columns back onto the properties.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.DAL
Imports System.Xml.Serialization
Imports Talledex.UAU.Vendas.Validacoes
Imports System.Xml.Schema

Namespace ObjetosDeNegocio.Boleto
    ''' <summary>
    ''' XML root element "Boletos" with no namespace, holding the installments of one document.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1067.0"), DebuggerStepThrough(), System.ComponentModel.DesignerCategory("code")> _
    <XmlType(AnonymousType:=True)> _
    <XmlRoot(ElementName:="Boletos", [Namespace]:="", IsNullable:=False)> _
    Public Class Boletos
        ''' <summary>
        ''' Putting XmlElement on the list makes each item a repeated child of the root, with no
        ''' wrapping array element around them.
        ''' </summary>
        <XmlElement("")>
        Public Property Boleto As List(Of Boleto)

        Sub New()
            ' The list starts empty so callers can add items without a null check.
            Boleto = New List(Of Boleto)
        End Sub
    End Class


    ''' <summary>
    ''' One installment of a boleto, validated with EstaValida and saved or loaded through the
    ''' RecebAuto and RecebAutoConfirmado data classes.
    ''' </summary>
    Public Class ParcelaBoleto
        Implements IDisposable
        ''' <summary>
        ''' Informa se o objeto ja sofreu alguma chamada dentro do metodo "Dispose".
        ''' </summary>
        ''' <remarks></remarks>
        Private disposed As Boolean = False

        ''' <summary>
        ''' Nome de uma lista que recebe todas as descrições de inconsistencias de cada instancia.
        ''' </summary>
        ''' <remarks>Só é preenchida apos a chamada do metodo "EstaValida()"</remarks>
        Private _inconsistencias As List(Of String)


        Sub New()
            ' The list exists from construction, so Inconsistencias is never null, but it stays
            ' empty until EstaValida runs.
            _inconsistencias = New List(Of String)
        End Sub

        ''' <summary>
        ''' Metodo responsavel por liberar os recursos reservados pela instancia.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Dispose() Implements System.IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Metodo que libera os recursos utilizados.
        ''' </summary>
        ''' <param name="disposing"></param>
        ''' <remarks></remarks>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' The flag makes repeated Dispose calls do nothing, but it is only set when disposing
            ' is True, so a call with False leaves the object able to be disposed later.
            If (Not Me.disposed) Then
                If (disposing) Then
                    If Not _inconsistencias Is Nothing Then
                        _inconsistencias.Clear()
                    End If
                    Me.disposed = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' Lista das inconsistencias encontradas.
        ''' </summary>
        ''' <value>Descrições das inconsistencias</value>
        ''' <returns>Sequencia de descrições das inconsistencias</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Inconsistencias() As List(Of String)
            Get
                ' Returns the live list rather than a copy, and EstaValida replaces it with a new
                ' list, so a reference taken before validation keeps the older messages.
                Return Me._inconsistencias
            End Get
        End Property

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Obra As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroDaVenda As Integer

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroDaParcela As Integer

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroDaParcelaGeral As Integer

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property TipoDaParcela As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Valor As Decimal

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ComResiduo As SimNao

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ValorDoResiduo As Decimal

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Antecipado As SimNao

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ValorDeDesconto As Decimal

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ValorRecebido As Decimal

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ValorDoDescontoCondicional As Decimal

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property UsuarioCadastro As String

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property UsuarioAlteracao As String

        ''' <summary>
        ''' Serialized with the date part only.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataLimiteDescontoCondic As Nullable(Of DateTime)

        ''' <summary>
        ''' XmlSerializer omits the DataLimiteDescontoCondic element when this returns False, so an
        ''' empty date writes no element.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property DataLimiteDescontoCondicSpecified As Boolean
            Get
                Return DataLimiteDescontoCondic.HasValue
            End Get
        End Property

        ''' <summary>
        ''' Always False, which keeps the message list out of the serialized XML.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property InconsistenciasSpecified As Boolean
            Get
                Return False
            End Get
        End Property

#Region "Métodos..."

        ''' <summary>
        ''' Runs every field rule in turn and accumulates one message per failure; the result is
        ''' False if any rule failed, even if later rules pass.
        ''' </summary>
        Public Function EstaValida() As Boolean
            Dim valida As Boolean = True
            Dim validacoesGerais As New ValidacoesGerais
            Dim validacoesDoBoleto As New ValidacoesDoBoleto
            Try
                'Zera a lista de mensagens anteriores
                _inconsistencias = New List(Of String)

                ' Each required text field follows the same pattern: empty or null gives the "não
                ' informada" message, and only a non-empty value goes on to the length check (5
                ' here), so at most one message per field.
                If String.IsNullOrEmpty(Me.Obra) Then
                    valida = False
                    Me._inconsistencias.Add("         - Obra não informada.")
                ElseIf validacoesGerais.TestarQuantidadeDeCaracteres(Me.Obra, 5) = False Then
                    valida = False
                    Me._inconsistencias.Add("         - Obra inválida, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                ' Zero or negative counts as missing; the range check is only reached for positive
                ' numbers.
                If Me.NumeroDaVenda <= 0 Then
                    valida = False
                    Me._inconsistencias.Add("         - Número da venda não informada.")
                ElseIf validacoesGerais.EstaNoIntervaloInt(Me.NumeroDaVenda) = False Then
                    valida = False
                    Me._inconsistencias.Add("         - Número da venda inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If Me.NumeroDaParcela <= 0 Then
                    valida = False
                    Me._inconsistencias.Add("         - Número da parcela não informada.")
                ElseIf validacoesGerais.EstaNoIntervaloInt(Me.NumeroDaParcela) = False Then
                    valida = False
                    Me._inconsistencias.Add("         - Número da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If Me.NumeroDaParcelaGeral <= 0 Then
                    valida = False
                    Me._inconsistencias.Add("         - Número da parcela geral não informada.")
                ElseIf validacoesGerais.EstaNoIntervaloInt(Me.NumeroDaParcelaGeral) = False Then
                    valida = False
                    Me._inconsistencias.Add("         - Número da parcela geral inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If String.IsNullOrEmpty(Me.TipoDaParcela) Then
                    valida = False
                    Me._inconsistencias.Add("         - Tipo não informada.")
                ElseIf validacoesGerais.TestarQuantidadeDeCaracteres(Me.TipoDaParcela, 3) = False Then
                    valida = False
                    Me._inconsistencias.Add("         - Tipo inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                ' Valor is required and must be positive, unlike the optional amounts below, where
                ' zero means absent.
                If Me.Valor <= 0 Then
                    valida = False
                    Me._inconsistencias.Add("         - Valor da parcela deve ser maior que zero.")
                ElseIf validacoesGerais.EstaNoIntervaloDeValores(Me.Valor) = False Then
                    valida = False
                    Me._inconsistencias.Add("         - Valor da parcela inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                ' An enum property accepts any integer cast into it, so anything other than Sim or
                ' Nao is rejected here; for example, a value loaded through CType in Carregar that
                ' matches neither member.
                If Me.ComResiduo.Equals(SimNao.Sim) = False Then
                    If Me.ComResiduo.Equals(SimNao.Nao) = False Then
                        valida = False
                        Me._inconsistencias.Add("         - Configuração da parcela que diz se o valor está ou não com resíduo não foi informado.")
                    End If
                End If

                ' Optional amount: zero skips every check, a negative value is rejected, and only
                ' a positive value is checked against the range.
                If Me.ValorDoResiduo <> 0 Then
                    If Me.ValorDoResiduo < 0 Then
                        valida = False
                        Me._inconsistencias.Add("         - Valor do resíduo não pode ser negativo.")
                    ElseIf validacoesGerais.EstaNoIntervaloDeValores(Me.ValorDoResiduo) = False Then
                        valida = False
                        Me._inconsistencias.Add("         - Valor do resíduo inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If
                End If

                If Me.Antecipado.Equals(SimNao.Sim) = False Then
                    If Me.Antecipado.Equals(SimNao.Nao) = False Then
                        valida = False
                        Me._inconsistencias.Add("         - Configuração da parcela que diz se o valor está ou não antecipado não foi informado.")
                    End If
                End If

                If Me.ValorDeDesconto <> 0 Then
                    If Me.ValorDeDesconto < 0 Then
                        valida = False
                        Me._inconsistencias.Add("         - Valor do desconto não pode ser negativo.")
                    ElseIf validacoesGerais.EstaNoIntervaloDeValores(Me.ValorDeDesconto) = False Then
                        valida = False
                        Me._inconsistencias.Add("         - Valor do desconto inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    ElseIf validacoesDoBoleto.ValorMaiorQueDesconto(Me.Valor, Me.ValorDeDesconto) = False Then
                        valida = False
                        Me._inconsistencias.Add("         - Valor do desconto deve ser menor que o valor da parcela.")
                    End If
                End If

                If Me.ValorRecebido <> 0 Then
                    If Me.ValorRecebido < 0 Then
                        valida = False
                        Me._inconsistencias.Add("         - Valor recebido não pode ser negativo.")
                    ElseIf validacoesGerais.EstaNoIntervaloDeValores(Me.ValorRecebido) = False Then
                        valida = False
                        Me._inconsistencias.Add("         - Valor recebido inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If
                End If

                ' The conditional discount and its date must come together: a value without a date
                ' fails at the inner date check, a date without a value fails in the Else branch,
                ' and both absent passes.
                If Me.ValorDoDescontoCondicional <> 0 Then
                    If Me.ValorDoDescontoCondicional < 0 Then
                        valida = False
                        Me._inconsistencias.Add("         - Valor do desconto condicional não pode ser negativo.")
                    ElseIf validacoesGerais.EstaNoIntervaloDeValores(Me.ValorDoDescontoCondicional) = False Then
                        valida = False
                        Me._inconsistencias.Add("         - Valor do desconto condicional inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    ElseIf validacoesDoBoleto.ValorMaiorQueDesconto(Me.Valor, Me.ValorDoDescontoCondicional) = False Then
                        valida = False
                        Me._inconsistencias.Add("         - Valor do desconto condicional deve ser menor que o valor da parcela.")
                    End If

                    ' Checked regardless of whether the amount checks above passed, so a negative
                    ' amount with no date adds two messages.
                    If Me.DataLimiteDescontoCondic.HasValue = False Then
                        valida = False
                        Me._inconsistencias.Add("         - Quando informado o valor de desconto condicional, também deve ser informada a data limite de desconto condicional.")
                    End If
                Else
                    If Me.DataLimiteDescontoCondic.HasValue = True Then
                        valida = False
                        Me._inconsistencias.Add("         - Quando informada a data limite do desconto condicional, também deve ser informado o valor do desconto condicional.")
                    End If
                End If

                ' The registering user is required, while the user who made the change below is
                ' optional and only checked for length when present.
                If String.IsNullOrEmpty(Me.UsuarioCadastro) Then
                    valida = False
                    Me._inconsistencias.Add("         - Usuario de cadastro não informado.")
                ElseIf validacoesGerais.TestarQuantidadeDeCaracteres(Me.UsuarioCadastro, 8) = False Then
                    valida = False
                    Me._inconsistencias.Add("         - Usuario de cadastro inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If String.IsNullOrEmpty(Me.UsuarioAlteracao) = False Then
                    If validacoesGerais.TestarQuantidadeDeCaracteres(Me.UsuarioAlteracao, 8) = False Then
                        valida = False
                        Me._inconsistencias.Add("         - Usuario de cadastro inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If
                End If

                ' When this is True the list is empty, since every failure both clears the flag
                ' and adds a message.
                Return valida

            Catch ex As Exception
                ' Rethrows with the original stack trace; no exception is handled here.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds a pending RecebAuto record from this installment, builds the matching confirmed
        ''' record with the boleto number, file and dates, and inserts both.
        ''' </summary>
        Public Sub Salvar(ByVal empresa As Short, ByVal banco As Short, ByVal seuNumero As Long, ByVal agrupado As SimNao, ByVal dataDeCalculo As Date, ByVal dataGeracao As Date, ByVal statusDaCarteira As Byte, ByVal numeroArquivoRemessa As Integer, ByVal numeroBoleto As Integer)
            Dim recebAuto As New RecebAuto
            Dim recebAutoInfo As New RecebAutoInfo
            Dim recebAutoConfirmado As New RecebAutoConfirmado
            Dim recebAutoConfirmadoInfo As New RecebAutoConfirmadoInfo
            Dim gerenciadorDeBoleto As New Gerenciadores.GerBoleto
            Try

                ' In the pending record the emission date, generation date and file number are
                ' null and the status is 0; those values go only to the confirmed record.
                With recebAutoInfo
                    .Banco_Rea = banco
                    .SeuNum_Rea = seuNumero
                    .Empresa_rea = empresa
                    .ObraPrc_Rea = Me.Obra
                    .NumVendPrc_Rea = Me.NumeroDaVenda
                    .NumParcPrc_Rea = Me.NumeroDaParcela
                    .NumParcGerPrc_Rea = Me.NumeroDaParcelaGeral
                    .TipoPrc_Rea = Me.TipoDaParcela
                    .Agrupado_Rea = agrupado
                    .SetColumnNull(.ColumnNames.DataEmis_Rea)
                    .ValorPar_Rea = Me.Valor
                    .Status_Rea = 0
                    .ComRes_Rea = Me.ComResiduo
                    .ValRes_Rea = Me.ValorDoResiduo
                    .SetColumnNull(.ColumnNames.DataGera_REa)
                    .SetColumnNull(.ColumnNames.NumArq_Rea)
                    .Antecipado_Rea = Me.Antecipado
                    .StatusCarteira_Rea = statusDaCarteira
                    .ValDesc_Rea = Me.ValorDeDesconto
                    ' Zero amounts and a missing date are stored as null, which matches Carregar
                    ' leaving the property untouched when the column is null.
                    If ValorRecebido = 0 Then
                        .SetColumnNull(.ColumnNames.ValRecebido_Rea)
                    Else
                        .ValRecebido_Rea = Me.ValorRecebido
                    End If
                    If Me.ValorDoDescontoCondicional = 0 Then
                        .SetColumnNull(.ColumnNames.ValDescontoCondicional_Rea)
                    Else
                        .ValDescontoCondicional_Rea = Me.ValorDoDescontoCondicional
                    End If
                    If Me.DataLimiteDescontoCondic Is Nothing Then
                        .SetColumnNull(.ColumnNames.DataLimiteDescCond_Rea)
                    Else
                        .DataLimiteDescCond_Rea = DataLimiteDescontoCondic.Value
                    End If

                End With

                ' Copied from recebAutoInfo rather than from the properties, so both rows carry
                ' the same key values.
                With recebAutoConfirmadoInfo
                    .Banco_Rea = recebAutoInfo.Banco_Rea
                    .SeuNum_Rea = recebAutoInfo.SeuNum_Rea
                    .Empresa_Rea = recebAutoInfo.Empresa_rea
                    .ObraPrc_Rea = recebAutoInfo.ObraPrc_Rea
                    .NumVendPrc_Rea = recebAutoInfo.NumVendPrc_Rea
                    .NumParcPrc_Rea = recebAutoInfo.NumParcPrc_Rea
                    .NumParcGerPrc_Rea = recebAutoInfo.NumParcGerPrc_Rea
                    .TipoPrc_Rea = recebAutoInfo.TipoPrc_Rea
                    .Agrupado_Rea = recebAutoInfo.Agrupado_Rea
                    .Antecipado_Rea = recebAutoInfo.Antecipado_Rea
                    .ComRes_Rea = recebAutoInfo.ComRes_Rea
                    .Status_Rea = recebAutoInfo.Status_Rea
                    .StatusCarteira_Rea = recebAutoInfo.StatusCarteira_Rea
                    .ValDesc_Rea = recebAutoInfo.ValDesc_Rea
                    ' Columns left null in the pending record are not set here either, so a zero
                    ' conditional discount stays unset in both rows.
                    If recebAutoInfo.IsColumnNull(recebAutoInfo.ColumnNames.ValDescontoCondicional_Rea) = False Then
                        .ValDescontoCondicional_Rea = recebAutoInfo.ValDescontoCondicional_Rea
                    End If
                    If recebAutoInfo.IsColumnNull(recebAutoInfo.ColumnNames.DataLimiteDescCond_Rea) = False Then
                        .DataLimiteDescCond_Rea = recebAutoInfo.DataLimiteDescCond_Rea
                    End If
                    .ValorPar_Rea = recebAutoInfo.ValorPar_Rea
                    .NumBol_Rea = numeroBoleto
                    .DataGera_REa = dataGeracao
                    .NumArq_Rea = numeroArquivoRemessa
                    ' Both user columns take UsuarioCadastro, so after Carregar, UsuarioAlteracao
                    ' equals UsuarioCadastro for rows saved by this method.
                    .UsrCad_Rea = Me.UsuarioCadastro
                    .UsrAlt_Rea = Me.UsuarioCadastro
                    .OcorrenciaExclusao_Rea = 0
                    .SetColumnNull(.ColumnNames.DataExclusao_Rea)
                    ' The confirmed row gets the calculation date as its emission date, while the
                    ' pending row's emission date stays null.
                    .DataEmis_Rea = dataDeCalculo
                    .SetColumnNull(.ColumnNames.StatusConstrugiro_Rea)
                End With

                ' The two inserts are separate calls; if the second throws, the exception
                ' propagates after the first insert has already been issued.
                recebAuto.Insert(recebAutoInfo)
                recebAutoConfirmado.Insert(recebAutoConfirmadoInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub consultar(ByVal banco As Short, ByVal seuNumero As Long, ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer, ByVal numeroParcela As Integer, ByVal numeroParcelaGeral As Integer, ByVal tipoParcela As Integer)
            Dim recebAuto As New RecebAuto
            Dim recebAutoConfirmado As New RecebAutoConfirmado
            Try
                ' tipoParcela is passed to the key lookup as a string, for example 1 becomes "1".
                ' If no row matches, nothing is loaded and the properties keep their current
                ' values.
                If recebAuto.LoadByPrimaryKey(banco, empresa, numeroParcelaGeral, numeroParcela, numeroVenda, obra, seuNumero, CStr(tipoParcela)) Then
                    With recebAutoConfirmado
                        .Where.Banco_Rea.Value = banco
                        .Where.SeuNum_Rea.Value = seuNumero
                        .Where.Empresa_Rea.Value = empresa
                        .Where.ObraPrc_Rea.Value = obra
                        .Where.NumVendPrc_Rea.Value = numeroVenda
                        .Where.NumParcPrc_Rea.Value = numeroParcela
                        .Where.NumParcGerPrc_Rea.Value = numeroParcelaGeral
                        .Where.TipoPrc_Rea.Value = tipoParcela
                        ' Sorted by boleto number descending, so the first loaded row is the
                        ' highest-numbered boleto for this installment.
                        .Query.AddOrderBy(.ColumnNames.NumBol_Rea, WhereParameter.Dir.DESC)

                        ' All the Where values above are combined with AND.
                        .Query.Load("AND")
                    End With
                    Carregar(recebAuto.GetInfoData, recebAutoConfirmado.GetInfoData)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Copies the pending record's columns and the confirmed record's user columns onto the
        ''' properties. Nullable columns are only copied when not null, so on a reused instance a
        ''' null column keeps the earlier value.
        ''' </summary>
        Public Sub Carregar(ByVal dadosRecebAuto As RecebAutoInfo, ByVal dadosRecebAutoConfirmado As RecebAutoConfirmadoInfo)
            Try
                Me.Obra = dadosRecebAuto.ObraPrc_Rea
                Me.NumeroDaVenda = dadosRecebAuto.NumVendPrc_Rea
                Me.NumeroDaParcela = dadosRecebAuto.NumParcPrc_Rea
                Me.NumeroDaParcelaGeral = dadosRecebAuto.NumParcGerPrc_Rea
                Me.TipoDaParcela = dadosRecebAuto.TipoPrc_Rea
                Me.Valor = CDec(dadosRecebAuto.ValorPar_Rea)
                ' CType does not check the value against the enum members; EstaValida reports
                ' values other than Sim or Nao.
                Me.ComResiduo = CType(dadosRecebAuto.ComRes_Rea, SimNao)

                Me.ValorDoResiduo = CDec(dadosRecebAuto.ValRes_Rea)
                ' These calls null columns on the record passed in by the caller, not on this
                ' instance.
                dadosRecebAuto.SetColumnNull(dadosRecebAuto.ColumnNames.DataGera_REa)
                dadosRecebAuto.SetColumnNull(dadosRecebAuto.ColumnNames.NumArq_Rea)

                Me.Antecipado = CType(dadosRecebAuto.Antecipado_Rea, SimNao)
                Me.ValorDeDesconto = CDec(dadosRecebAuto.ValDesc_Rea)
                If dadosRecebAuto.IsColumnNull(dadosRecebAuto.ColumnNames.ValRecebido_Rea) = False Then
                    Me.ValorRecebido = CDec(dadosRecebAuto.ValRecebido_Rea)
                End If
                If dadosRecebAuto.IsColumnNull(dadosRecebAuto.ColumnNames.ValDescontoCondicional_Rea) = False Then
                    Me.ValorDoDescontoCondicional = CDec(dadosRecebAuto.ValDescontoCondicional_Rea)
                End If
                If dadosRecebAuto.IsColumnNull(dadosRecebAuto.ColumnNames.DataLimiteDescCond_Rea) = False Then
                    Me.DataLimiteDescontoCondic = dadosRecebAuto.DataLimiteDescCond_Rea
                End If
                ' The user columns come from the confirmed record, because that is where Salvar
                ' writes them.
                Me.UsuarioCadastro = dadosRecebAutoConfirmado.UsrCad_Rea
                Me.UsuarioAlteracao = dadosRecebAutoConfirmado.UsrAlt_Rea

            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

    End Class
End Namespace
