' Models one tax row of a sale: serializable properties hold the tax code, CAP, base value, rate
' and accounting history, and ValorImposto derives the amount from base and rate. EstaValido
' checks these values through the sale and general validators and rebuilds the message list on
' each call. RetornaInsert turns the same values into INSERT text for the VendaImposto table.
' Consultar and Excluir reach the stored row through a VendaImposto object keyed by code, company,
' sale number and work, and Consultar copies a found row in through Carregar.
Option Explicit On
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.Validacoes

Namespace ObjetosDeNegocio.Venda
    ''' <summary>
    ''' Holds a tax applied to a whole sale, keyed by Codigo together with company, work and sale
    ''' number. Validation collects all failed rules into Inconsistencias.
    ''' </summary>
    Public Class ImpostoDaVenda
        Implements IDisposable

        ''' <summary>
        ''' Set only on a Dispose(True) call, so a second Dispose does nothing, while a call with
        ''' False leaves the flag unset.
        ''' </summary>
        Private disposed As Boolean = False
#Region " VariaveisLocais "
        ''' <summary>
        ''' Created in the constructor and replaced by a new list at the start of each EstaValido
        ''' call, so a reference taken from Inconsistencias before validation will not see the later
        ''' messages.
        ''' </summary>
        Private _inconsistencias As List(Of String)

        Private _Codigo As String
        Private _CAP As String
        Private _ValorBase As Decimal
        ''' <summary>
        ''' Kept as a percentage, not a fraction, and divided by 100 only inside ValorImposto.
        ''' </summary>
        Private _Aliquota As Decimal
        Private _HistoricoLancamentoContabil As String
#End Region

#Region " Destructors "
        ''' <summary>
        ''' Runs the clearing path through the overridable overload and tells the garbage collector
        ''' that no finalization is needed for this instance.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Disposing only clears the message list.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposed Then
                If disposing Then
                    If _inconsistencias IsNot Nothing Then _inconsistencias.Clear()
                    disposed = True
                End If
            End If
        End Sub
#End Region

        ''' <summary>
        ''' Starting with an empty list means Inconsistencias is not Nothing before the first
        ''' validation, and Dispose only clears it rather than dropping it.
        ''' </summary>
        Public Sub New()
            _inconsistencias = New List(Of String)()
        End Sub

#Region " Metodos Publicos "

        ''' <summary>
        ''' Returns the field itself, so a caller that adds or clears items changes what EstaValido
        ''' reported.
        ''' </summary>
        Public ReadOnly Property Inconsistencias As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        ''' <summary>
        ''' Unqualified form writes each of these elements without namespace qualification.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Codigo() As String
            Get
                Return _Codigo
            End Get
            Set(ByVal Value As String)
                _Codigo = Value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CAP() As String
            Get
                Return _CAP
            End Get
            Set(ByVal Value As String)
                _CAP = Value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorBase() As Decimal
            Get
                Return _ValorBase
            End Get
            Set(ByVal Value As Decimal)
                _ValorBase = Value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Aliquota() As Decimal
            Get
                Return _Aliquota
            End Get
            Set(ByVal Value As Decimal)
                _Aliquota = Value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property HistoricoLancamentoContabil() As String
            Get
                Return _HistoricoLancamentoContabil
            End Get
            Set(ByVal Value As String)
                _HistoricoLancamentoContabil = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer's Specified pattern: returning False leaves Inconsistencias out of the
        ''' serialized XML.
        ''' </summary>
        <XmlIgnore>
        Public ReadOnly Property InconsistenciasSpecified As Boolean
            Get
                Return False
            End Get
        End Property

        Public Function ValorImposto() As Decimal
            ' The rate is a percentage. For example, 1234.56 at 3 gives 37.0368 before
            ' MetodosGerais.ArredN is applied with 2.
            Return CDec(MetodosGerais.ArredN((ValorBase * (Aliquota / 100)), 2))
        End Function

        ''' <summary>
        ''' Builds the statement but does not run it; the caller gets the StringBuilder, and the
        ''' closing semicolon lets it be joined with other statements. Nothing here calls
        ''' EstaValido, so an empty Codigo or CAP is written as an empty string.
        ''' </summary>
        Public Function RetornaInsert(Empresa As Short, Obra As String, NumeroDaVenda As Integer) As StringBuilder
            Dim sql As New StringBuilder()

            Try
                sql.AppendLine("INSERT INTO VendaImposto ")
                sql.AppendLine("  ( ")
                sql.AppendLine("    Empresa_vimp, ")
                sql.AppendLine("    Obra_vimp, ")
                sql.AppendLine("    NumVend_vimp, ")
                sql.AppendLine("    CodDescCon_vimp, ")
                sql.AppendLine("    CAP_vimp, ")
                sql.AppendLine("    ValBase_vimp, ")
                sql.AppendLine("    PorcImposto_vimp, ")
                sql.AppendLine("    ValImposto_vimp, ")
                sql.AppendLine("    HistLanc_vimp ")
                sql.AppendLine("  ) ")
                sql.AppendLine("VALUES ")
                sql.AppendLine("  ( ")
                ' The values must match the column order above, and quotes in text values are
                ' doubled.
                sql.AppendFormat("    {0} ", Empresa)
                ' A Nothing work code becomes '' instead of failing on Replace.
                sql.AppendFormat(", '{0}' ", If(Obra, "").Replace("'", "''"))
                ' Company and sale number are numeric and go in without quotes.
                sql.AppendFormat(", {0} ", NumeroDaVenda)
                sql.AppendFormat(", '{0}' ", If(Codigo, "").Replace("'", "''"))
                sql.AppendFormat(", '{0}' ", If(CAP, "").Replace("'", "''"))
                ' The culture's decimal comma is turned into the dot SQL expects. For example,
                ' "1234,56" becomes "1234.56".
                sql.AppendFormat(", {0} ", ValorBase.ToString().Replace(",", "."))
                ' The rate goes in as the percentage itself, for example 3 rather than 0.03.
                sql.AppendFormat(", {0} ", Aliquota.ToString().Replace(",", "."))
                ' The tax amount is recomputed from ValorBase and Aliquota when the insert is
                ' built.
                sql.AppendFormat(", {0} ", ValorImposto.ToString().Replace(",", "."))

                ' An empty history is written as NULL.
                If (String.IsNullOrEmpty(HistoricoLancamentoContabil)) Then
                    sql.AppendLine(", null")
                Else
                    ' The history value is the only text here that is not guarded against Nothing
                    ' by If, which the IsNullOrEmpty branch above already covers.
                    sql.AppendFormat(", '{0}' ", HistoricoLancamentoContabil.Replace("'", "''"))
                End If

                sql.AppendLine("  ); ")

            Catch ex As Exception
                ' The Catch only rethrows with the original stack, so any error reaches the caller
                ' unchanged.
                Throw
            End Try

            Return sql

        End Function

        Public Sub Excluir(Empresa As Short, Obra As String, NumeroDaVenda As Integer)
            Dim impostoDaVenda As New VendaImposto()
            ' This fresh instance is replaced by the loaded row's data before it is ever used.
            Dim impostoDaVendaRepositorio As New VendaImpostoInfo()

            Try
                ' The primary key uses the Codigo property. Nothing is deleted when no row is
                ' found.
                If (impostoDaVenda.LoadByPrimaryKey(Codigo, Empresa, NumeroDaVenda, Obra)) Then
                    impostoDaVendaRepositorio = impostoDaVenda.GetInfoData
                    ' The delete receives the data just loaded for this key, so it targets the
                    ' same row that was found.
                    impostoDaVenda.Delete(impostoDaVendaRepositorio)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The codigo argument selects the row; Me.Codigo changes only when a row is loaded,
        ''' through Carregar.
        ''' </summary>
        Public Sub Consultar(empresa As Short, obra As String, numeroDaVenda As Integer, codigo As String)
            Dim impostoDaVenda As New VendaImposto

            Try
                ' Codigo and the other properties are set only when the row exists. Otherwise they
                ' stay unchanged.
                If (impostoDaVenda.LoadByPrimaryKey(codigo, empresa, numeroDaVenda, obra)) Then
                    Me.Carregar(impostoDaVenda.GetInfoData())
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The stored ValImposto_vimp is not loaded, because ValorImposto recomputes it.
        ''' </summary>
        Sub Carregar(dadosImposto As VendaImpostoInfo)
            Try
                Codigo = dadosImposto.CodDescCon_vimp
                Aliquota = dadosImposto.PorcImposto_vimp
                CAP = dadosImposto.CAP_vimp
                ValorBase = dadosImposto.ValBase_vimp
                HistoricoLancamentoContabil = dadosImposto.HistLanc_vimp
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Each rule runs regardless of earlier failures, and every failure adds exactly one
        ''' message, so the result is False exactly when Inconsistencias ends up non-empty. For
        ''' example, an empty Codigo and an empty CAP give two messages plus whatever the numeric
        ''' rules add.
        ''' </summary>
        Public Function EstaValido(historicoContabilObrigatorio As Boolean, dominioCap As List(Of String)) As Boolean
            ' This sets the function's return value through its own name.
            estaValido = True
            Dim validacaoDaVenda As New ValidacoesDaVenda
            Dim validacoesGerais As New ValidacoesGerais

            Try
                ' Earlier messages are discarded on every call.
                _inconsistencias = New List(Of String)()

                If (String.IsNullOrEmpty(Codigo)) Then
                    estaValido = False
                    _inconsistencias.Add($"    - O imposto não foi informado.")
                ElseIf (Not validacaoDaVenda.ExisteImposto(Codigo)) Then
                    estaValido = False
                    _inconsistencias.Add($"    - O imposto [Código: {Codigo}] informado não está cadastrado no sistema.")
                End If

                If (String.IsNullOrEmpty(CAP)) Then
                    estaValido = False
                    _inconsistencias.Add($"    - O CAP de Imposto não foi informado.")
                ElseIf (Not validacaoDaVenda.ExisteCap(CAP, dominioCap)) Then
                    estaValido = False
                    _inconsistencias.Add($"    - O CAP de imposto [{CAP}] informado não está cadastrado no sistema.")
                End If

                ' The range rule and the positivity rule on the rate are independent, so one rate
                ' can produce both messages.
                If (Not validacoesGerais.EstaNoIntervaloPercentual(Aliquota)) Then
                    estaValido = False
                    _inconsistencias.Add($"    - A alíquota do imposto inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If (Not validacaoDaVenda.ValorMaiorQueZero(Aliquota)) Then
                    estaValido = False
                    _inconsistencias.Add($"    - A alíquota do imposto deve ser maior que zero.")
                End If

                If (Not validacoesGerais.EstaNoIntervaloDeValores(ValorBase)) Then
                    estaValido = False
                    _inconsistencias.Add($"    - O valor base do imposto inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If (Not validacaoDaVenda.ValorMaiorQueZero(ValorBase)) Then
                    estaValido = False
                    _inconsistencias.Add($"    - O valor base do imposto deve ser maior que zero.")
                End If

                ' ValorImposto is recomputed from the current base and rate on each use, already
                ' rounded to two places.
                If (Not validacoesGerais.EstaNoIntervaloDeValores(ValorImposto)) Then
                    estaValido = False
                    _inconsistencias.Add($"    - O valor do imposto inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                ' This checks the rounded amount, so a positive base and rate can still give zero.
                ' For example, 0.10 at 1 rounds down here.
                If Not validacaoDaVenda.ValorMaiorQueZero(ValorImposto) Then
                    estaValido = False
                    _inconsistencias.Add($"    - O valor do imposto deve ser maior que zero.")
                End If

                ' The length limit of 500 applies only when the history is required.
                If (historicoContabilObrigatorio) Then
                    If (String.IsNullOrEmpty(HistoricoLancamentoContabil)) Then
                        estaValido = False
                        _inconsistencias.Add($"    - O histórico do imposto da venda é obrigatório.")
                    ElseIf (HistoricoLancamentoContabil.Length > 500) Then
                        estaValido = False
                        _inconsistencias.Add($"    - Foi digitado {HistoricoLancamentoContabil.Length.ToString()} caracteres. O limite máximo de caracteres para o histórico contábil do imposto é 500.")
                    End If
                End If

                ' Inconsistencias now holds only the messages from this call, in the order the
                ' rules ran.
                Return estaValido

            Catch ex As Exception
                Throw
            End Try

        End Function
#End Region

    End Class


End Namespace
