' Holds one conditional discount attached to a sale installment and moves it between the
' DescontoCondicionalVinculado repository record, this object and SQL text. Consultar looks the
' record up by its six-part key and hands it to Carregar, which copies the stored columns into the
' properties. EstaValido checks those properties, and RetornaInsert renders them as an INSERT that
' the caller runs. EstaValido replaces the Inconsistencias list on every call, so messages are
' read after validating and before the next validation. Excluir removes the stored record through
' GerDescontoCondicional when the key is found.
#Region "Imports"

Imports System.Text

Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.Validacoes
Imports Talledex.UAU.Repositorio

#End Region

Namespace ObjetosDeNegocio.Venda

    ''' <summary>
    ''' Disposal here only clears the inconsistency list; every repository object is created and
    ''' dropped inside the method that uses it.
    ''' </summary>
    Public Class DescontoCondicional
        Implements IDisposable

#Region "Propriedades"

        ''' <summary>
        ''' Lets Dispose(Boolean) clear the list at most once; it becomes True only on the disposing
        ''' path.
        ''' </summary>
        Private disposed As Boolean = False
#End Region

#Region "Métodos de suporte IDisposable."

        ''' <summary>
        ''' Runs the managed cleanup path, then tells the GC not to finalize this instance.
        ''' </summary>
        Public Overloads Sub Dispose() Implements System.IDisposable.Dispose

            Dispose(True)

            'Aqui está o trabalho do GC
            System.GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Overridable so a subclass can add its own cleanup. When disposing is False nothing
        ''' happens and disposed stays False, so a later Dispose() call still clears the list.
        ''' </summary>
        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)

            If Not Me.disposed Then
                'Chamado do Dispose do Usuário
                If disposing Then

                    'Libere outros objetos que a classe possui
                    If Not _inconsistencias Is Nothing Then _inconsistencias.Clear()

                    Me.disposed = True
                End If
            End If
        End Sub

#End Region

#Region "Construtor"

        ''' <summary>
        ''' The list exists from construction, so Inconsistencias returns an empty list rather than
        ''' Nothing before EstaValido first runs.
        ''' </summary>
        Public Sub New()
            _inconsistencias = New List(Of String)
        End Sub

#End Region

#Region "Propriedades privadas."

        ''' <summary>
        ''' Esta variável guarda uma lista de inconsistências quando não obedecer as regras
        ''' de negócio estabelecidas por lei.
        ''' </summary>
        Private _inconsistencias As List(Of String)

#End Region

#Region "Propriedades públicas."

        ''' <summary>
        ''' Returns the live list, not a copy. Because EstaValido assigns a new list, a reference
        ''' taken before validating keeps the old messages and never sees the new ones.
        ''' </summary>
        Public ReadOnly Property Inconsistencias() As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        ''' <summary>
        ''' Read by EstaValido according to TipoDeValor: a percentage when Percentual, a currency
        ''' amount when Fixo.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
         Public Property Valor() As Decimal

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
         Public Property TipoDeValor() As TipoDoValor

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
         Public Property ReferenciaDiaLimite() As ReferenciaDoDiaLimite

        ''' <summary>
        ''' Interpreted through ReferenciaDiaLimite: EstaValido bounds it by 999 for
        ''' QuantidadeDeDias and by 31 for DiaDoMes.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
         Public Property DiaLimite() As Int16

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Usuario() As String

        ''' <summary>
        ''' DataType date makes XmlSerializer write only the date part. RetornaInsert reads .Value,
        ''' so this must be set before the insert is built.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
        Public Property DataCadastro() As Nullable(Of Date)

        ''' <summary>
        ''' Follows the XmlSerializer XxxSpecified convention: returning False keeps Inconsistencias
        ''' out of the serialized XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property InconsistenciasSpecified() As Boolean
            Get
                Return False
            End Get
        End Property

#End Region

#Region "Métodos públicos."

        ''' <summary>
        ''' Builds but does not execute an INSERT into DescontoCondicionalVinculado. The installment
        ''' key comes from the parameters and the discount columns come from the properties. Each
        ''' single quote in a text value is doubled, so A'B becomes 'A''B'. The statement ends with
        ''' ';', which lets the caller append several statements into one batch.
        ''' </summary>
        Public Function RetornaInsert(ByVal empresa As Int16, _
                                      ByVal obra As String, _
                                      ByVal numeroVenda As Int32, _
                                      ByVal numeroParcela As Int32, _
                                      ByVal numeroParcelaGeral As Int32, _
                                      ByVal tipoParcela As String, _
                                      ByVal dataVencimentoParcela As Nullable(Of Date)) As Text.StringBuilder
            Dim resultado As New Text.StringBuilder

            Try
                resultado.AppendLine("INSERT INTO DescontoCondicionalVinculado ")
                resultado.AppendLine(" ( ")
                resultado.AppendLine(" Empresa_dcv ")
                resultado.AppendLine(" , Obra_dcv ")
                resultado.AppendLine(" , NumVend_dcv ")
                resultado.AppendLine(" , NumParc_dcv ")
                resultado.AppendLine(" , NumParcGer_dcv ")
                resultado.AppendLine(" , Tipo_dcv ")
                resultado.AppendLine(" , TipoValor_dcv ")
                resultado.AppendLine(" , Valor_dcv ")
                resultado.AppendLine(" , ReferenciaDataLimite_dcv ")
                resultado.AppendLine(" , Dia_dcv ")
                resultado.AppendLine(" , UsrCad_dcv ")
                resultado.AppendLine(" , DataCad_dcv ")
                resultado.AppendLine(" ) ")
                resultado.AppendLine("VALUES ")
                resultado.AppendLine(" ( ")
                resultado.AppendFormat("    {0} ", empresa)
                resultado.AppendFormat(" , '{0}'", Replace(obra, "'", "''"))
                resultado.AppendFormat(" ,  {0} ", numeroVenda)
                resultado.AppendFormat(" ,  {0} ", numeroParcela)
                resultado.AppendFormat(" ,  {0} ", numeroParcelaGeral)
                resultado.AppendFormat(" , '{0}'", Replace(tipoParcela, "'", "''"))
                ' Concatenating an enum with "" yields its underlying number rather than its name,
                ' so the column receives the numeric code.
                resultado.AppendFormat(" ,  {0} ", (Me.TipoDeValor & ""))
                ' Decimal.ToString follows the current culture, so a comma decimal separator is
                ' swapped for a dot: 12,50 becomes 12.50 in the SQL.
                resultado.AppendFormat(" ,  {0} ", Me.Valor.ToString.Replace(",", "."))
                resultado.AppendFormat(" ,  {0} ", (Me.ReferenciaDiaLimite & ""))
                resultado.AppendFormat(" ,  {0} ", Me.DiaLimite)
                resultado.AppendFormat(" , '{0}'", Replace(Me.Usuario, "'", "''"))
                ' Reading .Value throws InvalidOperationException when DataCadastro is empty. The
                ' date is written month first, in MM/dd/yyyy order.
                resultado.AppendFormat(" , '{0}'", Me.DataCadastro.Value.ToString("MM/dd/yyyy"))
                resultado.AppendLine(" ); ")

                Return resultado
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Deletes the stored conditional discount for the given installment key; when the lookup
        ''' finds nothing the method returns without error. LoadByPrimaryKey takes the key as
        ''' empresa, general installment number, installment number, sale number, obra, type, an
        ''' order that differs from these parameters.
        ''' </summary>
        Public Sub Excluir(ByVal empresa As Int16, _
                           ByVal obra As String, _
                           ByVal numeroVenda As Int32, _
                           ByVal numeroParcela As Int32, _
                           ByVal numeroParcelaGeral As Int32, _
                           ByVal tipoParcela As String)
            Dim logicaDeDescontoCondicional As New Talledex.UAU.Comp.GerDescontoCondicional

            Dim descontoCondicional As New DescontoCondicionalVinculado
            Dim descontoCondicionalInfo As New DescontoCondicionalVinculadoInfo

            Try

                If descontoCondicional.LoadByPrimaryKey(empresa, _
                                                        numeroParcelaGeral, _
                                                        numeroParcela, _
                                                        numeroVenda, _
                                                        obra, _
                                                        tipoParcela) = True Then

                    descontoCondicionalInfo = descontoCondicional.GetInfoData()

                    ' The loaded record goes through GerDescontoCondicional for deletion rather
                    ' than being deleted on the repository object itself.
                    logicaDeDescontoCondicional.ExcluirDescontoCondicional(descontoCondicionalInfo)

                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Fills this object from the stored record with the same key. When no record is found, the
        ''' properties keep whatever they already held.
        ''' </summary>
        Public Sub Consultar(ByVal empresa As Int16, _
                                  ByVal obra As String, _
                                  ByVal numeroDaVenda As Int32, _
                                  ByVal numeroDaParcela As Int32, _
                                  ByVal numeroGeralDaParcela As Int32, _
                                  ByVal tipoDeParcela As String)
            Dim tableDescontoCondicional As New DescontoCondicionalVinculado

            Try
                Dim encontrou = tableDescontoCondicional.LoadByPrimaryKey(empresa, _
                                                                          numeroGeralDaParcela, _
                                                                          numeroDaParcela, _
                                                                          numeroDaVenda, _
                                                                          obra, _
                                                                          tipoDeParcela)


                If True = encontrou Then
                    Dim descontoCondicionalInfo As DescontoCondicionalVinculadoInfo
                    descontoCondicionalInfo = tableDescontoCondicional.GetInfoData


                    Carregar(descontoCondicionalInfo)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Copies six stored columns into the properties; the installment key columns are not kept
        ''' on this object. The argument's members are read directly, so it must not be Nothing.
        ''' </summary>
        Public Sub Carregar(ByVal dadosDoDescontoCondicional As Talledex.UAU.Repositorio.DescontoCondicionalVinculadoInfo)
            Try
                Me.TipoDeValor = dadosDoDescontoCondicional.TipoValor_dcv
                Me.Valor = dadosDoDescontoCondicional.Valor_dcv
                Me.ReferenciaDiaLimite = dadosDoDescontoCondicional.ReferenciaDataLimite_dcv
                Me.DiaLimite = dadosDoDescontoCondicional.Dia_dcv
                Me.Usuario = dadosDoDescontoCondicional.UsrCad_dcv
                Me.DataCadastro = dadosDoDescontoCondicional.DataCad_dcv
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Resets Inconsistencias, then checks four independent groups: value, day limit, user and
        ''' registration date. Each failed group adds one message ending with the installment
        ''' identification, so a single call can return False with up to four messages.
        ''' </summary>
        Public Function EstaValido(ByVal numeroParcela As Int32, _
                                   ByVal numeroParcelaGeral As Int32, _
                                   ByVal tipoDeParcela As String, _
                                   ByVal valorTotalParcelaSemDescontos As Decimal) As Boolean
            Dim _retorno As Boolean = True
            Dim _validacoes As New ValidacoesDaVenda
            Dim _validacoesGerais As New ValidacoesGerais

            Try

                _inconsistencias = New List(Of String)
                ' Suffix shared by every message. For installment 3, general number 12 and type P
                ' it reads " Parcela Número-Número geral-Tipo [3-12-P]!".
                Dim textoParcela As String = " Parcela Número-Número geral-Tipo [" & numeroParcela & "-" & numeroParcelaGeral & "-" & tipoDeParcela & "]!"

                ' The ElseIf chain stops at the first failure. A type outside Percentual and Fixo
                ' therefore skips the range and bound checks, and at most one value message is
                ' added.
                If TipoDeValor.Equals(TipoDoValor.Percentual) = False AndAlso TipoDeValor.Equals(TipoDoValor.Fixo) = False Then
                    _retorno = False
                    _inconsistencias.Add("         - O tipo do valor do desconto condicional deve ser 0-percentual ou 1-fixo." & textoParcela)
                ElseIf _validacoesGerais.EstaNoIntervaloDeValores(Valor) = False Then
                    _retorno = False
                    _inconsistencias.Add("         - O valor do desconto condicional inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema." & textoParcela)
                Else
                    ' Percentual passes the fixed upper bound 99.99 to ValidarValorDesconto; Fixo
                    ' passes the installment value received as valorTotalParcelaSemDescontos
                    ' instead.
                    If TipoDeValor.Equals(TipoDoValor.Percentual) Then
                        'Se o tipo de valor é percentual, entao nao pode ser zerado
                        If _validacoes.ValidarValorDesconto(Valor, 99.99D) = False Then
                            _retorno = False
                            _inconsistencias.Add("         - Quando o tipo de valor é percentual, o valor do desconto condicional deve estar entre 0,01% até 99,99%." & textoParcela)
                        End If
                    ElseIf TipoDeValor.Equals(TipoDoValor.Fixo) Then
                        'Se o tipo de valor é fixo, entao nao pode estar zerado nem o seu valor for maior que o valor da parcela
                        If _validacoes.ValidarValorDesconto(Valor, valorTotalParcelaSemDescontos) = False Then
                            _retorno = False
                            _inconsistencias.Add("         - Quando o tipo de valor é fixo, o valor do desconto condicional deve ser maior ou igual a R$ 0,01 e menor que o valor da parcela." & textoParcela)
                        End If
                    End If
                End If

                ' Same shape as the value group. A reference outside QuantidadeDeDias and DiaDoMes
                ' is reported alone; otherwise the general Int range is checked, then the
                ' reference-specific bound of 999 or 31.
                If ReferenciaDiaLimite.Equals(ReferenciaDoDiaLimite.QuantidadeDeDias) = False AndAlso ReferenciaDiaLimite.Equals(ReferenciaDoDiaLimite.DiaDoMes) = False Then
                    _retorno = False
                    _inconsistencias.Add("         - A referência de dia limite do desconto condicional deve ser 0-quantidade de dias ou 1-dia do mês." & textoParcela)
                ElseIf _validacoesGerais.EstaNoIntervaloInt(DiaLimite) = False Then
                    _retorno = False
                    _inconsistencias.Add("         - O dia limite do desconto condicional inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema." & textoParcela)
                Else
                    If ReferenciaDiaLimite.Equals(ReferenciaDoDiaLimite.QuantidadeDeDias) Then
                        'Se o tipo de valor é em quantidade de dias, entao tenho um intervalo fixo para o dia
                        If _validacoes.ValidarDiaLimite(DiaLimite, 999) = False Then
                            _retorno = False
                            _inconsistencias.Add("         - Quando a referência de dia limite indica quantidade de dias, o dia limite do desconto condicional deve ser um valor inteiro entre 0 e 999." & textoParcela)
                        End If
                    ElseIf ReferenciaDiaLimite.Equals(ReferenciaDoDiaLimite.DiaDoMes) Then
                        'Se o tipo de valor é em data, entao tenho um intervalo fixo para o dia
                        If _validacoes.ValidarDiaLimite(DiaLimite, 31) = False Then
                            _retorno = False
                            _inconsistencias.Add("         - Quando a referência de dia limite indica que será um dia fixo no mês, o dia limite do desconto condicional deve ser um valor inteiro entre 0 e 31." & textoParcela)
                        End If
                    End If
                End If

                ' An empty string counts as missing, the same as Nothing. Only a present value
                ' reaches the 8-character check.
                If String.IsNullOrEmpty(Usuario) Then
                    _retorno = False
                    _inconsistencias.Add("         - Usuário de cadastro do desconto condicional não foi informado." & textoParcela)
                Else
                    If _validacoesGerais.TestarQuantidadeDeCaracteres(Usuario, 8) = False Then
                        _retorno = False
                        _inconsistencias.Add("         - Usuário de cadastro do desconto condicional inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema." & textoParcela)
                    End If
                End If

                ' Only the presence of the date is checked; it is not compared with any other date
                ' here.
                If _validacoes.PreencheuData(DataCadastro) = False Then
                    _retorno = False
                    _inconsistencias.Add("         - A data de cadastro do desconto condicional não está preenchida." & textoParcela)
                End If


                Return _retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

    End Class

End Namespace
