' Copies the anchor news entries for this installation's release channel from
' SuporteNetSite.AtuAutomatica(0) into the local database through GerNovidadesValtevo, with one
' SincronizarNovidadeVersaoValtevo call per row. The channel is Producao unless GerRegistro
' reports a test database, in which case Beta is used.
Option Strict On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.AtualizacaoAutomatica

Namespace AtualizacaoAutomatica
Public Class AcaoAtualizarNovidadesValtevo
    Inherits AcaoAtualizacaoAutomatica
    Public Sub New()
    End Sub
#Region "Overrides Properties"

    Public Overrides ReadOnly Property Descricao() As String
        Get
            Return "Atualização de novidades âncoras"
        End Get
    End Property
    Public Overrides Sub IniciarAcao()

        Dim dtbNovidadeVersaoValtevo As New DataTable
        Dim dstTelas As New DataSet
        Dim objControleAncoras As New GerNovidadesValtevo
        Dim objSuporte As New SuporteNetSite
        Dim velonetSite As SuporteNetSITE_AtuAutomatica.TipoVersao
        Dim objNovidade = New NovidadeVersaoValtevoInfo


        velonetSite = SuporteNetSITE_AtuAutomatica.TipoVersao.Producao
        Try
            OnExecutandoAcao("Verificando tipo de registro do UAU... ")
            Dim cls = New GerRegistro
            If cls.VerificarTipoBancoTeste Then
                velonetSite = SuporteNetSITE_AtuAutomatica.TipoVersao.Beta
            End If

            dtbNovidadeVersaoValtevo = SuporteNetSite.AtuAutomatica(0).ConsultarNovidadeVersaoValtevoPorTipoVersao(velonetSite)

            ' A null table and an empty one are treated alike: a progress message, then an early
            ' return with no finish event.
            If IsNothing(dtbNovidadeVersaoValtevo) OrElse dtbNovidadeVersaoValtevo.Rows.Count = 0 Then
                OnExecutandoAcao($"Não existem Novidades âncora a serem inseridas...")
                Exit Sub
            Else
                OnExecutandoAcao($"{dtbNovidadeVersaoValtevo.Rows.Count} Novidades âncora a serem inseridas")
            End If
            OnExecutandoAcao("Inserindo novidades âncora no banco de dados ... ")
            ' One info object is reused for every row. An exception in any row stops the loop and
            ' the empty Catch drops it, so earlier rows stay synced and later ones are skipped
            ' without a message.
            For Each Novidade As DataRow In dtbNovidadeVersaoValtevo.Rows
                objNovidade.DataNovidade_nva = CType(Novidade("DataNovidade_nva"), Date)
                objNovidade.DescricaoNovidade_nva = CType(Novidade("DescricaoNovidade_nva"), String)
                objNovidade.FrmNovidade_nva = CType(Novidade("FrmNovidade_nva"), String)
                ' The four link columns may be null: IIf turns DBNull into Nothing before the cast
                ' to String. The other columns are cast directly, so a null there throws.
                objNovidade.LinkEAD_nva = CType(IIf(IsDBNull(Novidade("LinkEAD_nva")), Nothing, Novidade("LinkEAD_nva")), String)
                objNovidade.LinkNovidade_nva = CType(IIf(IsDBNull(Novidade("LinkNovidade_nva")), Nothing, Novidade("LinkNovidade_nva")), String)
                objNovidade.LinkVirtUAUNovidade_nva = CType(IIf(IsDBNull(Novidade("LinkVirtUAUNovidade_nva")), Nothing, Novidade("LinkVirtUAUNovidade_nva")), String)
                objNovidade.LinkVirtUAU_nva = CType(IIf(IsDBNull(Novidade("LinkVirtUAU_nva")), Nothing, Novidade("LinkVirtUAU_nva")), String)
                objNovidade.NumTarefa_nva = CType(Novidade("NumTarefa_nva"), Integer)

                objControleAncoras.SincronizarNovidadeVersaoValtevo(objNovidade)
            Next
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
End Namespace
