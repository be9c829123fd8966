' Represents a discount on one cost item of a sale installment and moves it between the
' DescontoCustas repository record, this object and SQL text. Consultar loads the record by its
' seven-part key and passes it to Carregar, which maps the stored columns and turns numeric flags
' into SimNao. EstaValido checks the properties against the sale date, the installment value and a
' caller-supplied list of cap codes. RetornaInsert renders the properties as an INSERT for the
' caller to run, and Excluir deletes the matching record directly through the repository object.
#Region "Imports"

Imports System.Text

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.Validacoes

#End Region

Namespace ObjetosDeNegocio.Venda

    ''' <summary>
    ''' Disposal only empties the inconsistency list; repository objects live solely inside the
    ''' methods that create them.
    ''' </summary>
    Public Class DescontoDeCustas
        Implements IDisposable

#Region "Propriedades."

        ''' <summary>
        ''' Set only when Dispose runs with disposing True, so the list is cleared once.
        ''' </summary>
        Private disposed As Boolean = False

#End Region

#Region "Métodos de suporte IDisposable."

        ''' <summary>
        ''' Performs the managed cleanup, then suppresses finalization for this instance.
        ''' </summary>
        Public Overloads Sub Dispose() Implements System.IDisposable.Dispose

            Dispose(True)

            'Aqui está o trabalho do GC
            System.GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' With disposing False nothing is released and the flag stays False, so a later explicit
        ''' Dispose still clears the list.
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
        ''' Creating the list here means Inconsistencias is never Nothing before the first
        ''' validation.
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
        ''' Hands out the current list itself. EstaValido swaps in a new list, so callers read this
        ''' property again after validating.
        ''' </summary>
        Public ReadOnly Property Inconsistencias() As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property Valor() As Decimal

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
         Public Property UsuarioCadastro() As String

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
         Public Property DataDeCadastro() As Nullable(Of Date)

        ''' <summary>
        ''' Cost type code. It is written to NumCtp_Dct and must be accepted by ExisteTipoDeCusta.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
         Public Property Tipo() As Int32

        ''' <summary>
        ''' Stored as a number: Carregar maps 0 to Nao and any other value to Sim, and RetornaInsert
        ''' writes the enum's underlying number.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
         Public Property CobrarTaxaAdministracaoCusta() As SimNao

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
         Public Property RepassarValorParaLocador() As SimNao

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
         Public Property CobrarCPMF() As SimNao

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
         Public Property Observacao() As String

        ''' <summary>
        ''' Required. EstaValido accepts it only when ExisteCap finds it in the domain list passed
        ''' in.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
         Public Property CapRepasse() As String

        ''' <summary>
        ''' Returning False under the XmlSerializer Specified convention keeps Inconsistencias out
        ''' of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property InconsistenciasSpecified() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Makes XmlSerializer omit DataDeCadastro when it has no value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DataDeCadastroSpecified() As Boolean
            Get
                Return DataDeCadastro.HasValue
            End Get
        End Property

#End Region

#Region "metodos publicos"

        ''' <summary>
        ''' Builds the INSERT text for DescontoCustas without executing it. The parameters supply
        ''' the key columns in the same order as the column list, and the properties supply the
        ''' rest. Single quotes in text values are doubled.
        ''' </summary>
        Public Function RetornaInsert(ByVal Empresa As Int16, _
                                      ByVal Obra As String, _
                                      ByVal NumeroDaVenda As Int32, _
                                      ByVal TipoDaParcela As String, _
                                      ByVal NumeroDaParcela As Int32, _
                                      ByVal NumeroGeralDaParcela As Int32, _
                                      ByVal NumeroDaCusta As Int32) As StringBuilder
            Dim Resultado As New StringBuilder

            Try


                Resultado.AppendLine("INSERT INTO DescontoCustas")
                Resultado.AppendLine(" ( ")
                Resultado.AppendLine(" Empresa_Dct ")
                Resultado.AppendLine(" , Obra_Dct ")
                Resultado.AppendLine(" , NumVend_Dct ")
                Resultado.AppendLine(" , Tipo_Dct ")
                Resultado.AppendLine(" , NumParc_Dct ")
                Resultado.AppendLine(" , NumParcGer_Dct ")
                Resultado.AppendLine(" , Num_Dct ")
                Resultado.AppendLine(" , ValCustas_Dct ")
                Resultado.AppendLine(" , UsrCad_Dct ")
                Resultado.AppendLine(" , DataCad_Dct ")
                Resultado.AppendLine(" , NumCtp_Dct ")
                Resultado.AppendLine(" , CobrarTxAdm_Dct ")
                Resultado.AppendLine(" , RepassarLocador_Dct ")
                Resultado.AppendLine(" , CobrarCPMF_Dct ")
                Resultado.AppendLine(" , Obs_Dct ")
                Resultado.AppendLine(" , CapRepasse_dct ")
                Resultado.AppendLine(" ) ")
                Resultado.AppendLine("VALUES ")
                Resultado.AppendLine(" ( ")
                Resultado.AppendFormat("    {0} ", Empresa)
                Resultado.AppendFormat(" , '{0}'", Replace(Obra, "'", "''"))
                Resultado.AppendFormat(" ,  {0} ", NumeroDaVenda)
                Resultado.AppendFormat(" , '{0}'", Replace(TipoDaParcela, "'", "''"))
                Resultado.AppendFormat(" ,  {0} ", NumeroDaParcela)
                Resultado.AppendFormat(" ,  {0} ", NumeroGeralDaParcela)
                ' NumeroDaCusta fills Num_Dct, while the Tipo property fills NumCtp_Dct further
                ' down.
                Resultado.AppendFormat(" ,  {0} ", NumeroDaCusta)
                ' The current culture's comma separator becomes a dot, so 150,75 is written as
                ' 150.75.
                Resultado.AppendFormat(" ,  {0} ", Me.Valor.ToString.Replace(",", "."))
                Resultado.AppendFormat(" , '{0}'", Replace(Me.UsuarioCadastro, "'", "''"))
                ' .Value throws when DataDeCadastro is empty, so the object is expected to have
                ' passed the date check in EstaValido first.
                Resultado.AppendFormat(" , '{0}'", Me.DataDeCadastro.Value.ToString("MM/dd/yyyy"))
                Resultado.AppendFormat(" ,  {0} ", Me.Tipo)
                ' Each SimNao flag is written as its underlying number through string
                ' concatenation.
                Resultado.AppendFormat(" ,  {0} ", (Me.CobrarTaxaAdministracaoCusta & ""))
                Resultado.AppendFormat(" ,  {0} ", (Me.RepassarValorParaLocador & ""))
                Resultado.AppendFormat(" ,  {0} ", (Me.CobrarCPMF & ""))
                Resultado.AppendFormat(" , '{0}'", Replace(Me.Observacao, "'", "''"))
                Resultado.AppendFormat(" , '{0}'", Replace(Me.CapRepasse, "'", "''"))
                Resultado.AppendLine(" ); ")

                Return Resultado
            Catch ex As Exception
                Throw
            End Try

        End Function


        ''' <summary>
        ''' Removes the stored record when the key is found and otherwise does nothing.
        ''' NumeroDaCusta is converted to Short for the lookup, and the lookup's key order differs
        ''' from these parameters.
        ''' </summary>
        Public Sub Excluir(ByVal Empresa As Int16, _
                           ByVal Obra As String, _
                           ByVal NumeroDaVenda As Int32, _
                           ByVal TipoDaParcela As String, _
                           ByVal NumeroDaParcela As Int32, _
                           ByVal NumeroGeralDaParcela As Int32, _
                           ByVal NumeroDaCusta As Int32)

            Dim DescontoCusta As New Talledex.UAU.Repositorio.DescontoCustas

            Dim infoDescontoCusta As New Talledex.UAU.Repositorio.DescontoCustasInfo

            Try

                Dim teste = DescontoCusta.LoadByPrimaryKey(Empresa, NumeroGeralDaParcela, NumeroDaParcela, NumeroDaVenda, CType(NumeroDaCusta, Short), Obra, TipoDaParcela)

                If teste = True Then
                    infoDescontoCusta = DescontoCusta.GetInfoData()
                    ' Deletes straight through the repository object, using the record it just
                    ' loaded.
                    DescontoCusta.Delete(infoDescontoCusta)

                End If

            Catch ex As Exception

                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Rebuilds Inconsistencias and runs separate If blocks without any installment suffix on
        ''' the messages. One bad value can therefore raise more than one message: a negative Valor
        ''' fails the non-positive check and is still compared with valorDaParcela.
        ''' </summary>
        Public Function EstaValido(ByVal valorDaParcela As Decimal, _
                                   ByVal dataDaVenda As Date, _
                                   ByVal numeroParcela As Int32, _
                                   ByVal numeroParcelaGeral As Int32, _
                                   ByVal tipoDeParcela As String, _
                                   ByVal dominioCap As List(Of String)) As Boolean

            Dim Retorno As Boolean = True
            Dim _validacoes As New ValidacoesDaVenda
            Dim _validacoesGerais As New ValidacoesGerais

            Try

                _inconsistencias = New List(Of String)

                ' A zero or negative value fails here, and the comparison with the installment
                ' value still runs afterwards.
                If _validacoes.ValorDescontoCustasEstaNegativoOuZerado(Valor) Then
                    Retorno = False
                    _inconsistencias.Add("         - O valor do desconto da custa não pode ser negativo ou zerado.")
                End If

                If _validacoes.ValorDescontoMaiorOuIgualValorParcela(Valor, valorDaParcela) Then
                    Retorno = False
                    _inconsistencias.Add("         - O valor do desconto da custa não pode ser maior ou igual ao valor da parcela.")
                End If

                ' Nothing and an empty string both count as missing; only a present value gets the
                ' 8-character check.
                If String.IsNullOrEmpty(UsuarioCadastro) Then
                    Retorno = False
                    _inconsistencias.Add("         - O usuário do desconto da custa não foi informado.")
                Else
                    If _validacoesGerais.TestarQuantidadeDeCaracteres(UsuarioCadastro, 8) = False Then
                        Retorno = False
                        _inconsistencias.Add("         - O usuário do desconto da custa inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If
                End If

                ' The comparison with dataDaVenda runs only when a date is present, so an empty
                ' date yields a single message.
                If _validacoes.PreencheuData(DataDeCadastro) = False Then
                    Retorno = False
                    _inconsistencias.Add("         - A data de cadastro do desconto da custa não está preenchida.")
                Else
                    'Tem que ser maior que a data da venda!
                    If _validacoes.DataDeCustaMenorQueDataDaVenda(DataDeCadastro.Value, dataDaVenda) Then
                        Retorno = False
                        _inconsistencias.Add("         - A data de cadastro do desconto da custa não pode ser menor que a data da venda.")
                    End If
                End If

                If _validacoes.ExisteTipoDeCusta(Tipo) = False Then
                    Retorno = False
                    _inconsistencias.Add("         - O tipo de custa do desconto da custa não existe no sistema.")
                End If

                ' The condition is True for any non-Nothing value, including an empty string. The
                ' 255-character limit is therefore checked whenever Observacao is set, while
                ' Nothing skips the check and is accepted.
                If Not IsNothing(Observacao) OrElse Not String.IsNullOrEmpty(Observacao) Then
                    If _validacoesGerais.TestarQuantidadeDeCaracteres(Observacao, 255) = False Then
                        Retorno = False
                        _inconsistencias.Add("         - A observação do desconto da custa está com a quantidade de caracteres maior que o permitido.")
                    End If
                End If

                ' Empty or Nothing is reported as missing before the domain lookup, so ExisteCap
                ' only receives non-empty codes.
                If String.IsNullOrEmpty(CapRepasse) Then
                    Retorno = False
                    _inconsistencias.Add("         - O cap de repasse do desconto da custa não foi informado.")
                Else
                    If _validacoes.ExisteCap(CapRepasse, dominioCap) = False Then
                        Retorno = False
                        _inconsistencias.Add("         - O cap de repasse do desconto da custa não existe no sistema.")
                    End If
                End If

                Return Retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Uses the same seven-part key and conversion to Short as Excluir, then copies the record
        ''' through Carregar. On a miss the properties are left unchanged.
        ''' </summary>
        Public Sub Consultar(ByVal Empresa As Int16, _
                             ByVal Obra As String, _
                             ByVal NumeroDaVenda As Int32, _
                             ByVal TipoDaParcela As String, _
                             ByVal NumeroDaParcela As Int32, _
                             ByVal NumeroGeralDaParcela As Int32, _
                             ByVal NumeroDaCusta As Int32)
            Dim tableDescontoCusta As New Talledex.UAU.Repositorio.DescontoCustas

            Dim DescontoCustaInfo As New DescontoCustasInfo

            Try
                Dim teste = tableDescontoCusta.LoadByPrimaryKey(Empresa, NumeroGeralDaParcela, NumeroDaParcela, NumeroDaVenda, CType(NumeroDaCusta, Short), Obra, TipoDaParcela)

                If True = teste Then
                    DescontoCustaInfo = tableDescontoCusta.GetInfoData

                    Carregar(DescontoCustaInfo)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' A Nothing argument is ignored and leaves every property as it was.
        ''' </summary>
        Public Sub Carregar(ByVal dadosDescontosCusta As Talledex.UAU.Repositorio.DescontoCustasInfo)
            Try

                If Not dadosDescontosCusta Is Nothing Then
                    Me.Valor = dadosDescontosCusta.ValCustas_Dct
                    Me.UsuarioCadastro = dadosDescontosCusta.UsrCad_Dct
                    Me.DataDeCadastro = dadosDescontosCusta.DataCad_Dct
                    Me.Tipo = dadosDescontosCusta.NumCtp_Dct
                    ' IIf returns Object, hence the CType. A stored 0 becomes Nao, and any other
                    ' number, such as 1 or 2, becomes Sim.
                    Me.CobrarTaxaAdministracaoCusta = CType(IIf(dadosDescontosCusta.CobrarTxAdm_Dct = 0, SimNao.Nao, SimNao.Sim), SimNao)
                    Me.RepassarValorParaLocador = CType(IIf(dadosDescontosCusta.RepassarLocador_Dct = 0, SimNao.Nao, SimNao.Sim), SimNao)
                    Me.CobrarCPMF = CType(IIf(dadosDescontosCusta.CobrarCPMF_Dct = 0, SimNao.Nao, SimNao.Sim), SimNao)
                    Me.Observacao = dadosDescontosCusta.Obs_Dct
                    Me.CapRepasse = dadosDescontosCusta.CapRepasse_dct
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

    End Class

End Namespace
