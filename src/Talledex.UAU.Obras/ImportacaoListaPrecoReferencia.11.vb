' Holds two unrelated pieces of code. The first checks whether an active state code exists in the
' database. The second is a COM-visible in-memory collection of advance-to-measurement links.
' Adicionar uses Consultar to find an entry with the same nine key values: if one exists, the new
' value is added to it; if not, a new entry is appended. Remover, Item and Count read from or
' shrink that same Lista.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports System.Text

Partial Public Class ImportacaoListaPrecoReferencia

    ''' <summary>
    ''' Metodo para VERIFICAR SE UF EXISTE na base
    ''' </summary>
    ''' <param name="uf"></param>
    ''' <returns></returns>
    ''' <remarks>Criado para suportar a importação e exportação das UFs</remarks>
    Public Function VerificarSeUFexiste(ByVal uf As String) As Boolean 'Implementado em 10/09/2014
        Dim resultado As Boolean
        Dim sql As New System.Text.StringBuilder
        Dim _UF As New Repositorio.CadastroUF
        Try
            ' The state is matched exactly against Desc_uf. Only rows with AtInat_uf = 0 that also
            ' join to a Nacao row count. A Nothing argument becomes an empty string, and each
            ' single quote is doubled, so D'X is sent as 'D''X'.
            sql.Append(String.Format(" SELECT CadastroUF.Desc_uf
                          FROM CadastroUF 
                          INNER JOIN Nacao 
                             ON CadastroUF.CodNacao_uf = Nacao.Codigo_Nacao 
                          Where AtInat_uf = 0
                             AND CadastroUF.Desc_uf = '{0}'", If(uf, "").Replace("'", "''")))

            ' Returns True as soon as the returned recordset reports at least one row, so
            ' duplicate rows make no difference.
            resultado = _UF.LoadSqlRecordset(sql.ToString).RecordCount > 0

        Catch ex As Exception
            Throw ex
        End Try
        Return resultado
    End Function

End Class

''' <summary>
''' Exposed to COM through ComClass. It bundles a repository object with three Double amounts and
''' has no behaviour of its own.
''' </summary>
<ComClass()>
Public Class AdiantamentoVincMedicaoSI
    '18/05/2023 - Processo: 104046
    Public Property AdContSiMed As Repositorio.AdContSiMed
    Public Property valorSI_ad As Double
    Public Property saldoSI_ad As Double
    Public Property percentualSI_ad As Double
End Class

<ComClass()>
Public Class AdiantamentoVincMedicaoSILista '18/05/2023 - Processo: 104046
    ''' <summary>
    ''' Generic lists cannot be exposed through COM, so COM callers reach the entries only through
    ''' Adicionar, Remover, Item and Count.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Property Lista As New System.Collections.Generic.List(Of Repositorio.AdContSiMedInfo)

    Public Sub Adicionar(adiantamento As Integer,
                         numeroAdContSI As Integer,
                         contrato As Integer,
                         itemcontrato As Integer,
                         servicoPl As String,
                         insumoPL As String,
                         itemPL As String,
                         produtoPL As Integer,
                         contratoPL As Integer,
                         valorVinc As Double,
                         medicao As Integer,
                         insumomedicao As String,
                         empresa As Short,
                         obra As String,
                         usuario As String)
        Try
            Dim _AdContSiMed As New Repositorio.AdContSiMedInfo

            ' The lookup uses nine keys. Medicao, empresa, obra and usuario are not among them, so
            ' a call that differs only in those values updates the existing entry.
            _AdContSiMed = Consultar(adiantamento, numeroAdContSI, contrato, itemcontrato, servicoPl, insumoPL, itemPL, produtoPL, contratoPL)

            If _AdContSiMed Is Nothing Then
                _AdContSiMed = New Repositorio.AdContSiMedInfo

                _AdContSiMed.NumAdiantVinc_AdSiMed = adiantamento
                _AdContSiMed.NumAdContSi_AdSiMed = numeroAdContSI
                _AdContSiMed.Contrato_AdSiMed = contrato
                ' Throws OverflowException when itemcontrato is outside the Short range, for
                ' example 40000, and that exception is rethrown by the Catch below.
                _AdContSiMed.ItemContrato_AdSiMed = CShort(itemcontrato)
                _AdContSiMed.Comp_AdSiMed = servicoPl
                _AdContSiMed.InsumoPl_AdSiMed = insumoPL
                _AdContSiMed.ItemPl_AdSiMed = itemPL
                _AdContSiMed.Prod_AdSiMed = produtoPL
                _AdContSiMed.ContratoPl_AdSiMed = contratoPL
                _AdContSiMed.CodMed_AdSiMed = medicao
                _AdContSiMed.InsMed__AdSiMed = insumomedicao
                _AdContSiMed.Valor_AdSiMed = valorVinc
                _AdContSiMed.Empresa_AdSiMed = empresa
                _AdContSiMed.Obra_AdSiMed = obra
                _AdContSiMed.UsrAlt_AdSiMed = usuario
                ' Converting Now to text and back keeps only what the current culture's general
                ' date string holds, so fractions of a second are lost.
                _AdContSiMed.DataAlt_AdSiMed = Date.Parse(CStr(Now))

                Lista.Add(_AdContSiMed)
            Else
                ' A repeated key adds to the existing value instead of creating a duplicate, so
                ' adding 100 and then 50 leaves a single entry valued 150.
                _AdContSiMed.Valor_AdSiMed += valorVinc
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub Remover(adiantamento As Integer,
                        numeroAdContSI As Integer,
                        contrato As Integer,
                        itemcontrato As Integer,
                        servicoPl As String,
                        insumoPL As String,
                        itemPL As String,
                        produtoPL As Integer,
                        contratoPL As Integer,
                        medicao As Integer)
        Try
            Dim objRemover As New Repositorio.AdContSiMedInfo

            ' Uses the same nine-key match as Consultar. If nothing matches, objRemover is Nothing
            ' and Remove leaves the list unchanged.
            objRemover = (From x In Lista
                          Where x.NumAdiantVinc_AdSiMed = adiantamento And x.NumAdContSi_AdSiMed = numeroAdContSI And x.Contrato_AdSiMed = contrato And x.ItemContrato_AdSiMed = itemcontrato And
                                x.Comp_AdSiMed = servicoPl And x.InsumoPl_AdSiMed = insumoPL And x.ItemPl_AdSiMed = itemPL And x.ContratoPl_AdSiMed = contratoPL And x.Prod_AdSiMed = produtoPL).FirstOrDefault()

            Lista.Remove(objRemover)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function Consultar(adiantamento As Integer,
                             numeroAdContSI As Integer,
                             contrato As Integer,
                             itemcontrato As Integer,
                             servicoPl As String,
                             insumoPL As String,
                             itemPL As String,
                             produtoPL As Integer,
                             contratoPL As Integer) As Repositorio.AdContSiMedInfo

        Try
            ' FindIndex returns -1 when no entry matches, and that case is turned into Nothing
            ' below.
            Dim indice As Integer = Lista.FindIndex(Function(x) x.NumAdiantVinc_AdSiMed = adiantamento And x.NumAdContSi_AdSiMed = numeroAdContSI And x.Contrato_AdSiMed = contrato And x.ItemContrato_AdSiMed = itemcontrato And
                               x.Comp_AdSiMed = servicoPl And x.InsumoPl_AdSiMed = insumoPL And x.ItemPl_AdSiMed = itemPL And x.ContratoPl_AdSiMed = contratoPL And x.Prod_AdSiMed = produtoPL)

            If indice <> -1 Then
                Return Lista(indice)
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function Item(ByVal indice As Integer) As Repositorio.AdContSiMedInfo
        Try
            ' A negative index returns Nothing. An index at or beyond Count makes the list indexer
            ' throw ArgumentOutOfRangeException.
            If indice > -1 Then
                Return Lista(indice)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Count() As Integer
        Return Lista.Count
    End Function

End Class
