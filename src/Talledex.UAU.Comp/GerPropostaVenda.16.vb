' Data-access routines of the sale-proposal manager for several tables keyed by proposal number,
' plus attaching files to a proposal. Each consult method builds a repository object, sets an
' equality filter on that table's proposal-number column, orders by the same column and loads the
' matching rows into the object it returns. Delete methods reuse the same filter with
' DeleteFromQuery and load nothing first. Insert and alter methods hand the Info object straight
' to the repository. Every Catch only rethrows, so callers get the original exception. For
' attachments, VincularArquivos stores the file and registers its link, and
' AtualizarAnexosProposta marks the proposal row as having attachments.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.Comp.comum
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Utils
Imports System.IO


Partial Public Class GerPropostaVenda


#Region "PropostaVendaSeguro"

    ''' <summary>
    ''' Returns the repository itself, holding every insurance row whose NumProp_pvseg equals the
    ''' argument; "AND" is the joiner for the Where conditions, and only one is set.
    ''' </summary>
    Public Function ConsultarPropostaVendaSeguro(ByVal NumProp_pvseg As Integer) As Repositorio.PropostaVendaSeguro
        Try
            Dim Objeto As New Repositorio.PropostaVendaSeguro
            Objeto.Where.NumProp_pvseg.Operator = DAL.WhereParameter.Operand.Equal
            Objeto.Where.NumProp_pvseg.Value = NumProp_pvseg
            Objeto.Query.AddOrderBy("NumProp_pvseg", DAL.WhereParameter.Dir.ASC)
            Objeto.Query.Load("AND")
            Return Objeto

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes all insurance rows for the proposal in one filtered delete, so a proposal with no
    ''' rows is simply a delete that matches nothing.
    ''' </summary>
    Public Sub ExcluirPropostaVendaSeguro(ByVal NumProp_pvseg As Integer)

        Try
            Dim Objeto As New Repositorio.PropostaVendaSeguro
            Objeto.Where.NumProp_pvseg.Operator = DAL.WhereParameter.Operand.Equal
            Objeto.Where.NumProp_pvseg.Value = NumProp_pvseg
            Objeto.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "PropostaCustasRetencao"
    Public Sub InserirPropostaCustasRetencao(ByVal Info As Repositorio.PropostaCustasRetencaoInfo)
        Try
            Dim Objeto As New Repositorio.PropostaCustasRetencao
            Objeto.Insert(Info)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub AlterarPropostaCustasRetencao(ByVal Info As Repositorio.PropostaCustasRetencaoInfo)
        Try
            Dim Objeto As New Repositorio.PropostaCustasRetencao
            Objeto.Alter(Info)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' The parameter is matched against NumPropPven_pcr, the proposal column of the retention
    ''' table, so all retention rows of that proposal are loaded.
    ''' </summary>
    Public Function ConsultarPropostaCustasRetencao(ByVal NumProp_pvret As Integer) As Repositorio.PropostaCustasRetencao
        Try
            Dim Objeto As New Repositorio.PropostaCustasRetencao
            Objeto.Where.NumPropPven_pcr.Operator = DAL.WhereParameter.Operand.Equal
            Objeto.Where.NumPropPven_pcr.Value = NumProp_pvret
            Objeto.Query.AddOrderBy("NumPropPven_pcr", DAL.WhereParameter.Dir.ASC)
            Objeto.Query.Load("AND")
            Return Objeto

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Deletes every retention row of the proposal; its installments live in another table and are
    ''' removed only by ExcluirPropostaCustasRetencaoParc.
    ''' </summary>
    Public Sub ExcluirPropostaCustasRetencao(ByVal NumProp_pvret As Integer)

        Try
            Dim Objeto As New Repositorio.PropostaCustasRetencao
            Objeto.Where.NumPropPven_pcr.Operator = DAL.WhereParameter.Operand.Equal
            Objeto.Where.NumPropPven_pcr.Value = NumProp_pvret
            Objeto.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "PropostaCustasRetencaoParcela"
    Public Sub InserirPropostaCustasRetencaoParc(ByVal Info As Repositorio.PropostaCustasRetencaoParcelaInfo)
        Try
            Dim Objeto As New Repositorio.PropostaCustasRetencaoParcela
            Objeto.Insert(Info)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub AlterarPropostaCustasRetencaoParc(ByVal Info As Repositorio.PropostaCustasRetencaoParcelaInfo)
        Try
            Dim Objeto As New Repositorio.PropostaCustasRetencaoParcela
            Objeto.Alter(Info)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Installments are filtered by NumPropPcr_pcrp, so this loads the installments of all
    ''' retention rows that carry this proposal number, not those of a single retention.
    ''' </summary>
    Public Function ConsultarPropostaCustasRetencaoParc(ByVal NumProp_pvret As Integer) As Repositorio.PropostaCustasRetencaoParcela
        Try
            Dim Objeto As New Repositorio.PropostaCustasRetencaoParcela
            Objeto.Where.NumPropPcr_pcrp.Operator = DAL.WhereParameter.Operand.Equal
            Objeto.Where.NumPropPcr_pcrp.Value = NumProp_pvret
            Objeto.Query.AddOrderBy("NumPropPcr_pcrp", DAL.WhereParameter.Dir.ASC)
            Objeto.Query.Load("AND")
            Return Objeto

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Deletes all installment rows sharing the proposal number, using the same filter as the
    ''' consult above.
    ''' </summary>
    Public Sub ExcluirPropostaCustasRetencaoParc(ByVal NumProp_pvret As Integer)

        Try
            Dim Objeto As New Repositorio.PropostaCustasRetencaoParcela
            Objeto.Where.NumPropPcr_pcrp.Operator = DAL.WhereParameter.Operand.Equal
            Objeto.Where.NumPropPcr_pcrp.Value = NumProp_pvret
            Objeto.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "PropostaCAP"
    Public Sub InserirPropostaCAP(ByVal Info As Repositorio.PropostaCAPInfo)
        Try
            Dim Objeto As New Repositorio.PropostaCAP
            Objeto.Insert(Info)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub AlterarPropostaCAP(ByVal Info As Repositorio.PropostaCAPInfo)
        Try
            Dim Objeto As New Repositorio.PropostaCAP
            Objeto.Alter(Info)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Loads all CAP rows whose NumProp_pcap equals the given proposal number.
    ''' </summary>
    Public Function ConsultarPropostaCAP(ByVal NumProp_pvret As Integer) As Repositorio.PropostaCAP
        Try
            Dim Objeto As New Repositorio.PropostaCAP
            Objeto.Where.NumProp_pcap.Operator = DAL.WhereParameter.Operand.Equal
            Objeto.Where.NumProp_pcap.Value = NumProp_pvret
            Objeto.Query.AddOrderBy("NumProp_pcap", DAL.WhereParameter.Dir.ASC)
            Objeto.Query.Load("AND")
            Return Objeto

        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Sub ExcluirPropostaCAP(ByVal NumProp_pvret As Integer)

        Try
            Dim Objeto As New Repositorio.PropostaCAP
            Objeto.Where.NumProp_pcap.Operator = DAL.WhereParameter.Operand.Equal
            Objeto.Where.NumProp_pcap.Value = NumProp_pvret
            Objeto.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Anexar Arquivos"
    ''' <summary>
    ''' Writes the file under the configured base folder, then registers it under a transaction code
    ''' and returns whatever GravarCaminhoArqVinculado returns.
    ''' </summary>
    Public Function VincularArquivos(ByVal arquivo As Byte(), ByVal nomeArquivo As String, ByVal proposta As Integer, ByVal usuario As String) As String

        Dim GerConfig As New GerConfiguracoesUAU
        Dim objAnexo As New GerAnexo
        Dim arquivoCriptografado As String
        Dim arquivoDescriptografado As String
        Dim arquivoEndereco As String = ""
        Dim pathUau As String = ""
        Try

            ' Chr(32) is a space, so proposal 125 gives the code "PROPOSTAVENDA 125".
            Dim codigoTransacao As String = "PROPOSTAVENDA" & Chr(32) & proposta.ToString
            ' Base folder from the general setting wcaminhofoto; it is also stripped from the
            ' stored path further down.
            pathUau = GerConfig.ConsultarConfigGerais("ConfGeral", "wcaminhofoto", "")
            arquivoDescriptografado = pathUau
            ' The per-date subfolder is used only when the setting reads "SIM" in any letter case;
            ' the default "-1" never matches, so an absent setting keeps files directly in the
            ' base folder.
            If GerConfig.ConsultarConfigGerais("ConfGeral", "wcontroleanexosuauweb", "-1").ToString.ToUpper.Equals("SIM") Then

                ' arquivoEndereco starts empty, so it becomes just "\yyyy\MM\dd\<proposal>"; for
                ' proposal 125 the folder is base & "\yyyy\MM\dd\125", with the slashes turned
                ' into backslashes by Replace.
                arquivoEndereco = arquivoEndereco & ("\" & Format(Date.Today, "yyyy/MM/dd") & "\" & proposta.ToString).Replace("/", "\")
                arquivoDescriptografado = arquivoDescriptografado & arquivoEndereco
                ' Directory.CreateDirectory also builds the missing year, month and day levels, so
                ' one call covers a new day.
                If Not Directory.Exists(arquivoDescriptografado) Then
                    Directory.CreateDirectory(arquivoDescriptografado)
                End If
            End If

            arquivoCriptografado = objAnexo.GravarArquivos(arquivo, nomeArquivo, arquivoDescriptografado)
            ' Removing the base folder leaves the path relative to it, so the registered link does
            ' not hold the absolute location.
            arquivoCriptografado = Replace(arquivoCriptografado, pathUau, String.Empty)
            Return objAnexo.GravarCaminhoArqVinculado(codigoTransacao, arquivoCriptografado, usuario, 0, "", 1, False, "", False, Nothing)

        Catch ex As Exception
            Throw
        Finally
            GerConfig = Nothing
            objAnexo = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Sets the lowest bit of Anexos_pven without touching the others, so repeated calls leave the
    ''' value as it is.
    ''' </summary>
    Public Sub AtualizarAnexosProposta(ByVal proposta As Integer)
        Dim varQuery As New StringBuilder
        Dim repProp As New Repositorio.PropostaVenda

        varQuery.AppendLine("UPDATE PropostaVenda ")
        varQuery.AppendLine("SET Anexos_pven = ( ")
        ' NULL counts as 0. An even value gets 1 added and an odd one is kept, so NULL becomes 1,
        ' 2 becomes 3 and 3 stays 3.
        varQuery.AppendLine("                       CASE COALESCE(PropostaVenda.Anexos_pven, 0) % 2 ")
        varQuery.AppendLine("                           WHEN 0 THEN COALESCE(PropostaVenda.Anexos_pven, 0) + 1 ")
        varQuery.AppendLine("                           ELSE PropostaVenda.Anexos_pven ")
        varQuery.AppendLine("                       END ")
        varQuery.AppendLine("                  )")
        ' The proposal number is concatenated into the statement as its integer digits, and only
        ' that proposal's row is updated.
        varQuery.AppendLine("WHERE NumProp_pven = " & proposta.ToString())

        ' Runs with no Try block, so database errors go straight to the caller.
        repProp.ExecuteSql(varQuery.ToString)

    End Sub

#End Region

#Region "PropostaShopping"
    Public Sub InserirPropostaShopping(ByVal Info As Repositorio.PropostaShoppingInfo)
        Try
            Dim Objeto As New Repositorio.PropostaShopping
            Objeto.Insert(Info)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub AlterarPropostaShopping(ByVal Info As Repositorio.PropostaShoppingInfo)
        Try
            Dim Objeto As New Repositorio.PropostaShopping
            Objeto.Alter(Info)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Loads every shopping row for the proposal, filtered and ordered by NumProp_psh.
    ''' </summary>
    Public Function ConsultarPropostaShopping(ByVal NumProp_pvret As Integer) As Repositorio.PropostaShopping
        Try
            Dim Objeto As New Repositorio.PropostaShopping
            Objeto.Where.NumProp_psh.Operator = DAL.WhereParameter.Operand.Equal
            Objeto.Where.NumProp_psh.Value = NumProp_pvret
            Objeto.Query.AddOrderBy("NumProp_psh", DAL.WhereParameter.Dir.ASC)
            Objeto.Query.Load("AND")
            Return Objeto

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Deletes all shopping rows for the proposal through the same NumProp_psh filter.
    ''' </summary>
    Public Sub ExcluirPropostaShopping(ByVal NumProp_pvret As Integer)

        Try
            Dim Objeto As New Repositorio.PropostaShopping
            Objeto.Where.NumProp_psh.Operator = DAL.WhereParameter.Operand.Equal
            Objeto.Where.NumProp_psh.Value = NumProp_pvret
            Objeto.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Removes every auto-confirmed receipt row whose NumProp_rea matches the proposal, with the
    ''' same rethrow-only handling as the other deletes.
    ''' </summary>
    Public Sub ExluirPropostaRecebAutoConfirmado(ByVal numProposta As Integer)
        Try
            Dim Objeto As New Repositorio.PropostaRecebAutoConfirmado

            Objeto.Where.NumProp_rea.Operator = DAL.WhereParameter.Operand.Equal
            Objeto.Where.NumProp_rea.Value = numProposta
            Objeto.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
