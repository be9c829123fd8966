' Mirrors restriction occurrences from the SuporteNetSite OcorrenciaRestricao feed into the local
' table through GerOcorrenciaRestricao, upserting by Num_ocr. Configurar copies the cutoff date
' and two version settings, and IniciarAcao then replaces the date with the last recorded update
' before walking the feed. The update date is stored only when the feed returned rows. No
' transaction is begun here, so this code does not undo rows written before a failure.
Option Strict On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Namespace AtualizacaoAutomatica
Public Class AcaoAtualizarOcorrenciaRestricao
    Inherits AcaoAtualizacaoAutomatica


#Region "Declaracoes"
    ''' <summary>
    ''' Created empty in the constructor. Configurar fills three of its fields, and the date lookup
    ''' later overwrites DataReferencia.
    ''' </summary>
    Private parametros As ConfigConsultaDados
#End Region

#Region "Constructor"
    Public Sub New()
        parametros = New ConfigConsultaDados
    End Sub
#End Region

#Region "Overrides Properties"

    Public Overrides ReadOnly Property Descricao() As String
        Get
            Return "Atualização ocorrência restrição"
        End Get
    End Property
#End Region

#Region "Overrides Methods"

    ''' <summary>
    ''' Copies only DataReferencia, versaoModuloUso and NovaVersao, because UsuarioLogado and
    ''' BuscaAtualizaTudo are not read by this action.
    ''' </summary>
    Public Sub Configurar(ByVal parametrosConsultaDados As ConfigConsultaDados)
        parametros.DataReferencia = parametrosConsultaDados.DataReferencia
        parametros.versaoModuloUso = parametrosConsultaDados.versaoModuloUso
        parametros.NovaVersao = parametrosConsultaDados.NovaVersao
    End Sub

    Public Overrides Sub IniciarAcao()
        AtualizarOcorrenciaRestricao()
    End Sub

    Private Sub AtualizarOcorrenciaRestricao()

        Dim objConfigL As New GerConfiguracoesUAU
        Dim dtbOcorrenciaRestricao As New DataTable
        Dim objConsultaSupNet = New SuporteNetSite
        Dim objOcorrenciaRestricaoUauComp = New GerOcorrenciaRestricao
        Dim objOcorrenciaRestricaoRepositorio = New OcorrenciaRestricao
        Dim objOcorrenciaRestricaoInfo As New OcorrenciaRestricaoInfo

        Try

            ' False is passed as the fourth argument, so this action never forwards a caller's
            ' BuscaAtualizaTudo.
            parametros.DataReferencia = ConsultarDataUltimaAtualizacao("OcorrenciaRestricao", "Buscando data da última atualização das ocorrências de restrição ... ", parametros.DataReferencia, False)

            OnExecutandoAcao("Buscando os dados das ocorrências de restrição que devem ser atualizados no uau ... ")
            dtbOcorrenciaRestricao = objConsultaSupNet.ConsultaDadosSuporteNet("OcorrenciaRestricao", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, Date.MinValue)

            If dtbOcorrenciaRestricao.Rows.Count > 0 Then
                OnExecutandoAcao("Atualizando restrição de ocorrência ... ")
                For Each drw As DataRow In dtbOcorrenciaRestricao.Rows

                    ' The lookup result replaces the repository object created above. Its
                    ' DefaultView, cast to a UAUADODB recordset, decides between update and
                    ' insert; a null column in the row makes CInt, CStr or CByte throw.
                    objOcorrenciaRestricaoRepositorio = objOcorrenciaRestricaoUauComp.ConsultarOcorrenciaRestricao(CInt(drw("Num_ocr")))

                    If CType(CType(objOcorrenciaRestricaoRepositorio, DAL.BusinessEntity).DefaultView, UAUADODB.RecordsetClass).RecordCount > 0 Then
                        objOcorrenciaRestricaoInfo.Num_ocr = CInt(drw("Num_ocr"))
                        objOcorrenciaRestricaoInfo.Descr_ocr = CStr(drw("Descr_ocr"))
                        objOcorrenciaRestricaoInfo.RecDesp_ocr = CStr(drw("RecDesp_ocr"))
                        objOcorrenciaRestricaoInfo.AtInat_ocr = CByte(drw("AtInat_ocr"))

                        objOcorrenciaRestricaoUauComp.AlterarOcorrenciaRestricao(objOcorrenciaRestricaoInfo)
                    Else
                        ' DataCad_ocr is set to today's date only on insert. The info object is
                        ' reused, so later updates still carry that value.
                        objOcorrenciaRestricaoInfo.Num_ocr = CInt(drw("Num_ocr"))
                        objOcorrenciaRestricaoInfo.Descr_ocr = CStr(drw("Descr_ocr"))
                        objOcorrenciaRestricaoInfo.DataCad_ocr = Date.Today
                        objOcorrenciaRestricaoInfo.RecDesp_ocr = CStr(drw("RecDesp_ocr"))
                        objOcorrenciaRestricaoInfo.AtInat_ocr = CByte(drw("AtInat_ocr"))

                        objOcorrenciaRestricaoUauComp.InserirOcorrenciaRestricao(objOcorrenciaRestricaoInfo)
                    End If
                Next

                OnExecutandoAcao("Gravando data da última atualização das ocorrências de restrição ")
                ' Written only after every row succeeded, as today's date in text form; a failure
                ' in the loop skips it.
                objConfigL.GravarConfigGerais("UltimaAtualizDados", "OcorrenciaRestricao", Now.Date.ToString, False)
                OnAcaoFinalizada(True, " ")
            Else
                OnAcaoFinalizada(False, "Nenhuma restrição de ocorrência atualizada.")
            End If

        Catch ex As Exception
            ' Exceptions go to the caller, and OnAcaoFinalizada is not raised on this path.
            Throw ex
        Finally
            If Not objConfigL Is Nothing Then
                objConfigL = Nothing
            End If
            If Not dtbOcorrenciaRestricao Is Nothing Then
                dtbOcorrenciaRestricao = Nothing
            End If
            If Not objConsultaSupNet Is Nothing Then
                objConsultaSupNet = Nothing
            End If
            If Not objOcorrenciaRestricaoUauComp Is Nothing Then
                objOcorrenciaRestricaoUauComp = Nothing
            End If
            If Not objOcorrenciaRestricaoRepositorio Is Nothing Then
                objOcorrenciaRestricaoRepositorio = Nothing
            End If
            If Not objOcorrenciaRestricaoInfo Is Nothing Then
                objOcorrenciaRestricaoInfo = Nothing
            End If
        End Try
    End Sub
#End Region

End Class
End Namespace
