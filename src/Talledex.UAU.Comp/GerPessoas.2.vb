' Builds lists of field descriptors (Campos) from a natural person's record, that person's
' disability record and a legal entity's record. The natural-person and legal-entity builders
' first replace placeholder values (0, negatives, Date.MinValue, empty strings or one specific
' code) with null columns on the info object they receive, then read each value into a Campo. So
' the caller's object comes back with those nulls. The ListaDeCampos methods call the matching
' builder and then attach a type, size and options to each entry by index. The order of
' AdicionarCampo calls and those indices must therefore stay in step.
Imports Talledex.UAU.Repositorio
Imports System.Linq.Expressions
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Xml.Serialization
Imports System.ServiceModel
Imports Newtonsoft.Json

Partial Public Class GerPessoas
    Implements IDisposable


    ''' <summary>
    ''' Adds 31 entries in a fixed order, indices 0 to 30, and ListaDeCamposPessoaFisica relies on
    ''' that order by position. Each placeholder check writes a null into pes itself, so the Campo
    ''' receives the null rather than the placeholder.
    ''' </summary>
    Private Function MontarListaDeCamposPessoaFisica(ByRef pes As PesFisInfo) As Campos
        Dim listaCam As New Campos()
        Try
            ' Cod_pf is read through its property with no placeholder check, so a code of 0 is
            ' passed on as 0.
            listaCam.AdicionarCampo(New Campo("Código", "Cod_pf", pes.Cod_pf))
            With listaCam
                ' Each check must come before the matching GetValueColumn read on the next line.
                ' Reversing them would put the raw placeholder into the Campo. For example, a
                ' NumPro_pf of 0 becomes null, while 5 is passed on as 5.
                If pes.GetValueColumn(pes.ColumnNames.NumPro_pf) = 0 Then pes.SetColumnNull(pes.ColumnNames.NumPro_pf)
                .AdicionarCampo(New Campo("Código de ident. profissão", "NumPro_pf", pes.GetValueColumn(pes.ColumnNames.NumPro_pf)))
                ' Lotacao_pf and Cargo_pf are read through their properties rather than
                ' GetValueColumn and get no placeholder check.
                .AdicionarCampo(New Campo("Lotação", "Lotacao_pf", pes.Lotacao_pf))
                .AdicionarCampo(New Campo("Cargo ocupado na empresa", "Cargo_pf", pes.Cargo_pf))
                ' Date.MinValue marks an unset date here; the same test is repeated for Dtdoc_pf,
                ' Dtpai_pf and Dtmae_pf.
                If pes.GetValueColumn(pes.ColumnNames.Dtadm_pf) = Date.MinValue Then pes.SetColumnNull(pes.ColumnNames.Dtadm_pf)
                .AdicionarCampo(New Campo("Data de admissão", "Dtadm_pf", pes.GetValueColumn(pes.ColumnNames.Dtadm_pf)))
                ' A Corresp_pf of 0 is stored as null, so of the codes in its label only 1 and 2
                ' reach the Campo as numbers.
                If pes.GetValueColumn(pes.ColumnNames.Corresp_pf) = 0 Then pes.SetColumnNull(pes.ColumnNames.Corresp_pf)
                .AdicionarCampo(New Campo("Correspondência:  0-Nenhum, 1 - comercial, 2 - Residêncial", "Corresp_pf", pes.GetValueColumn(pes.ColumnNames.Corresp_pf)))
                ' Estciv_pf and Sexo_pf are read without a placeholder check; their allowed lists
                ' in ListaDeCamposPessoaFisica both include 0.
                .AdicionarCampo(New Campo("Estado civil", "Estciv_pf", pes.GetValueColumn(pes.ColumnNames.Estciv_pf)))
                .AdicionarCampo(New Campo("Número doc apresentado", "Doc_pf", pes.Doc_pf))
                .AdicionarCampo(New Campo("Tipo documento(Rg,passaporte...)", "Tdoc_pf", pes.Tdoc_pf))
                If pes.GetValueColumn(pes.ColumnNames.Dtdoc_pf) = Date.MinValue Then pes.SetColumnNull(pes.ColumnNames.Dtdoc_pf)
                .AdicionarCampo(New Campo("Data emissão documento", "Dtdoc_pf", pes.GetValueColumn(pes.ColumnNames.Dtdoc_pf)))
                .AdicionarCampo(New Campo("Sexo", "Sexo_pf", pes.GetValueColumn(pes.ColumnNames.Sexo_pf)))
                ' Only an exactly empty Nacion_pf becomes null; any non-empty string is kept as it
                ' is.
                If pes.GetValueColumn(pes.ColumnNames.Nacion_pf) = String.Empty Then pes.SetColumnNull(pes.ColumnNames.Nacion_pf)
                .AdicionarCampo(New Campo("Nacionalidade", "Nacion_pf", pes.GetValueColumn(pes.ColumnNames.Nacion_pf)))
                ' Here the test is <= 0, so both 0 and negative counts such as -1 become null,
                ' while a count of 2 is kept.
                If pes.GetValueColumn(pes.ColumnNames.Numdep_pf) <= 0 Then pes.SetColumnNull(pes.ColumnNames.Numdep_pf)
                .AdicionarCampo(New Campo("Número de dependentes", "Numdep_pf", pes.GetValueColumn(pes.ColumnNames.Numdep_pf)))
                .AdicionarCampo(New Campo("nome do pai", "Pai_pf", pes.Pai_pf))
                If pes.GetValueColumn(pes.ColumnNames.Dtpai_pf) = Date.MinValue Then pes.SetColumnNull(pes.ColumnNames.Dtpai_pf)
                .AdicionarCampo(New Campo("Dt nasc. do pai", "Dtpai_pf", pes.GetValueColumn(pes.ColumnNames.Dtpai_pf)))
                .AdicionarCampo(New Campo("Nome da mãe", "Mae_pf", pes.Mae_pf))
                If pes.GetValueColumn(pes.ColumnNames.Dtmae_pf) = Date.MinValue Then pes.SetColumnNull(pes.ColumnNames.Dtmae_pf)
                .AdicionarCampo(New Campo("Dt nasc. da mãe", "Dtmae_pf", pes.GetValueColumn(pes.ColumnNames.Dtmae_pf)))
                .AdicionarCampo(New Campo("Naturalidade", "Naturalid_pf", pes.Naturalid_pf))
                .AdicionarCampo(New Campo("Cód. ident. da nação", "CodNacao_pf", pes.CodNacao_pf))
                .AdicionarCampo(New Campo("cód. ident. da Grau de instrução", "CodGrau_pf", pes.CodGrau_pf))
                .AdicionarCampo(New Campo("Cód. ident. da raça", "CodRaca_pf", pes.CodRaca_pf))
                .AdicionarCampo(New Campo("Cód. ident. da situação militar", "CodSMil_pf", pes.CodSMil_pf))
                .AdicionarCampo(New Campo("Uf Naturalidade", "UfNasc_pf", pes.UfNasc_pf))
                ' The same <= 0 rule applies to CidadeNat_pf here and to CodMunicNasc_pf two lines
                ' below.
                If pes.GetValueColumn(pes.ColumnNames.CidadeNat_pf) <= 0 Then pes.SetColumnNull(pes.ColumnNames.CidadeNat_pf)
                .AdicionarCampo(New Campo("Cód. cidade natal", "CidadeNat_pf", pes.GetValueColumn(pes.ColumnNames.CidadeNat_pf)))
                If pes.GetValueColumn(pes.ColumnNames.CodMunicNasc_pf) <= 0 Then pes.SetColumnNull(pes.ColumnNames.CodMunicNasc_pf)
                .AdicionarCampo(New Campo("Cód. Município de nascimento", "CodMunicNasc_pf", pes.GetValueColumn(pes.ColumnNames.CodMunicNasc_pf)))
                .AdicionarCampo(New Campo("Fator sanguineo", "FatorRH_pf", pes.FatorRH_pf))
                ' Only the value 20 becomes null here. Any other value reaches the allowed list
                ' "0;1;2;3;" given in ListaDeCamposPessoaFisica.
                If pes.GetValueColumn(pes.ColumnNames.RegCasamento_pf) = 20 Then pes.SetColumnNull(pes.ColumnNames.RegCasamento_pf)
                .AdicionarCampo(New Campo("Regime de casamento", "RegCasamento_pf", pes.GetValueColumn(pes.ColumnNames.RegCasamento_pf)))
                .AdicionarCampo(New Campo("Núm. certif. dispensa de incorp.", "Cdi_pf", pes.Cdi_pf))
                ' Only 0 is turned into null for UniaoEstavel_pf; any other value is passed on
                ' unchanged.
                If pes.GetValueColumn(pes.ColumnNames.UniaoEstavel_pf) = 0 Then pes.SetColumnNull(pes.ColumnNames.UniaoEstavel_pf)
                .AdicionarCampo(New Campo("União estável", "UniaoEstavel_pf", pes.GetValueColumn(pes.ColumnNames.UniaoEstavel_pf)))
                ' Unlike Numdep_pf, only negative values become null here, so 0 is kept as a real
                ' value: -1 becomes null and 0 stays 0. FormaTributacao_pf below follows the same
                ' rule.
                If pes.GetValueColumn(pes.ColumnNames.IndicativoFiscal_pf) < 0 Then pes.SetColumnNull(pes.ColumnNames.IndicativoFiscal_pf)
                .AdicionarCampo(New Campo("NIF - Número de identificação Fiscal", "IndicativoFiscal_pf", pes.GetValueColumn(pes.ColumnNames.IndicativoFiscal_pf)))
                If pes.GetValueColumn(pes.ColumnNames.FormaTributacao_pf) < 0 Then pes.SetColumnNull(pes.ColumnNames.FormaTributacao_pf)
                .AdicionarCampo(New Campo("Forma de tributação", "FormaTributacao_pf", pes.GetValueColumn(pes.ColumnNames.FormaTributacao_pf)))
            End With

            Return listaCam

        Catch ex As Exception
            ' Throw with no argument rethrows the caught exception with its original stack trace,
            ' so this Try adds no handling. The same holds in every method below.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds eight entries, indices 0 to 7, in the order Codigo, Auditiva, Fisica, Intelectual,
    ''' Mental, Visual, Reabilitado, Observacao. No placeholder is turned into null here, so each
    ''' value reaches its Campo as stored in pes.
    ''' </summary>
    Private Function MontarListaDeCamposPessoaFisicaDeficiencia(ByRef pes As PesFisDeficienciaInfo) As Campos
        Dim listaCam As New Campos()
        Try
            listaCam.AdicionarCampo(New Campo("Código", "Codigo_PesDef", pes.Codigo_PesDef))

            listaCam.AdicionarCampo(New Campo("Deficiência Auditiva", "Auditiva_PesDef", pes.GetValueColumn(pes.ColumnNames.Auditiva_PesDef)))

            listaCam.AdicionarCampo(New Campo("Deficiência Física", "Fisica_PesDef", pes.GetValueColumn(pes.ColumnNames.Fisica_PesDef)))
            listaCam.AdicionarCampo(New Campo("Deficiência Intelectual", "Intelectual_PesDef", pes.GetValueColumn(pes.ColumnNames.Intelectual_PesDef)))
            listaCam.AdicionarCampo(New Campo("Deficiência Mental", "Mental_PesDef", pes.GetValueColumn(pes.ColumnNames.Mental_PesDef)))
            listaCam.AdicionarCampo(New Campo("Deficiência Visual", "Visual_PesDef", pes.GetValueColumn(pes.ColumnNames.Visual_PesDef)))
            listaCam.AdicionarCampo(New Campo("Reabilitado", "Reabilitado_PesDef", pes.GetValueColumn(pes.ColumnNames.Reabilitado_PesDef)))
            listaCam.AdicionarCampo(New Campo("Observação", "Observacao_PesDef", pes.GetValueColumn(pes.ColumnNames.Observacao_PesDef)))
            Return listaCam
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes the 31-entry list from MontarListaDeCamposPessoaFisica and, through PreencherCampo,
    ''' gives each entry a field type and a size from the matching _PesFis parameter. Some entries
    ''' also get an allowed-value list. Because pes is passed on by reference, the null replacements
    ''' made by the builder also apply to the caller's object.
    ''' </summary>
    Private Function ListaDeCamposPessoaFisica(ByRef pes As PesFisInfo) As Campos
        Dim listaCam As New Campos()
        Try
            listaCam = MontarListaDeCamposPessoaFisica(pes)
            ' Entry 0 here and entry 17 (Naturalid_pf) are built with only type and size, without
            ' the two True arguments passed for every other entry.
            listaCam.PreencherCampo(listaCam.ListaCampo(0), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.Cod_pf.Size))
            listaCam.PreencherCampo(listaCam.ListaCampo(1), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.NumPro_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(2), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Lotacao_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(3), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Cargo_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(4), New Campo(Enumeradores.TipoDoCampo.Data, _PesFis.Parameters.Dtadm_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(5), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.Corresp_pf.Size, True, True))
            ' Allowed values are written as a semicolon-terminated list, here the seven codes 0
            ' through 6 for Estciv_pf.
            listaCam.PreencherCampo(listaCam.ListaCampo(6), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.Estciv_pf.Size, True, True, "0;1;2;3;4;5;6;"))
            listaCam.PreencherCampo(listaCam.ListaCampo(7), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Doc_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(8), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Tdoc_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(9), New Campo(Enumeradores.TipoDoCampo.Data, _PesFis.Parameters.Dtdoc_pf.Size, True, True))
            ' Sexo_pf accepts only the two codes 0 and 1, written in the same semicolon-terminated
            ' form.
            listaCam.PreencherCampo(listaCam.ListaCampo(10), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.Sexo_pf.Size, True, True, "0;1;"))
            listaCam.PreencherCampo(listaCam.ListaCampo(11), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Nacion_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(12), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.Numdep_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(13), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Pai_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(14), New Campo(Enumeradores.TipoDoCampo.Data, _PesFis.Parameters.Dtpai_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(15), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Mae_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(16), New Campo(Enumeradores.TipoDoCampo.Data, _PesFis.Parameters.Dtmae_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(17), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Naturalid_pf.Size))
            listaCam.PreencherCampo(listaCam.ListaCampo(18), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.CodNacao_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(19), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.CodGrau_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(20), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.CodRaca_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(21), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.CodSMil_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(22), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.UfNasc_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(23), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.CidadeNat_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(24), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.CodMunicNasc_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(25), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.FatorRH_pf.Size, True, True))
            ' Entry 26 must remain RegCasamento_pf. Moving any AdicionarCampo call in the builder
            ' would pair this allowed list and size with a different field.
            listaCam.PreencherCampo(listaCam.ListaCampo(26), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.RegCasamento_pf.Size, True, True, "0;1;2;3;"))
            listaCam.PreencherCampo(listaCam.ListaCampo(27), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.Cdi_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(28), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.UniaoEstavel_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(29), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFis.Parameters.IndicativoFiscal_pf.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(30), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFis.Parameters.FormaTributacao_pf.Size, True, True))
            Return listaCam
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern for the disability record: it builds the eight entries, then
    ''' assigns each one by index a type and a size from the _PesFisDeficiencia parameters. Every
    ''' entry except Observacao is Numerico.
    ''' </summary>
    Private Function ListaDeCamposPessoaFisicaDeficiencia(ByRef pes As PesFisDeficienciaInfo) As Campos
        Dim listaCam As New Campos()
        Try
            listaCam = MontarListaDeCamposPessoaFisicaDeficiencia(pes)
            listaCam.PreencherCampo(listaCam.ListaCampo(0), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFisDeficiencia.Parameters.Codigo_PesDef.Size))
            listaCam.PreencherCampo(listaCam.ListaCampo(1), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFisDeficiencia.Parameters.Auditiva_PesDef.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(2), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFisDeficiencia.Parameters.Fisica_PesDef.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(3), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFisDeficiencia.Parameters.Intelectual_PesDef.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(4), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFisDeficiencia.Parameters.Mental_PesDef.Size, True, True))
            ' The calls are not in index order, but index 6 is Reabilitado_PesDef and 5 is
            ' Visual_PesDef, matching the order in which the builder added them. The index, not
            ' the line order, pairs each setting with its field.
            listaCam.PreencherCampo(listaCam.ListaCampo(6), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFisDeficiencia.Parameters.Reabilitado_PesDef.Size, True, True))
            listaCam.PreencherCampo(listaCam.ListaCampo(5), New Campo(Enumeradores.TipoDoCampo.Numerico, _PesFisDeficiencia.Parameters.Visual_PesDef.Size, True, True))
            ' Index 7, Observacao_PesDef, is the only text entry, so its size limits characters
            ' rather than digits.
            listaCam.PreencherCampo(listaCam.ListaCampo(7), New Campo(Enumeradores.TipoDoCampo.Texto, _PesFisDeficiencia.Parameters.Observacao_PesDef.Size, True, True))
            Return listaCam
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Builds five entries in the order Contato, Contato2, InsSuframa, Natureza, OptanteSimples. As
    ''' in the natural-person builder, it first turns empty strings and non-positive Natureza codes
    ''' into null columns on pes. No code column is added, so the entry at index 0 is Contato_pj.
    ''' </summary>
    Private Function MontarListaDeCamposPessoaJuridica(ByRef pes As PesJurInfo) As Campos
        Dim listaCam As New Campos()
        Try
            With listaCam
                If pes.GetValueColumn(pes.ColumnNames.Contato_pj) = String.Empty Then pes.SetColumnNull(pes.ColumnNames.Contato_pj)
                .AdicionarCampo(New Campo("Contato 1", "Contato_pj", pes.GetValueColumn(pes.ColumnNames.Contato_pj)))
                If pes.GetValueColumn(pes.ColumnNames.Contato2_pj) = String.Empty Then pes.SetColumnNull(pes.ColumnNames.Contato2_pj)
                .AdicionarCampo(New Campo("Contato 2", "Contato2_pj", pes.GetValueColumn(pes.ColumnNames.Contato2_pj)))
                If pes.GetValueColumn(pes.ColumnNames.InsSuframa_pj) = String.Empty Then pes.SetColumnNull(pes.ColumnNames.InsSuframa_pj)
                .AdicionarCampo(New Campo("Inscrição no SUFRAMA", "InsSuframa_pj", pes.GetValueColumn(pes.ColumnNames.InsSuframa_pj)))
                ' A Natureza_pj of 0 or less, for example -3, becomes null, while a positive code
                ' such as 2 is kept.
                If pes.GetValueColumn(pes.ColumnNames.Natureza_pj) <= 0 Then pes.SetColumnNull(pes.ColumnNames.Natureza_pj)
                .AdicionarCampo(New Campo("Natureza", "Natureza_pj", pes.GetValueColumn(pes.ColumnNames.Natureza_pj)))
                ' OptanteSimples_pj has no placeholder check, so its stored value reaches the
                ' Campo unchanged.
                .AdicionarCampo(New Campo("Optante simples(Sim/Não) Then", "OptanteSimples_pj", pes.GetValueColumn(pes.ColumnNames.OptanteSimples_pj)))
            End With
            Return listaCam
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
