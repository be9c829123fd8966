' Resolves CAP keys into a status and code with caching, and records a history comment whenever an
' insumo's stored values differ from incoming ones. ResolverCAP reads and fills CacheCAP, keyed by
' chave, so each key is queried at most once per instance. InserirComentarioInsumoGeral walks the
' rows of an InsumosGeral and reloads each stored record by Cod_ins. It asks
' RetornarMensagemDeAlteracaoInsumoGeral for a text block per differing column, then saves the
' joined text as an internal comment and updates the insumo's attachments.
Imports System.Reflection
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers

Partial Public Class AtualizacaoInsumosEmLote

#Region "Cache de consultas"

#End Region


#Region "CAP"

    ''' <summary>
    ''' Returns -1 when no CAP matches (codigo left Nothing), 1 when AtInat_cger is 1, otherwise 0;
    ''' codigo gets Codigo_cger in both found cases.
    ''' </summary>
    Private Function ResolverCAP(chave As String, ByRef codigo As String) As Integer
        Dim cap As Tuple(Of Integer, String) = Nothing
        Dim bsConsulta As New GerCategorias
        If Not CacheCAP.TryGetValue(chave, cap) Then

            ' EnumStatus.Ambos lets inactive CAPs be found, so they come back as 1 instead of -1.
            Dim poCAP As CAP = bsConsulta.ConsultarCAP(chave, 0, EnumStatus.Ambos)

            Dim Retorno As Integer
            Dim strCodigo As String = Nothing
            If poCAP.RowCount = 0 Then
                Retorno = -1
            Else
                If poCAP.AtInat_cger = 1 Then
                    Retorno = 1
                    strCodigo = poCAP.Codigo_cger
                Else
                    Retorno = 0
                    strCodigo = poCAP.Codigo_cger
                End If
            End If
            cap = Tuple.Create(Retorno, strCodigo)
            ' Misses are cached too, so a key that returned -1 keeps returning -1 without another
            ' query.
            CacheCAP(chave) = cap
        End If
        ' codigo is filled from the cached tuple on both hits and fresh lookups.
        codigo = cap.Item2
        Return cap.Item1
    End Function

#End Region


#Region "Histórico insumo"

    Public Sub InserirComentarioInsumoGeral(ByVal oInsumo As InsumosGeral)
        Dim opoInsumos = New InsumosGeral
        Dim obsInsumoGeral As New GerInsumosGeral
        Dim oAnexo As New GerAnexo
        ' Each property name of the GetInfoData object is used as a column name when reading both
        ' the incoming and the stored rows.
        Dim lista As Reflection.PropertyInfo() = oInsumo.GetInfoData().GetType().GetProperties()

        Dim strComentario = ""
        Dim strNew As String
        Dim strOld As String
        Try
            ' The cursor advances only through MoveNext at the end of the body, so each iteration
            ' reads the current row's Cod_ins and columns.
            For cont As Integer = 0 To oInsumo.RowCount - 1
                strComentario = ""
                ' Reloading per row compares against the persisted values of that specific insumo.
                opoInsumos = obsInsumoGeral.ConsultarInsumosGeralPorChave(oInsumo.Cod_ins)
                For Each pInfo As PropertyInfo In lista
                    ' Null columns read as empty strings, so null versus empty counts as
                    ' unchanged.
                    strNew = If(oInsumo.IsColumnNull(pInfo.Name), String.Empty, oInsumo.GetColumn(pInfo.Name))
                    strOld = If(opoInsumos.IsColumnNull(pInfo.Name), String.Empty, opoInsumos.GetColumn(pInfo.Name))
                    If strNew <> strOld Then
                        strComentario += RetornarMensagemDeAlteracaoInsumoGeral(pInfo.Name, strNew, strOld)
                    End If
                Next

                ' Columns not handled by the message builder yield "", so a row whose only changes
                ' are in such columns gets no comment.
                If CStr(Trim(strComentario)) <> "" Then
                    ' Titled "Insumo " plus the code, stamped with Now and the current UAU user.
                    oAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, "Insumo " & oInsumo.Cod_ins, strComentario, Now, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Usuario, Nothing)
                    obsInsumoGeral.AtualizaAnexosInsumoGeral(oInsumo.Cod_ins)
                End If
                oInsumo.MoveNext()
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' For the listed columns, builds a "Campo alterado / Valor anterior / Valor atual" block
    ''' ending in a blank line; any other column returns "". UCase makes the match case-insensitive.
    ''' </summary>
    Public Function RetornarMensagemDeAlteracaoInsumoGeral(ByVal campoAtualizado As String, ByVal newValue As String, ByVal oldValue As String) As String
        Dim strMensagem As String
        Dim objCasasDecimais As CasaDecimal
        Dim bsConfig As New GerConfiguracoesUAU
        Dim bsProvDes As New GerProventoDesconto
        Dim bsCategInsumo As New GerCategorias
        Try
            Select Case UCase(campoAtualizado)
                Case "DESCR_INS"
                    strMensagem = "Campo alterado: " & getNomeNormalizado(campoAtualizado) & vbCrLf
                    strMensagem += "Valor anterior: " & oldValue & "." & vbCrLf
                    strMensagem += "Valor atual: " & newValue & "." & vbCrLf & vbCrLf
                Case "PRECO_INS"
                    objCasasDecimais = bsConfig.ObterConfiguracaoDeCasasDecimais()
                    strMensagem = "Campo alterado: " & getNomeNormalizado(campoAtualizado) & vbCrLf
                    ' Prices are formatted with the Preco decimal setting, e.g. "12.5" with Preco
                    ' 2 gives 12.50; an empty value is shown as 0 in that format.
                    strMensagem += "Valor anterior: " & If(Trim(oldValue) Is String.Empty, FormatNumber(0, objCasasDecimais.Preco), FormatNumber(CDbl(oldValue), objCasasDecimais.Preco)) & vbCrLf
                    strMensagem += "Valor atual: " & If(Trim(newValue) Is String.Empty, FormatNumber(0, objCasasDecimais.Preco), FormatNumber(CDbl(newValue), objCasasDecimais.Preco)) & vbCrLf & vbCrLf
                Case "CATEG_INS"
                    strMensagem = "Campo alterado: " & getNomeNormalizado(campoAtualizado) & vbCrLf
                    ' Category codes are shown as code-description, with the description from
                    ' ConsultarCategInsumos.
                    strMensagem += "Valor anterior: " & If(Trim(oldValue) Is String.Empty, String.Empty, oldValue & "-" & bsCategInsumo.ConsultarCategInsumos(oldValue, 0).Desc_cger & ".") & vbCrLf
                    strMensagem += "Valor atual: " & If(Trim(newValue) Is String.Empty, String.Empty, newValue & "-" & bsCategInsumo.ConsultarCategInsumos(newValue, 0).Desc_cger & ".") & vbCrLf & vbCrLf
                Case "TIPO_INS"
                    strMensagem = "Campo alterado: " & getNomeNormalizado(campoAtualizado) & vbCrLf
                    ' A value outside 0–5 makes the dictionary lookup throw, and the exception
                    ' propagates to the caller.
                    strMensagem += "Valor anterior: " & If(Trim(oldValue) Is String.Empty, String.Empty, RetornaDescricaoTipoinsumo(CByte(oldValue)) & ".") & vbCrLf
                    strMensagem += "Valor atual:" & If(Trim(newValue) Is String.Empty, String.Empty, RetornaDescricaoTipoinsumo(CByte(newValue)) & ".") & vbCrLf & vbCrLf
                Case "ATINAT_INS"
                    ' Status and confirmation values are printed raw; the header carries the
                    ' legend for 0 and 1.
                    strMensagem = "Campo alterado: Status (0 - Ativo , 1 - Inativo)" & vbCrLf
                    strMensagem += "Valor anterior: " & oldValue & "." & vbCrLf
                    strMensagem += "Valor atual: " & newValue & "." & vbCrLf & vbCrLf
                Case "CONF_INS"
                    strMensagem = "Campo alterado: Confirmado ? (0 - Pendente , 1 - Confirmado)" & vbCrLf
                    strMensagem += "Valor anterior: " & oldValue & "." & vbCrLf
                    strMensagem += "Valor atual: " & newValue & "." & vbCrLf & vbCrLf
                ' The four CAP columns share one format, each described through
                ' ConsultarDescricaoDoCap.
                Case "CAP_INS", "CAPAPLIC_INS", "CAPESTORNO_INS", "CAPTRANSACAOFIN_INS"
                    strMensagem = "Campo alterado: " & getNomeNormalizado(campoAtualizado) & vbCrLf
                    strMensagem = strMensagem & "Valor anterior: " & If(Trim(oldValue) Is String.Empty, String.Empty, oldValue & "-" & bsProvDes.ConsultarDescricaoDoCap(oldValue) & ".") & vbCrLf
                    strMensagem = strMensagem & "Valor atual: " & If(Trim(newValue) Is String.Empty, String.Empty, newValue & "-" & bsProvDes.ConsultarDescricaoDoCap(newValue) & ".") & vbCrLf & vbCrLf
                Case Else
                    strMensagem = ""
            End Select

            Return strMensagem

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps tipo 0 to empty text and 1–5 to their labels; other values throw KeyNotFoundException.
    ''' </summary>
    Private Function RetornaDescricaoTipoinsumo(ByVal tipo As Byte) As String

        Dim itens As Dictionary(Of Byte, String)

        Try
            itens = New Dictionary(Of Byte, String) From {
        {0, ""},
        {1, "1 - Mão-de-Obra"},
        {2, "2 - Equipamento"},
        {3, "3 - Material"},
        {4, "4 - Serviços"},
        {5, "5 - Transporte"}
    }

            Return itens.Item(tipo)
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region


    ' The other part of CampoInsumo, with its columns, stands in AtualizacaoInsumosEmLote.vb.
    Partial Class CampoInsumo
        ''' <summary>
        ''' Plain public fields with no logic; no method in this class section reads or sets them.
        ''' </summary>
        Public NomeOriginal As String
        Public NomeNormalizado As String
        Public Comentario As String
        Public Alterar As Boolean
        Public CampoAusenteNaPlanilha As Boolean

        Public Sub New()
        End Sub
    End Class

End Class
