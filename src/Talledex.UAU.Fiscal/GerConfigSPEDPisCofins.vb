' Loads settings for one PIS/COFINS configuration number, identified in every query by an integer
' key: the works linked to it through projects, its Lucro Real settings, its IRPJ/CSLL rates and
' its initial loss values. Each method builds a new data object, picks the columns, sets the key
' filter, loads and returns the object to the caller. The methods share no state, so they can be
' called in any order. Errors are caught and thrown again to the caller, and the ComClass
' attribute makes the class visible to COM clients.
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.DAL
Imports System.Data.Common
Imports System.Data

<ComClass()>
Public Class GerConfigSPEDPisCofins
    Implements IDisposable

    ''' <summary>
    ''' Returns one row per distinct company and work pair that belongs to a project under the given
    ''' configuration. Only works whose type is 0 or 2 are included.
    ''' </summary>
    Public Function BuscarObrasReceitaConfiguracao(ByVal configuracao As Integer) As SPEDPisCofinsProjeto
        Dim _SPEDPisCofinsProjeto As New SPEDPisCofinsProjeto
        Dim strSQL As New StringBuilder
        Try
            strSQL.AppendLine(" SELECT MapaObra.Empresa_mpobr, MapaObra.Obra_mpobr ")
            strSQL.AppendLine(" FROM MapaObra ")
            strSQL.AppendLine(" INNER JOIN SPEDPisCofinsProjeto ")
            strSQL.AppendLine("   ON SPEDPisCofinsProjeto.NumMpprj_spcp = MapaObra.NumMpj_mpobr ")
            strSQL.AppendLine(" WHERE MapaObra.Tipo_mpobr IN (0, 2) ")
            ' The key is an Integer, so the number formatted into the SQL text can only be digits
            ' and an optional sign.
            strSQL.AppendLine(String.Format("   AND SPEDPisCofinsProjeto.NumCspc_spcp = {0} ", configuracao))
            ' GROUP BY removes duplicates. If two project rows point to the same work, for example
            ' company 1 and work "A01", that pair is returned once. The rows are sorted by
            ' company, then by work.
            strSQL.AppendLine(" GROUP BY MapaObra.Empresa_mpobr, MapaObra.Obra_mpobr ")
            strSQL.AppendLine(" ORDER BY MapaObra.Empresa_mpobr, MapaObra.Obra_mpobr ")

            _SPEDPisCofinsProjeto.loadDefaultView(strSQL.ToString)

            Return _SPEDPisCofinsProjeto
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads every Lucro Real apportionment setting for the configuration. It includes the same two
    ''' loss columns that BuscarPrejuizoInicial reads.
    ''' </summary>
    Public Function BuscarConfigLucroReal(configuracao As Integer) As ConfigSPEDPisCofinsApuracaoLucroReal
        Dim _ConfigSPEDPisCofinsApuracaoLucroReal As New ConfigSPEDPisCofinsApuracaoLucroReal
        Try
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("CodigoDemResultadoDRE_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("CodigoDemAdicoesIRPJ_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("ParteDemAdicoesIRPJ_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("CodigoDemExclusoesIRPJ_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("ParteDemExclusoesIRPJ_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("CodigoDemAdicoesCSLL_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("ParteDemAdicoesCSLL_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("CodigoDemExclusoesCSLL_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("ParteDemExclusoesCSLL_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("CodigoDemCreditoIRRF_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("ParteDemCreditoIRRF_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("CodigoDemCreditoCSLL_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("ParteDemCreditoCSLL_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("ValorInicialPrejuizo_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("PorcUtiliizacaoPrejuizoAcumulado_cspca")
            ' The configuration number is the only filter set. Load("AND") therefore has one
            ' condition to join.
            _ConfigSPEDPisCofinsApuracaoLucroReal.Where.NumCspc_cspca.Value = configuracao

            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.Load("AND")

            Return _ConfigSPEDPisCofinsApuracaoLucroReal
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads only the IRPJ rate, the CSLL rate, the extra IRPJ rate and the limit for that extra
    ''' rate from the main configuration record.
    ''' </summary>
    Public Function BuscarAliquotaIRPJCSLL(ByVal Configuracao As Integer) As ConfigSPEDPisCofins
        Dim _ConfigSPEDPisCofins As New ConfigSPEDPisCofins
        Try

            _ConfigSPEDPisCofins.Query.AddResultColumn("PorcAliqIRPJ_cspc")
            _ConfigSPEDPisCofins.Query.AddResultColumn("PorcAliqCSLL_cspc")
            _ConfigSPEDPisCofins.Query.AddResultColumn("PorcAliqAdicIRPJ_cspc")
            _ConfigSPEDPisCofins.Query.AddResultColumn("ValLimiteAdicIRPJ_cspc")
            _ConfigSPEDPisCofins.Where.Num_cspc.Value = Configuracao
            _ConfigSPEDPisCofins.Query.Load("AND")

            Return _ConfigSPEDPisCofins

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Uses the same filter as BuscarConfigLucroReal but asks only for the initial loss value and
    ''' the percentage of accumulated loss to use.
    ''' </summary>
    Public Function BuscarPrejuizoInicial(ByVal Configuracao As Integer) As ConfigSPEDPisCofinsApuracaoLucroReal
        Dim _ConfigSPEDPisCofinsApuracaoLucroReal As New ConfigSPEDPisCofinsApuracaoLucroReal
        Try
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("ValorInicialPrejuizo_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.AddResultColumn("PorcUtiliizacaoPrejuizoAcumulado_cspca")
            _ConfigSPEDPisCofinsApuracaoLucroReal.Where.NumCspc_cspca.Value = Configuracao
            _ConfigSPEDPisCofinsApuracaoLucroReal.Query.Load("AND")

            Return _ConfigSPEDPisCofinsApuracaoLucroReal
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "IDisposable Support"
    ''' <summary>
    ''' Becomes True after the first call to Dispose(Boolean).
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' No work is done inside this check, so a call only records that the object has been
        ' disposed.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(Disposing As Boolean).
        Dispose(True)
        ' Tells the garbage collector not to run a finalizer for this object after it has been
        ' disposed.
        GC.SuppressFinalize(Me)
    End Sub

#End Region
End Class
