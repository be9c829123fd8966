' Represents one tax deduction attached to a sale installment, stored in the VendaDescontoImposto
' table, with its tax type, CAP, base value, rate and accounting history exposed as
' XML-serializable properties. The deduction amount is never stored on the object;
' ValorDoDescontoDeImposto derives it from ValorBase and Aliquota whenever RetornaInsert or
' EstaValido needs it. Consultar loads a matching stored row through the repository and copies it
' into the properties via Carregar, while Excluir deletes a matching row. EstaValido rebuilds the
' Inconsistencias list on each call, so callers read the messages after calling it.
Option Explicit On
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.Vendas.Validacoes

Namespace ObjetosDeNegocio.Venda
    Public Class DescontoDeImposto
        Implements IDisposable
        ''' <summary>
        ''' Set only by a Dispose(True) call, so later Dispose calls skip the cleanup.
        ''' </summary>
        Private disposed As Boolean = False

#Region " VariaveisLocais "
        ''' <summary>
        ''' Validation messages from the most recent EstaValido call; that call swaps in a new list,
        ''' so a reference taken earlier keeps the older messages.
        ''' </summary>
        Private _inconsistencias As List(Of String)

        Private _TipoImposto As Integer
        Private _CAP As String
        Private _ValorBase As Decimal
        Private _Aliquota As Decimal
        Private _HistoricoLancamentoContabil As String
#End Region

#Region " Destructors "
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposed Then
                If disposing Then
                    ' The only cleanup is emptying the message list; the class holds no
                    ' connections or unmanaged handles.
                    If _inconsistencias IsNot Nothing Then _inconsistencias.Clear()
                    disposed = True
                End If
            End If
        End Sub
#End Region

        Public Sub New()
            _inconsistencias = New List(Of String)()
        End Sub

#Region " Metodos Publicos "

        Public ReadOnly Property Inconsistencias As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoImposto As Integer
            Get
                Return _TipoImposto
            End Get
            Set(ByVal value As Integer)
                _TipoImposto = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CAP() As String
            Get
                Return _CAP
            End Get
            Set(ByVal value As String)
                _CAP = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorBase() As Decimal
            Get
                Return _ValorBase
            End Get
            Set(ByVal value As Decimal)
                _ValorBase = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Aliquota() As Decimal
            Get
                Return _Aliquota
            End Get
            Set(ByVal value As Decimal)
                _Aliquota = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property HistoricoLancamentoContabil() As String
            Get
                Return _HistoricoLancamentoContabil
            End Get
            Set(ByVal value As String)
                _HistoricoLancamentoContabil = value
            End Set
        End Property

        ''' <summary>
        ''' Not serialized, and RetornaInsert and EstaValido use the computed
        ''' ValorDoDescontoDeImposto rather than this value.
        ''' </summary>
        <XmlIgnore>
        Public Property ValImposto() As Decimal

        ''' <summary>
        ''' XmlSerializer treats a public XxxSpecified property as the switch for emitting Xxx, so
        ''' returning False keeps Inconsistencias out of the XML output.
        ''' </summary>
        <XmlIgnore>
        Public ReadOnly Property InconsistenciasSpecified As Boolean
            Get
                Return False
            End Get
        End Property

        Public Function ValorDoDescontoDeImposto() As Decimal
            ' FormatNumber returns current-culture text rounded to two decimals, which is
            ' converted back to Decimal on return; for example ValorBase 1234.56 and Aliquota 3.65
            ' give 45.06144, returned as 45.06.
            Return FormatNumber(ValorBase * (Aliquota / 100), 2)
        End Function

        ''' <summary>
        ''' Expects a two-dimensional array whose row index is the tax type, with column 0 holding a
        ''' code and column 1 a description; returns an empty string when no row index equals
        ''' tipoDeImposto.
        ''' </summary>
        Public Function MontaStringTipoImposto(vetor As Array, tipoDeImposto As Integer) As String
            Dim stringTipoImposto = ""

            ' The loop index is a Byte, so the array's upper bound must fit in 0 to 255 or CByte
            ' throws an OverflowException.
            For index As Byte = 0 To CByte(vetor.GetUpperBound(0))
                ' Only the row whose index equals tipoDeImposto matches; a row holding "A" and "B"
                ' yields the quoted text 'A - B'.
                If (index = tipoDeImposto) Then stringTipoImposto = $"'{vetor.GetValue(index, 0).ToString()} - {vetor.GetValue(index, 1).ToString()}'"
            Next

            Return stringTipoImposto
        End Function

        ''' <summary>
        ''' Returns a one-row SELECT: with concatena True a single Imposto column holding "code -
        ''' description", otherwise separate TipoImposto and DescricaoImposto columns. Returns an
        ''' empty string when no row index matches.
        ''' </summary>
        Public Function MontaSQLTipoImposto(vetor As Array, tipoDeImposto As Byte, concatena As Boolean) As String
            Dim sqlTipoImposto = ""

            For index As Byte = 0 To CByte(vetor.GetUpperBound(0))
                If (index = tipoDeImposto) AndAlso (concatena) Then
                    sqlTipoImposto = $"SELECT {MontaStringTipoImposto(vetor, tipoDeImposto)} AS Imposto"
                ElseIf (index = tipoDeImposto) Then
                    sqlTipoImposto = $"SELECT '{vetor.GetValue(index, 0).ToString()}' AS TipoImposto, '{vetor.GetValue(index, 1).ToString()}' AS DescricaoImposto"
                End If
            Next

            Return sqlTipoImposto
        End Function

        ''' <summary>
        ''' Only builds the INSERT text and does not execute it; the statement ends in a semicolon,
        ''' so callers can append several of these to one batch.
        ''' </summary>
        Public Function RetornaInsert(Empresa As Short, Obra As String, NumeroDaVenda As Integer, TipoDaParcela As String, NumeroDaParcela As Integer, NumeroGeralDaParcela As Integer, TipoDeImposto As Byte) As StringBuilder
            Dim sql As New StringBuilder()

            Try
                sql.AppendLine("INSERT INTO VendaDescontoImposto ")
                sql.AppendLine(" ( ")
                sql.AppendLine("   Empresa_vdi ")
                sql.AppendLine(" , Obra_vdi ")
                sql.AppendLine(" , NumVend_vdi ")
                sql.AppendLine(" , TipoParc_vdi ")
                sql.AppendLine(" , NumParc_vdi ")
                sql.AppendLine(" , NumParcGer_vdi ")
                sql.AppendLine(" , CAP_vdi ")
                sql.AppendLine(" , ValBase_vdi ")
                sql.AppendLine(" , PorcImposto_vdi ")
                sql.AppendLine(" , ValImposto_vdi ")
                sql.AppendLine(" , HistLanc_vdi ")
                sql.AppendLine(" , TipoImposto_vdi ")
                sql.AppendLine(" ) ")
                sql.AppendLine("VALUES ")
                sql.AppendLine(" ( ")
                sql.AppendFormat("    {0} ", Empresa)
                ' A null Obra becomes an empty string literal, and single quotes are doubled so
                ' the value stays inside its SQL quotes.
                sql.AppendFormat(" , '{0}'", If(Obra, "").Replace("'", "''"))
                sql.AppendFormat(" ,  {0} ", NumeroDaVenda)
                sql.AppendFormat(" , '{0}'", If(TipoDaParcela, "").Replace("'", "''"))
                sql.AppendFormat(" ,  {0} ", NumeroDaParcela)
                sql.AppendFormat(" ,  {0} ", NumeroGeralDaParcela)
                sql.AppendFormat(" , '{0}'", If(CAP, "").Replace("'", "''"))
                ' Decimal.ToString follows the current culture, so a comma decimal separator is
                ' swapped for the point SQL expects: 1234,5 becomes 1234.5.
                sql.AppendFormat(" ,  {0} ", ValorBase.ToString().Replace(",", "."))
                sql.AppendFormat(" ,  {0} ", Aliquota.ToString().Replace(",", "."))
                ' The stored tax amount is recomputed from base and rate at this moment, rounded
                ' to two decimals.
                sql.AppendFormat(" ,  {0} ", ValorDoDescontoDeImposto.ToString().Replace(",", "."))

                ' A missing or empty history is written as SQL NULL instead of an empty string.
                If (String.IsNullOrEmpty(HistoricoLancamentoContabil)) Then
                    sql.AppendLine(" , NULL ")
                Else
                    sql.AppendFormat(" , '{0}'", HistoricoLancamentoContabil.Replace("'", "''"))
                End If

                ' The tax-type column takes the TipoDeImposto argument, not the TipoImposto
                ' property.
                sql.AppendFormat(" ,  {0} ", TipoDeImposto)
                sql.AppendLine(" ); ")

            Catch ex As Exception
                ' The exception is rethrown unchanged; the partly built statement is discarded.
                Throw
            End Try

            Return sql

        End Function

        ''' <summary>
        ''' Deletes the stored row only when the lookup returns at least one row; otherwise nothing
        ''' happens and no error is raised.
        ''' </summary>
        Public Sub Excluir(Empresa As Short, Obra As String, NumeroDaVenda As Integer, TipoDaParcela As String, NumeroDaParcela As Integer, NumeroGeralDaParcela As Integer, TipoDeImposto As Byte)
            Dim impostoDescontoImposto As New VendaDescontoImposto()
            Dim impostoRepositorio As New VendaDescontoImpostoInfo()

            ' The instance's TipoImposto property is the first lookup key, so it must be set
            ' before calling, together with the key arguments.
            If (impostoDescontoImposto.LoadByConstraint(TipoImposto, Empresa, NumeroGeralDaParcela, NumeroDaParcela, NumeroDaVenda, Obra, TipoDaParcela, TipoDeImposto).RowCount > 0) Then
                impostoRepositorio = impostoDescontoImposto.GetInfoData
                impostoDescontoImposto.Delete(impostoRepositorio)
            End If
        End Sub

        ''' <summary>
        ''' When the lookup finds a row, Carregar overwrites this object's properties; when none is
        ''' found the properties keep their current values.
        ''' </summary>
        Public Sub Consultar(Empresa As Short, Obra As String, NumeroDaVenda As Integer, TipoDaParcela As String, NumeroDaParcela As Integer, NumeroGeralDaParcela As Integer, TipoDeImposto As Byte)
            Dim impostoDescontoImposto As New VendaDescontoImposto()

            Try
                If (impostoDescontoImposto.LoadByConstraint(TipoImposto, Empresa, NumeroGeralDaParcela, NumeroDaParcela, NumeroDaVenda, Obra, TipoDaParcela, TipoDeImposto).RowCount > 0) Then
                    Carregar(impostoDescontoImposto.GetInfoData())
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Copies five stored columns into the properties; ValImposto is not set, and the deduction
        ''' amount is recomputed later from the loaded base and rate.
        ''' </summary>
        Sub Carregar(dadosDescontoDeImposto As VendaDescontoImpostoInfo)
            Try
                TipoImposto = dadosDescontoDeImposto.TipoImposto_vdi
                Aliquota = dadosDescontoDeImposto.PorcImposto_vdi
                CAP = dadosDescontoDeImposto.CAP_vdi
                ValorBase = dadosDescontoDeImposto.ValBase_vdi
                HistoricoLancamentoContabil = dadosDescontoDeImposto.HistLanc_vdi
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Runs every check instead of stopping at the first failure, so one call can add several
        ''' messages; returns False if any check failed. The two domain lists supply the accepted
        ''' CAP codes and the installment types that cannot carry a tax deduction.
        ''' </summary>
        Public Function EstaValido(tipoDeParcela As String,
                                   historicoContabilObrigatorio As Boolean,
                                   dominioTipoParcelaSemDescontoImposto As List(Of String),
                                   numeroDaParcela As Integer,
                                   dominioCap As List(Of String)) As Boolean
            ' Assigns the function's implicit return variable; each failed check sets it to False
            ' and it is never set back to True.
            estaValido = True
            Dim validacaoDaVenda As New ValidacoesDaVenda
            Dim validacoesGerais As New ValidacoesGerais

            Try
                _inconsistencias = New List(Of String)()

                If (String.IsNullOrEmpty(TipoImposto)) Then
                    estaValido = False
                    _inconsistencias.Add($"         - O imposto na parcela {numeroDaParcela} não foi informado.")
                ElseIf (Not validacaoDaVenda.ExisteTipoImposto(TipoImposto)) Then
                    estaValido = False
                    _inconsistencias.Add($"         - O Tipo do imposto [Código: {TipoImposto}] na parcela {numeroDaParcela} informado não está cadastrado no sistema.")
                End If

                ' A missing CAP produces only the "not informed" message; the dominioCap lookup
                ' runs only for a non-empty value.
                If (String.IsNullOrEmpty(CAP)) Then
                    estaValido = False
                    _inconsistencias.Add($"         - O CAP de Imposto na parcela {numeroDaParcela} não foi informado.")
                ElseIf (Not validacaoDaVenda.ExisteCap(CAP, dominioCap)) Then
                    estaValido = False
                    _inconsistencias.Add($"         - O CAP de imposto [{CAP}] na parcela {numeroDaParcela} informado não está cadastrado no sistema.")
                End If

                ' The range check and the greater-than-zero check are independent, so one rate
                ' value can add two messages.
                If (Not validacoesGerais.EstaNoIntervaloPercentual(Aliquota)) Then
                    estaValido = False
                    _inconsistencias.Add($"         - A alíquota do imposto na parcela {numeroDaParcela} é inválida, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If (Not validacaoDaVenda.ValorMaiorQueZero(Aliquota)) Then
                    estaValido = False
                    _inconsistencias.Add($"         - A alíquota do imposto na parcela {numeroDaParcela} deve ser maior que zero.")
                End If

                If (Not validacoesGerais.EstaNoIntervaloDeValores(ValorBase)) Then
                    estaValido = False
                    _inconsistencias.Add($"         - O valor base do imposto na parcela {numeroDaParcela} é inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If (Not validacaoDaVenda.ValorMaiorQueZero(ValorBase)) Then
                    estaValido = False
                    _inconsistencias.Add($"         - O valor base do imposto na parcela {numeroDaParcela} deve ser maior que zero.")
                End If

                ' The derived amount is checked separately because rounding can zero it out:
                ' ValorBase 0.10 with Aliquota 1 gives 0.001, which rounds to 0.00 and trips the
                ' greater-than-zero check even though base and rate pass theirs.
                If Not validacoesGerais.EstaNoIntervaloDeValores(ValorDoDescontoDeImposto) Then
                    estaValido = False
                    _inconsistencias.Add($"         - O valor do imposto na parcela {numeroDaParcela} é inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If (Not validacaoDaVenda.ValorMaiorQueZero(ValorDoDescontoDeImposto)) Then
                    estaValido = False
                    _inconsistencias.Add($"         - O valor do imposto na parcela {numeroDaParcela} deve ser maior que zero.")
                End If

                ' History is checked only when the caller marks it mandatory; when optional,
                ' neither emptiness nor the 500-character limit is checked here.
                If (historicoContabilObrigatorio) Then
                    If (String.IsNullOrEmpty(HistoricoLancamentoContabil)) Then
                        estaValido = False
                        _inconsistencias.Add($"         - O histórico do imposto na parcela é obrigatório.")
                    ElseIf (HistoricoLancamentoContabil.Length > 500) Then
                        estaValido = False
                        _inconsistencias.Add($"         - Foi digitado {HistoricoLancamentoContabil.Length.ToString()} caracteres. O limite máximo de caracteres para o histórico contábil do imposto na parcela é 500.")
                    End If
                End If

                ' The installment type is upper-cased with CustomToUpper and trimmed before the
                ' lookup, so entries in dominioTipoParcelaSemDescontoImposto must already be in
                ' that normalized form to match.
                If (dominioTipoParcelaSemDescontoImposto.Contains(tipoDeParcela.CustomToUpper().Trim())) Then
                    estaValido = False
                    _inconsistencias.Add($"         - Não é possível gerar imposto para parcelas do tipo custas, seguro, resíduo ou resíduo agrupado.")
                End If

                Return estaValido

            Catch ex As Exception
                Throw
            End Try

        End Function


#End Region

    End Class
End Namespace
