' Builds one Pessoa from HCM-mapped data and imports it through GerPessoasImpDados. For each
' field, the caller's predicate receives a column name together with mapItens and itensResultado,
' and it returns that field's text. The method converts the text where needed, adds the single
' Pessoa to a PessoasImpDados batch, and returns the import's string result.
Imports Talledex.UAU.Comp.ImportaDados
Imports Talledex.UAU.TeldeLin.HCM.Proxy
Imports Talledex.UAU.Repositorio

Public Class ImportacaoPessoasProxy
    Implements IImportacaoPessoasProxy

    Public Function ImportePessoaDoHcm(user As String,
                                       predicate As System.Func(Of String, List(Of (String, String, String)), Dictionary(Of String, String), String),
                                       mapItens As List(Of (String, String, String)),
                                       itensResultado As IDictionary(Of String, String)) As String Implements IImportacaoPessoasProxy.ImportePessoaDoHcm
        Dim gerPessoasImpDados As New GerPessoasImpDados()
        Dim pessoasImpDados As New PessoasImpDados()
        Dim info As New Pessoa()
        Dim column As New _Pessoas.PessoasColumnNames()

        ' Text columns are looked up by their trimmed column name, while the flag, byte and date
        ' columns below pass the name untrimmed.
        info.Nome_pes = predicate.Invoke(Trim(column.Nome_pes), mapItens, itensResultado)
        info.NomeFant_pes = predicate.Invoke(Trim(column.NomeFant_Pes), mapItens, itensResultado)
        info.Cpf_pes = predicate.Invoke(Trim(column.Cpf_pes), mapItens, itensResultado)
        info.InscrMunic_pes = predicate.Invoke(Trim(column.InscrMunic_pes), mapItens, itensResultado)
        info.InscrEst_pes = predicate.Invoke(Trim(column.Inscrest_pes), mapItens, itensResultado)
        info.Email_pes = predicate.Invoke(Trim(column.Email_pes), mapItens, itensResultado)
        info.EndWWW_pes = predicate.Invoke(Trim(column.EndWWW_pes), mapItens, itensResultado)
        ' Any text other than exactly "0" becomes True.
        info.CadastradoPrefeituraGyn_pes = predicate.Invoke(column.CadastradoPrefeituraGyn_pes, mapItens, itensResultado) <> "0"
        ' Byte.Parse throws on non-numeric text or values above 255, which ends the import before
        ' the person is added to the batch.
        info.HabilitadoRiscoSacado_pes = Byte.Parse(predicate.Invoke(column.HabilitadoRiscoSacado_pes, mapItens, itensResultado))
        info.CEI_pes = predicate.Invoke(Trim(column.CEI_Pes), mapItens, itensResultado)
        info.Tipo_pes = Byte.Parse(predicate.Invoke(column.Tipo_pes, mapItens, itensResultado))

        Dim dateValue As Date
        ' The date must match dd/MM/yyyy exactly, for example "05/03/1990". Any other form leaves
        ' DtNasc_pes unset instead of raising an error.
        If Date.TryParseExact(predicate.Invoke(column.Dtnasc_pes, mapItens, itensResultado), "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dateValue) Then
            info.DtNasc_pes = dateValue
        End If

        pessoasImpDados.AdicionarPessoas(info)

        Return gerPessoasImpDados.ImportarDadosPessoasParaUau(user, pessoasImpDados)
    End Function
End Class
