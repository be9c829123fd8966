' Computes a social-security contribution and its effective rate from bracket rows loaded for one
' reference month. A month-taking constructor or CriarInstanciaVB6 must run first to load
' ListTabINSS, because every calculation reads it. GetCalculaINSS and GetAliquota write the
' combined base and the already-discounted amount into shared fields, and the private helpers read
' those fields, so each public call overwrites the previous call's state. Salary types of 8 or
' more use a flat 11%. Other months before March 2020 apply one bracket rate to the whole base,
' and later months add the tax bracket by bracket.
Imports Talledex.UAU.Repositorio
Imports System.ComponentModel
Imports System.Runtime.InteropServices

<ComClass()>
Public Class GerCalculoINSS
    Implements IDisposable

    ''' <summary>
    ''' Flat percentage used by both GetAliquota and GetCalculaINSS whenever tipoSalario is 8 or
    ''' more.
    ''' </summary>
    Private Const AliquotaProLaborRpa As Integer = 11

    ''' <summary>
    ''' Stays Nothing under the parameterless constructor until CriarInstanciaVB6 loads it.
    ''' </summary>
    Private ListTabINSS As List(Of TabINSSInfo)
    Private oGerTabINSS As New GerTabINSS

    Private _MesReferencia As Date?
    ''' <summary>
    ''' Scratch state set by the public calculations and read by the private helpers below.
    ''' </summary>
    Private _valorINSSJaDescontado As Double
    Private _valorBaseMaisBaseINSSOutrasEmpresas As Double

    ''' <summary>
    ''' Months earlier than this use a single bracket rate, and this month and later ones use the
    ''' progressive sum.
    ''' </summary>
    Private Const InicioCalculoProgressivo As Date = #3/1/2020#

    <Obsolete("Uso somente para o VB6")>
    Public Sub New()
    End Sub

    Public Sub New(ByVal MesReferencia As Date?)
        _MesReferencia = MesReferencia
        ListTabINSS = oGerTabINSS.ConsultarTabelaINSSPorData(_MesReferencia).GetToList(Of TabINSSInfo)()
    End Sub

    Public Sub CriarInstanciaVB6(ByVal MesReferencia As Date)
        _MesReferencia = MesReferencia
        ListTabINSS = oGerTabINSS.ConsultarTabelaINSSPorData(_MesReferencia).GetToList(Of TabINSSInfo)()
    End Sub

    Public ReadOnly Property GetMaiorRetencao() As Double
        Get
            ' The sum of every bracket's maximum retention is the ceiling on the total
            ' contribution.
            Return ListTabINSS.Sum(Function(i) i.ValorMaiorRet_Inss)
        End Get
    End Property

    Public ReadOnly Property GetMaiorValorLimite() As Double
        Get
            Return ListTabINSS.Max(Function(i) i.ValorLimite_Inss)
        End Get
    End Property

    Private ReadOnly Property GetSomaRetencaoAnterior() As Double
        Get
            ' Adds the full retention of each bracket lying wholly below the base; with limits
            ' 1000, 2000 and 3000 and a base of 2500, only the first two are added.
            Return ListTabINSS.Where(Function(list) list.ValorLimite_Inss < _valorBaseMaisBaseINSSOutrasEmpresas) _
                .Select(Function(list) list).Sum(Function(i) i.ValorMaiorRet_Inss)
        End Get
    End Property

    Private ReadOnly Property GetAliquotaPorFaixa() As Double
        Get
            Return ListTabINSS.Find(Function(i) (i.ValorInferior_Inss <= _valorBaseMaisBaseINSSOutrasEmpresas) And
                            (i.ValorLimite_Inss >= _valorBaseMaisBaseINSSOutrasEmpresas)).Aliquota_Inss
        End Get
    End Property

    Private ReadOnly Property GetMaiorAliquota() As Double
        Get
            Return ListTabINSS.Max(Function(i) i.Aliquota_Inss)
        End Get
    End Property

    Private ReadOnly Property GetFaixaInicial() As Double
        Get
            Try
                Dim valor = ListTabINSS.Find(Function(i) (i.ValorInferior_Inss <= _valorBaseMaisBaseINSSOutrasEmpresas) And
                (i.ValorLimite_Inss >= _valorBaseMaisBaseINSSOutrasEmpresas)).ValorInferior_Inss

                ' One cent is taken off a positive lower bound so the bound itself is taxed in its
                ' bracket: lower 2000.00 gives 1999.99, and a base of 2000.00 leaves 0.01 taxable.
                Return IIf(valor > 0, valor - 0.01, valor)

            Catch ex As Exception
                ' Any failure, including no bracket covering the base, is rethrown with the base
                ' value in the message.
                Throw New ApplicationException(String.Format("Não foi possível encontrar uma faixa para o valor: ({0})", _valorBaseMaisBaseINSSOutrasEmpresas.ToString))
            End Try
        End Get
    End Property

    Public ReadOnly Property GetAliquota(ByVal tipoSalario As Integer, ByVal valorBase As Double, ByVal valorBaseINSSOutras As Double) As Double
        Get
            Try
                If ListTabINSS.Count < 1 Then
                    Return 0
                End If

                _valorBaseMaisBaseINSSOutrasEmpresas = valorBase + valorBaseINSSOutras

                If _valorBaseMaisBaseINSSOutrasEmpresas <= 0 Then
                    Return 0
                End If

                If tipoSalario >= 8 Then
                    Return AliquotaProLaborRpa
                End If

                ' A Nothing month makes this comparison Nothing, which If treats as False, so the
                ' progressive branch runs.
                If _MesReferencia < InicioCalculoProgressivo Then
                    If _valorBaseMaisBaseINSSOutrasEmpresas > GetMaiorValorLimite Then
                        Return GetMaiorAliquota
                    Else
                        Return GetAliquotaPorFaixa
                    End If
                Else
                    ' The effective rate is contribution × 100 / base, rounded to two places; 150
                    ' on 2000 gives 7.5. This call resets _valorINSSJaDescontado to 0.
                    Return MetodosGerais.ArredN(GetCalculaINSS(tipoSalario, valorBase, valorBaseINSSOutras, 0) * 100 / _valorBaseMaisBaseINSSOutrasEmpresas, 2)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Get
    End Property

    Public ReadOnly Property GetCalculaINSS(ByVal tipoSalario As Integer, ByVal valorBase As Double, ByVal valorBaseINSSOutras As Double, ByVal valorINSSJaDescontado As Double, Optional ByVal valorINSSOutras As Double = 0) As Double
        Get
            Try
                If ListTabINSS.Count < 1 Then
                    Return 0
                End If

                ' Caps the other employers' contribution at the ceiling before it is counted as
                ' already paid.
                If valorINSSOutras > GetMaiorRetencao Then
                    valorINSSOutras = GetMaiorRetencao
                End If

                ' Each path after the zero-base check subtracts this, so the result goes negative
                ' when more was paid than owed.
                _valorINSSJaDescontado = valorINSSJaDescontado + valorINSSOutras

                _valorBaseMaisBaseINSSOutrasEmpresas = valorBase + valorBaseINSSOutras

                If _valorBaseMaisBaseINSSOutrasEmpresas <= 0 Then
                    Return 0
                End If

                ' The base is capped at the top limit before the flat 11% is applied; with a limit
                ' of 6000, a base of 8000 gives 660.
                If tipoSalario >= 8 Then
                    'Faixa máxima com aliquota de 11%
                    Return GetCalculaINSSPorBaseEAliquota(IIf(_valorBaseMaisBaseINSSOutrasEmpresas >= GetMaiorValorLimite(), GetMaiorValorLimite, _valorBaseMaisBaseINSSOutrasEmpresas), AliquotaProLaborRpa) - _valorINSSJaDescontado
                End If

                ' Above the top limit the full ceiling is owed, whatever the month.
                If _valorBaseMaisBaseINSSOutrasEmpresas > GetMaiorValorLimite Then
                    Return GetMaiorRetencao - _valorINSSJaDescontado
                End If

                If _MesReferencia < InicioCalculoProgressivo Then
                    Return CalculoNormal()
                Else
                    Return CalculoProgessivo()
                End If
            Catch ex As Exception

                Throw
            End Try
        End Get
    End Property

    Public ReadOnly Property GetCalculaINSSPorBaseEAliquota(ByVal valorBase As Double, ByVal Aliquota As Double) As Double
        Get
            ' Truncates rather than rounds, so 60.0012 becomes 60.00.
            Return MetodosGerais.TruncaN((valorBase * Aliquota ) / 100, 2)
        End Get
    End Property

    Private Function CalculoProgessivo() As Double
        Dim valor As Double = 0

        ' Tax on the portion inside the current bracket plus the lower brackets in full; with
        ' lower 2000, base 2500 and 12%, this is 500.01 × 0.12 = 60.0012, truncated to 60.00, plus
        ' the lower retentions.
        valor = MetodosGerais.TruncaN(((_valorBaseMaisBaseINSSOutrasEmpresas - GetFaixaInicial) * (GetAliquotaPorFaixa / 100)), 2) + GetSomaRetencaoAnterior

        Return IIf(valor > GetMaiorRetencao, GetMaiorRetencao, valor) - _valorINSSJaDescontado
    End Function

    Private Function CalculoNormal() As Double
        ' The whole base is taxed at the rate of the bracket containing it, then capped at the
        ' ceiling.
        Dim valor = GetCalculaINSSPorBaseEAliquota(_valorBaseMaisBaseINSSOutrasEmpresas, GetAliquotaPorFaixa)
        Return IIf(valor > GetMaiorRetencao, GetMaiorRetencao, valor) - _valorINSSJaDescontado
    End Function

#Region "Dispose"
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' The rate for a base with no income from other employers.
    ''' </summary>
    Public ReadOnly Property GetAliquota(ByVal tipoSalario As Integer, ByVal valorBase As Double) As Double
        Get
            Return GetAliquota(tipoSalario, valorBase, 0)
        End Get
    End Property

    ''' <summary>
    ''' The contribution on a base with no income from other employers and nothing discounted yet.
    ''' </summary>
    Public ReadOnly Property GetCalculaINSS(ByVal tipoSalario As Integer, ByVal valorBase As Double) As Double
        Get
            Return GetCalculaINSS(tipoSalario, valorBase, 0, 0)
        End Get
    End Property

End Class
