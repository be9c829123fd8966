' Manages the digital-intermediary configuration of a billing standard, which is identified by
' company and standard number, together with its key/value credential rows. Salvar inserts or
' updates the configuration, and ConsultarIntermediarioDigital reads it back into a new Info
' object. The credential and boleto queries build SQL text that the credential repository runs and
' returns as a recordset. ExcluirParametroCobrancaIntermediarioDigital looks the configuration up
' first, removes its credential rows by Id_idc, and then deletes the configuration itself. Every
' method rethrows exceptions unchanged.
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace Gerenciadores
<ComClass()>
Public Class GerIntermediarioDigitalCob
    Public Sub Salvar(parametro As IntermediarioDigitalCobInfo)
        Dim Repositorio = New Repositorio.IntermediarioDigitalCob

        Try
            ' VB's string = operator treats Nothing as equal to String.Empty, so a null value and
            ' an empty value are both stored as a database NULL, never as an empty string. The
            ' same holds for the three checks below.
            If parametro.LogoImpressaoBoleto_idc = String.Empty Then
                parametro.SetColumnNull("LogoImpressaoBoleto_idc")
            End If
            If parametro.UrlWebHook_idc = String.Empty Then
                parametro.SetColumnNull("UrlWebHook_idc")
            End If
            If parametro.CapTarifa_idc = String.Empty Then
                parametro.SetColumnNull("CapTarifa_idc")
            End If
            If parametro.CodCategFinan_idc = String.Empty Then
                parametro.SetColumnNull("CodCategFinan_idc")
            End If

            ' The key lookup decides the path: an Id_idc with no stored row is inserted, and an
            ' existing one is altered in place with the same Info object.
            If (Not (Repositorio.LoadByPrimaryKey(parametro.Id_idc))) Then
                Repositorio.Insert(parametro)
            Else
                Repositorio.Alter(parametro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ConsultarIntermediarioDigital(empresa As Integer, padraoCobranca As Integer) As IntermediarioDigitalCobInfo
        Try
            Dim Repositorio = New Repositorio.IntermediarioDigitalCob
            Dim Retorno = New IntermediarioDigitalCobInfo

            With Repositorio
                ' The filter is company plus billing-standard number. If no row matches, Retorno
                ' is returned without any of the fields below being set.
                .Where.Empresa_pcb.Value = empresa
                .Where.Num_pcb.Value = padraoCobranca
                .Query.Load()
                If (Not .DefaultView.EOF) Then
                    Retorno.Id_idc = .Id_idc
                    Retorno.Empresa_pcb = .Empresa_pcb
                    Retorno.Num_pcb = .Num_pcb
                    Retorno.NumIntermediario_idc = .NumIntermediario_idc
                    Retorno.UrlWebHook_idc = .UrlWebHook_idc
                    Retorno.LogoImpressaoBoleto_idc = .LogoImpressaoBoleto_idc
                    Retorno.CapTarifa_idc = .CapTarifa_idc
                    Retorno.CodCategFinan_idc = .CodCategFinan_idc
                    ' The two day counts are copied only when the column is not NULL, so a NULL
                    ' leaves whatever the new Info object already holds. The other columns are
                    ' copied without this check.
                    If Not .IsColumnNull("QtdeDiasBaixaBoleto_idc") Then
                        Retorno.QtdeDiasBaixaBoleto_idc = .QtdeDiasBaixaBoleto_idc
                    End If
                    If Not .IsColumnNull("QtdeDiasBaixaBoletoAvulso_idc") Then
                        Retorno.QtdeDiasBaixaBoletoAvulso_idc = .QtdeDiasBaixaBoletoAvulso_idc
                    End If
                    Retorno.LayoutImpressao_idc = .LayoutImpressao_idc
                End If
            End With
            Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCredenciaisIntermediarioDigital(Id_idc As Integer) As IntermediarioDigitalCobCredenciamento
        Try
            ' The loaded repository object itself is returned, holding every credential row for
            ' the Id, so callers read the rows from it directly.
            Dim Repositorio As New IntermediarioDigitalCobCredenciamento

            With Repositorio
                .Where.Id_idc.Value = Id_idc
                .Query.Load()
            End With

            Return Repositorio
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCredenciaisIntermediario(parametro As IntermediarioDigitalCobInfo) As Recordset
        Try
            Dim sql = String.Empty
            Dim Repositorio As New IntermediarioDigitalCobCredenciamento

            ' A non-positive Id is sent as 0. Rows whose key is chave, credencial or chave_webhook
            ' are always left out of the result.
            sql = String.Format("SELECT Chave_idcc, Valor_idcc 
                         FROM IntermediarioDigitalCobCredenciamento
                         WHERE Id_idc = {0}
                         AND Chave_idcc NOT IN ('chave', 'credencial', 'chave_webhook') ", IIf(parametro.Id_idc > 0, parametro.Id_idc, 0))


            ' For a positive Id, a fixed row with key Tarifa and value 2.99 is appended to the
            ' stored pairs. UNION also removes duplicate rows. With Id 0, only stored rows for Id
            ' 0, if any, are returned.
            If parametro.Id_idc > 0 Then
                sql += " UNION SELECT 'Tarifa', '2.99'"
            End If

            Return Repositorio.LoadSqlRecordset(sql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarInfoBoletoIntermediario(seuNumero As Integer, banco As Integer) As Recordset
        Try
            Dim sql = String.Empty
            Dim Repositorio As New IntermediarioDigitalCobCredenciamento

            ' Looks up a boleto by its own number and bank. It returns the intermediary Id, the
            ' Base64 document, the intermediary's unique id and the barcode.
            sql = String.Format("SELECT SeuNum_Bol, Banco_Bol, Ididc_bol, BoletoBase64_bol, 
                       IdUnicoIntermediario_bol, CodigoDeBarras_Bol
                       FROM Boleto
                       WHERE SeuNum_Bol = {0} AND Banco_Bol  = {1}", seuNumero, banco)

            Return Repositorio.LoadSqlRecordset(sql)
        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Sub ExcluirParametroCobrancaIntermediarioDigital(empresa As Integer, numPpc As Integer)
        Try
            Dim Repositorio As New IntermediarioDigitalCob
            Dim info = New IntermediarioDigitalCobInfo

            ' This lookup supplies the Id_idc for both deletes. Credential rows are removed before
            ' the configuration row.
            info = Me.ConsultarIntermediarioDigital(empresa, numPpc)

            Me.ExcluirCredenciaisIntermediarioDigital(info.Id_idc)

            Repositorio.Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirCredenciaisIntermediarioDigital(Id_idc As Integer)
        Try
            Dim Repositorio As New IntermediarioDigitalCobCredenciamento
            Dim sql As String = String.Format("DELETE FROM IntermediarioDigitalCobCredenciamento WHERE Id_idc={0}", Id_idc)

            Repositorio.ExecuteSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function ToString() As String
        Return MyBase.ToString()
    End Function

    ''' <summary>
    ''' The class has no Inherits clause, so these overrides keep Object behaviour: Equals is
    ''' reference equality, and the hash code and text come from Object.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        Return MyBase.Equals(obj)
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return MyBase.GetHashCode()
    End Function

End Class
End Namespace
