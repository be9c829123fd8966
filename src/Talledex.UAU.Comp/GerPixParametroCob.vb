''' <summary>
''' Reads, saves, deletes and partly updates Pix charge parameter rows, keyed by company and
''' parameter number, through the Repositorio.PixParametroCob repository. Salvar turns placeholder
''' values into database nulls before a primary-key lookup chooses between insert and update.
''' ExcluirParametroCobrancaPix reuses the query method to fetch the row it deletes, and
''' AtualizarUrlWebHook changes one column with a hand-built SQL UPDATE. Each method makes its own
''' repository, so calls share no state.
''' </summary>
<ComClass()>
Public Class GerPixParametroCob

    Public Function ConsultaParametrosCobrancaPix(Empresa As Int32,
                                                  NumPadraoCobranca As Int32) As Repositorio.PixParametroCob
        Try
            Dim pixParametroCob As New Repositorio.PixParametroCob
            pixParametroCob.Where.Empresa_Ppc.Value = Empresa
            pixParametroCob.Where.Num_Ppc.Value = NumPadraoCobranca
            pixParametroCob.Query.Load()

            Return pixParametroCob
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Salvar(parametro As Repositorio.PixParametroCobInfo)
        Dim pixParametroCob As New Repositorio.PixParametroCob
        Try
            ' Zero, empty text and a date whose short-date text is 30/12/1899 all count as not set
            ' and are stored as null. These checks must run before Insert or Alter so that the
            ' nulls are written.
            If parametro.NumPadraoEmail_Ppc = 0 Then parametro.SetColumnNull("NumPadraoEmail_Ppc")
            If parametro.DataCriacaoCert_Ppc.Date.ToShortDateString = "30/12/1899" Then parametro.SetColumnNull("DataCriacaoCert_Ppc")
            If parametro.Chave_Ppc = String.Empty Then parametro.SetColumnNull("Chave_Ppc")
            If parametro.UrlWebhook_Ppc = String.Empty Then parametro.SetColumnNull("UrlWebhook_Ppc")
            If parametro.CertificadoDigitalP12_Ppc = String.Empty Then parametro.SetColumnNull("CertificadoDigitalP12_Ppc")
            If parametro.LogoBase64_Ppc = String.Empty Then parametro.SetColumnNull("LogoBase64_Ppc")
            If parametro.DataAtualizacaoCert_Ppc.Date.ToShortDateString = "30/12/1899" Then parametro.SetColumnNull("DataAtualizacaoCert_Ppc")

            ' This is an upsert: LoadByPrimaryKey on Empresa_Ppc and Num_Ppc decides, so saving
            ' the same keys twice inserts once and then alters.
            If Not pixParametroCob.LoadByPrimaryKey(parametro.Empresa_Ppc, parametro.Num_Ppc) Then
                pixParametroCob.Insert(parametro)
            Else
                pixParametroCob.Alter(parametro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirParametroCobrancaPix(empresa As Int32,
                                           numPpc As Int32)
        Try
            Dim pixParametroCob As New Repositorio.PixParametroCob
            Dim parametros As New Repositorio.PixParametroCobInfo

            ' The row is found with the same Empresa/Num filter as ConsultaParametrosCobrancaPix,
            ' and its info data is what Delete receives.
            parametros = ConsultaParametrosCobrancaPix(empresa,
                                                       numPpc).GetInfoData

            pixParametroCob.Delete(parametros)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AtualizarUrlWebHook(empresa As Int32,
                                   numPpc As Int16,
                                   urlWebHook As String)
        Dim sql As New System.Text.StringBuilder
        Dim pixParametroCob As New Repositorio.PixParametroCob
        Try
            With sql
                .AppendLine("UPDATE PixParametroCob ")
                ' An empty URL makes IIf return the enum VariantType.Null, which String.Format
                ' writes as its name, giving SET UrlWebhook_Ppc = Null. Other text is quoted with
                ' its single quotes doubled, so ab'c becomes 'ab''c'.
                .AppendLine(String.Format("  SET UrlWebhook_Ppc = {0}",
                                          IIf(urlWebHook = String.Empty,
                                              VariantType.Null,
                                              String.Format("'{0}'",
                                                            Replace(urlWebHook, "'", "''")))))
                ' Both keys are integers, so they go into the text unquoted.
                .AppendLine(String.Format("WHERE Empresa_Ppc = {0} ",
                                          empresa))
                .AppendLine(String.Format("  AND Num_Ppc = {0}",
                                          numPpc))
            End With

            pixParametroCob.ExecuteSql(sql.ToString,
                                       Nothing,
                                       UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
