' Converts a DataSet of bank slips into Boleto business objects, each with its list of
' ParcelaBoleto installments. TraduzDataSetEmBoletos checks the DataSet's table count and the
' header table's name, then builds one Boleto per header row. For each Boleto it calls
' TraduzDataTableEmParcelasBoleto, which selects the installment rows with the same bank and
' number and sorts them. That method also passes two header values, the grouped flag and the
' wallet status, back through ByRef arguments. Validation failures are written to the shared
' _mensagem field, read through Mensagem, and rethrown as an exception carrying that text.
Imports System.Linq
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports DocumentFormat.OpenXml.Drawing.Spreadsheet
Imports System.Web.Script.Serialization
Imports System.Data.DataTableExtensions
Imports Talledex.UAU.ContratosVendas.ContratosVendas.ObjetosDeNegocio

Namespace Utilitarios
Public Class Tradutora
#Region "Atributos"
    ''' <summary>
    ''' Holds the text of the last validation failure. It is cleared at construction and at the
    ''' start of each public translation method, so the text thrown always comes from the current
    ''' call.
    ''' </summary>
    Private _mensagem As String
#End Region

#Region "Propriedades"
    Public ReadOnly Property Mensagem As String
        Get
            Return _mensagem
        End Get
    End Property
#End Region

#Region "Métodos"
    Public Sub New()
        ' Starts with an empty message so Mensagem is never Nothing before the first translation.
        LimparMensagem()
    End Sub

    Private Sub LimparMensagem()
        _mensagem = String.Empty
    End Sub

    ''' <summary>
    ''' Verifica se é possível usar traduzir o DataSet de boletos para objetos de negócio.
    ''' </summary>
    ''' <param name="dados">DataSet que terá a estrutura verificada.</param>
    ''' <returns>True caso esteja o DataSet esteja no formato correto, e False, caso contrário.</returns>
    Private Function ValidaEstruturaDataSetBoleto(ByVal dados As DataSet) As Boolean
        ' The null check must come before any access to Tables. The Catch only rethrows, so
        ' exceptions reach the caller unchanged.
        Try
            If dados Is Nothing Then
                _mensagem = String.Format("O DataSet de boletos está vazio.")
                Return False
            End If

            ' The required table count is the number of members in TabelasDataSetBoleto, so adding
            ' a member to that enum changes what is accepted. Both extra and missing tables fail
            ' this test.
            If dados.Tables.Count <> [Enum].GetValues(GetType(EnumeradoresTradutora.TabelasDataSetBoleto)).Length Then
                _mensagem = String.Format("A quantidade de tabelas no DataSet é diferente" & _
                    " da quantidade necessária para impotar boletos.")
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se é possível usar traduzir o DataSet de vendas para objetos de negócio.
    ''' </summary>
    ''' <param name="dados">DataSet que terá a estrutura verificada.</param>
    ''' <returns>True caso esteja o DataSet esteja no formano correto, e False, caso contrário.</returns>
    Private Function ValidaEstruturaDataSet(ByVal dados As DataSet) As Boolean
        Try
            If dados Is Nothing Then
                _mensagem = String.Format("O DataSet de vendas está vazio.")
                Return False
            End If

            ' The table count must equal the number of members in PlanilhasExcel exactly.
            If dados.Tables.Count <> [Enum].GetValues(GetType(EnumeradoresVenda.PlanilhasExcel)).Length Then
                _mensagem = String.Format("Está faltando tabelas no DataSet de vendas.")
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se é possível usar traduzir o DataTable para objetos de negócio.
    ''' </summary>
    ''' <param name="dados">DataTable que terá a estrutura verificada.</param>
    ''' <returns>True caso esteja o DataTable esteja no formano correto, e False, caso contrário.</returns>
    Private Function ValidaEstruturaDataTable(ByVal dados As DataTable, ByVal nomeTabela As String) As Boolean
        Try
            If dados Is Nothing Then
                _mensagem = "A tabela " & nomeTabela & "está vazia."
                Return False
            End If

            ' The name comparison ignores case because both sides are upper-cased, so a table
            ' named "boleto" passes a check for "Boleto". nomeTabela must not be Nothing, or
            ' ToUpper throws.
            If dados.TableName.ToUpper() <> nomeTabela.ToUpper() Then
                _mensagem = "A tabela informada está errada. Foi informada a tabela " _
                & dados.TableName.ToUpper() & _
                ", mas a correta é a " & nomeTabela.ToUpper() & "."
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function TraduzDataSetEmBoletos(ByVal dadosBoleto As DataSet) As List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto.Boleto)
        Try
            Dim boletos As List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto.Boleto) = New List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto.Boleto)()

            Dim boleto As Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto.Boleto
            Dim DtBoleto As DataTable
            Dim DrBoleto As DataRow

            Dim agrupado As SimNao
            Dim statusCarteira As Byte

            ' Clears any message left by an earlier call, so a failure below reports only this
            ' call's problem.
            LimparMensagem()

            If Not ValidaEstruturaDataSetBoleto(dadosBoleto) Then
                Throw New Exception(Mensagem)
            End If

            ' The header table is taken by position, using the Cabecalho enum value as the index.
            ' Its name must then be "Boleto".
            DtBoleto = dadosBoleto.Tables(Enumeradores.EnumeradoresTradutora.TabelasDataSetBoleto.Cabecalho)

            If Not ValidaEstruturaDataTable(DtBoleto, "Boleto") Then
                Throw New Exception(Mensagem)
            End If

            ' Monta objeto de negócio.
            For Each DrBoleto In DtBoleto.AsEnumerable()
                boleto = New Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto.Boleto()

                ' Columns are read by position, so the header table's column order is a fixed
                ' contract. A DBNull value leaves the property at its default. Columns 38 and 39
                ' are never read. These assignments convert from Object implicitly, so a column
                ' whose value cannot be converted raises InvalidCastException at run time.
                If Not Equals(DBNull.Value, DrBoleto(0)) Then boleto.Banco = DrBoleto(0)
                If Not Equals(DBNull.Value, DrBoleto(1)) Then boleto.SeuNumero = DrBoleto(1)
                If Not Equals(DBNull.Value, DrBoleto(2)) Then boleto.DataDeCalculo = DrBoleto(2)
                If Not Equals(DBNull.Value, DrBoleto(3)) Then boleto.DataGeracao = DrBoleto(3)
                If Not Equals(DBNull.Value, DrBoleto(4)) Then boleto.NumeroArquivoRemessa = DrBoleto(4)
                If Not Equals(DBNull.Value, DrBoleto(5)) Then boleto.MensagemLocalPagamento = DrBoleto(5)
                If Not Equals(DBNull.Value, DrBoleto(6)) Then boleto.NumeroDocumento = DrBoleto(6)
                If Not Equals(DBNull.Value, DrBoleto(7)) Then boleto.Aceite = DrBoleto(7)
                If Not Equals(DBNull.Value, DrBoleto(8)) Then boleto.EspecieDaMoeda = DrBoleto(8)
                If Not Equals(DBNull.Value, DrBoleto(9)) Then boleto.Carteira = DrBoleto(9)
                If Not Equals(DBNull.Value, DrBoleto(10)) Then boleto.EspecieDoDocumento = DrBoleto(10)
                If Not Equals(DBNull.Value, DrBoleto(11)) Then boleto.AgenciaCodigoCedenteNoBanco = DrBoleto(11)
                If Not Equals(DBNull.Value, DrBoleto(12)) Then boleto.NossoNumero = DrBoleto(12)
                If Not Equals(DBNull.Value, DrBoleto(13)) Then boleto.ValorDesconto = DrBoleto(13)
                If Not Equals(DBNull.Value, DrBoleto(14)) Then boleto.ValorDeducao = DrBoleto(14)
                If Not Equals(DBNull.Value, DrBoleto(15)) Then boleto.ValorAcrescimo = DrBoleto(15)
                If Not Equals(DBNull.Value, DrBoleto(16)) Then boleto.ValorCobrado = DrBoleto(16)
                If Not Equals(DBNull.Value, DrBoleto(17)) Then boleto.ValorBoleto = DrBoleto(17)
                If Not Equals(DBNull.Value, DrBoleto(18)) Then boleto.Instrucao = DrBoleto(18)
                If Not Equals(DBNull.Value, DrBoleto(19)) Then boleto.InstrucaoParaImpressaoUAU = DrBoleto(19)
                If Not Equals(DBNull.Value, DrBoleto(20)) Then boleto.CampoLivre = DrBoleto(20)
                If Not Equals(DBNull.Value, DrBoleto(21)) Then boleto.DataDaCorrecao = DrBoleto(21)
                If Not Equals(DBNull.Value, DrBoleto(22)) Then boleto.UsoDoBanco = DrBoleto(22)
                If Not Equals(DBNull.Value, DrBoleto(23)) Then boleto.CodigoCliente = DrBoleto(23)
                If Not Equals(DBNull.Value, DrBoleto(24)) Then boleto.CpfCnpjCliente = DrBoleto(24)
                If Not Equals(DBNull.Value, DrBoleto(25)) Then boleto.DataVencimento = DrBoleto(25)
                If Not Equals(DBNull.Value, DrBoleto(26)) Then boleto.ValorDeUmDiaDeAtraso = DrBoleto(26)
                If Not Equals(DBNull.Value, DrBoleto(27)) Then boleto.ValorMoraMulta = DrBoleto(27)
                If Not Equals(DBNull.Value, DrBoleto(28)) Then boleto.ValorMultaAtraso = DrBoleto(28)
                If Not Equals(DBNull.Value, DrBoleto(29)) Then boleto.Empresa = DrBoleto(29)
                If Not Equals(DBNull.Value, DrBoleto(30)) Then boleto.ContaBanco = DrBoleto(30)
                If Not Equals(DBNull.Value, DrBoleto(31)) Then boleto.BoletoParcial = DrBoleto(31)
                If Not Equals(DBNull.Value, DrBoleto(32)) Then boleto.LinhaDigitavel = DrBoleto(32)
                If Not Equals(DBNull.Value, DrBoleto(33)) Then boleto.DataAlteracao = DrBoleto(33)
                If Not Equals(DBNull.Value, DrBoleto(34)) Then boleto.NomeCedenteDaRemessa = DrBoleto(34)
                If Not Equals(DBNull.Value, DrBoleto(35)) Then boleto.EnviarPorEmail = DrBoleto(35)
                If Not Equals(DBNull.Value, DrBoleto(36)) Then boleto.DataEnvioPorEmail = DrBoleto(36)
                If Not Equals(DBNull.Value, DrBoleto(37)) Then boleto.DataReenvioPorEmail = DrBoleto(37)
                If Not Equals(DBNull.Value, DrBoleto(40)) Then boleto.Origem = DrBoleto(40)
                If Not Equals(DBNull.Value, DrBoleto(41)) Then boleto.PadraoCobranca = DrBoleto(41)
                If Not Equals(DBNull.Value, DrBoleto(42)) Then boleto.Agencia = DrBoleto(42)
                If Not Equals(DBNull.Value, DrBoleto(43)) Then boleto.Convenio = DrBoleto(43)
                If Not Equals(DBNull.Value, DrBoleto(44)) Then boleto.TipoInscricao = DrBoleto(44)
                If Not Equals(DBNull.Value, DrBoleto(45)) Then boleto.CGC = DrBoleto(45)
                If Not Equals(DBNull.Value, DrBoleto(46)) Then boleto.TipoCobrancaCNAB = DrBoleto(46)
                ' RegistroOnLine is the only header field cast explicitly, converting the column
                ' value to the SimNao enum.
                If Not Equals(DBNull.Value, DrBoleto(47)) Then boleto.RegistroOnLine = CType(DrBoleto(47), SimNao)


                ' Banco and SeuNumero act as the key that links installment rows to this slip. The
                ' installments table is fetched by enum index and validated again for every header
                ' row. agrupado and statusCarteira are passed ByRef so the installment loop can
                ' set them.
                boleto.ParcelasBoleto = TraduzDataTableEmParcelasBoleto(boleto.Banco, boleto.SeuNumero,
                                                                        agrupado, statusCarteira, dadosBoleto.Tables(Enumeradores.EnumeradoresTradutora.TabelasDataSetBoleto.Parcelas))

                ' These values are whatever the installment rows left after the last one
                ' processed, since each matching row overwrites them.
                boleto.Agrupado = agrupado
                boleto.StatusDaCarteira = statusCarteira

                ' Resetting after each slip means the next slip starts from Nao and 0, assigning
                ' Nothing to a Byte gives 0. Without this, a slip with no matching rows, or with
                ' only null status values, would inherit the previous slip's values. The first
                ' slip starts from the locals' default values instead.
                agrupado = SimNao.Nao
                statusCarteira = Nothing

                ' Slips are added in the header table's row order.
                boletos.Add(boleto)
            Next

            Return boletos

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Dado um DataSet com os dados das parcelas de um boleto de cobrança, retorna as mesmas monta-as
    ''' em uma instância de ParcelaBoleto.
    ''' </summary>
    ''' <param name="dadosParcelaBoleto">Dados da parcela de boleto.</param>
    ''' <returns>Objeto de negócio de ParcelaDeBoleto.</returns>
    Public Function TraduzDataTableEmParcelasBoleto(ByVal banco As Int16, ByVal seuNumero As Int64, ByRef agrupado As SimNao,
                                                    ByRef statusCarteira As Byte,
                                                    ByVal dadosParcelaBoleto As DataTable) As List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto.ParcelaBoleto)
        Try
            Dim parcelas As New List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto.ParcelaBoleto)
            Dim parcela As Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto.ParcelaBoleto

            ' Runs once for each slip because the parent loop calls this method per header row.
            LimparMensagem()

            ' The installments table must be named "RecebAuto", compared without regard to case.
            If Not ValidaEstruturaDataTable(dadosParcelaBoleto, "RecebAuto") Then
                Throw New Exception(Mensagem)
            End If

            ' Keeps rows whose column 0 equals banco and column 1 equals seuNumero. And does not
            ' short-circuit, so both comparisons run for every row. The matches are sorted by
            ' column 2, then Obra (3), then sale number (4), then overall installment number (6).
            ' Installments therefore come out in that order, and the last row in that order
            ' decides the ByRef outputs.
            For Each DrParcelaBoleto As DataRow In dadosParcelaBoleto.AsEnumerable().Where(
                Function(p)
                    Return p(0) = banco And p(1) = seuNumero
                End Function).OrderBy(Function(p) p(2)).ThenBy(Function(p) p(3)).ThenBy(Function(p) p(4)).ThenBy(Function(p) p(6))

                parcela = New Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto.ParcelaBoleto()

                ' Installment fields are mapped by position, with DBNull leaving the default.
                ' Column 19 is read out of sequence for DataLimiteDescontoCondic. Columns 17 and
                ' 18 are not stored on the installment; they feed the ByRef outputs below.
                If Not Equals(DBNull.Value, DrParcelaBoleto(3)) Then parcela.Obra = DrParcelaBoleto(3)
                If Not Equals(DBNull.Value, DrParcelaBoleto(4)) Then parcela.NumeroDaVenda = DrParcelaBoleto(4)
                If Not Equals(DBNull.Value, DrParcelaBoleto(5)) Then parcela.NumeroDaParcela = DrParcelaBoleto(5)
                If Not Equals(DBNull.Value, DrParcelaBoleto(6)) Then parcela.NumeroDaParcelaGeral = DrParcelaBoleto(6)
                If Not Equals(DBNull.Value, DrParcelaBoleto(7)) Then parcela.TipoDaParcela = DrParcelaBoleto(7)
                If Not Equals(DBNull.Value, DrParcelaBoleto(8)) Then parcela.Valor = DrParcelaBoleto(8)
                ' ComResiduo and Antecipado are cast explicitly to SimNao. The other fields rely
                ' on implicit conversion from Object.
                If Not Equals(DBNull.Value, DrParcelaBoleto(9)) Then parcela.ComResiduo = CType(DrParcelaBoleto(9), SimNao)
                If Not Equals(DBNull.Value, DrParcelaBoleto(10)) Then parcela.ValorDoResiduo = DrParcelaBoleto(10)
                If Not Equals(DBNull.Value, DrParcelaBoleto(11)) Then parcela.Antecipado = CType(DrParcelaBoleto(11), SimNao)
                If Not Equals(DBNull.Value, DrParcelaBoleto(12)) Then parcela.ValorDeDesconto = DrParcelaBoleto(12)
                If Not Equals(DBNull.Value, DrParcelaBoleto(13)) Then parcela.ValorRecebido = DrParcelaBoleto(13)
                If Not Equals(DBNull.Value, DrParcelaBoleto(14)) Then parcela.ValorDoDescontoCondicional = DrParcelaBoleto(14)
                If Not Equals(DBNull.Value, DrParcelaBoleto(19)) Then parcela.DataLimiteDescontoCondic = DrParcelaBoleto(19)
                If Not Equals(DBNull.Value, DrParcelaBoleto(15)) Then parcela.UsuarioCadastro = DrParcelaBoleto(15)
                If Not Equals(DBNull.Value, DrParcelaBoleto(16)) Then parcela.UsuarioAlteracao = DrParcelaBoleto(16)

                parcelas.Add(parcela)

                ' A null column 17, or a value not in the integer list built from SimNao by
                ' Funcoes.ConverterEnumeradorParaListaDeInteiros, sets agrupado to Sim. Any other
                ' value is copied as it is. Each row overwrites the result. For example, a valid
                ' Nao row followed by a null row gives Sim, while the reverse order gives Nao.
                If Equals(DBNull.Value, DrParcelaBoleto(17)) OrElse
                  Not Funcoes.ConverterEnumeradorParaListaDeInteiros(GetType(SimNao)).Contains(DrParcelaBoleto(17)) Then

                    agrupado = SimNao.Sim
                Else

                    agrupado = DrParcelaBoleto(17)
                End If

                ' The status is overwritten only by non-null values, so the last non-null column
                ' 18 in sort order wins. If every value is null, the caller's value is kept.
                If Not Equals(DBNull.Value, DrParcelaBoleto(18)) Then statusCarteira = DrParcelaBoleto(18)

            Next

            ' Returns an empty list when no row matches the bank and number. agrupado is then left
            ' untouched.
            Return parcelas

        Catch ex As Exception
            Throw
        End Try
    End Function



#End Region


End Class
End Namespace
