' Builds raw SQL text for person and price data and runs or returns it. ConsultaPessoas picks a
' column list and LEFT JOINs by person type, adds shared columns and a phone literal from
' RetornaTelefones, then loads the query through a Pessoas repository. RetornaTelefones merges up
' to three phone types into one escaped SQL string literal. RetornaCamposPersonalizados turns
' custom-field rows into a select-list fragment, and RetornaJoinValMin returns a query for the
' price row in effect today. These methods keep no fields of their own; each call creates and
' releases its own repository objects.
Imports System.Web.UI
Imports System.Web

Imports System.Text.RegularExpressions
Imports System.Linq
Imports System.Xml.Serialization

Imports Newtonsoft.Json
Imports sc = System.Collections.Specialized
Imports UAU.Interfaces.Infra
Imports System.IO.Compression

Imports Talledex.UAU.Repositorio

Partial Public Class GerAssistenteDocumentos


    ''' <summary>
    ''' Returns one person's row, keyed by codPessoa, with columns aliased by the names used for
    ''' document fields. Valoresfixos goes into the select list verbatim after a comma, so it must
    ''' already be valid SQL expressions.
    ''' </summary>
    Public Function ConsultaPessoas(codPessoa As Integer, tipoPessoa As TipoPes, Valoresfixos As String) As UAUADODB.Recordset

        Dim campos As String = ""
        Dim joins As String = "", fonePessoa As String = ""

        Dim mPessoas As New Repositorio.Pessoas

        Try

            ' The phones come from a separate query first, because their text is embedded as a
            ' constant column in the SQL built below.
            fonePessoa = RetornaTelefones(codPessoa)

            Select Case tipoPessoa
                Case TipoPes.Fisica
                    ' Columns with the _extenso suffix repeat the same source column under a
                    ' second alias. In each Com_* CASE, TipoEndEmp_pend = 0 takes the person's own
                    ' commercial address row. Any other value takes the linked employer's main
                    ' address and name.
                    campos = " Pessoas.Nome_pes AS [Nome] 
  ,Pessoas.Cpf_pes AS [Cpf] 
  ,Pessoas.Dtnasc_pes AS [Nascimento] 
  ,Pessoas.Dtnasc_pes AS [Nascimento_extenso] 
  ,Nacion_pf AS [Nacionalidade] 
  ,Estciv_pf AS [Est_Civil] 
  ,Descr_pro AS [Profissao] 
  ,Tdoc_pf AS [Doc_Tipo] 
  ,Dtdoc_pf AS [Doc_data] 
  ,Dtdoc_pf AS [Doc_data_extenso] 
  ,Doc_pf AS [Doc_numero] 
  ,Naturalid_pf AS [Doc_naturalidade] 
  ,UfNasc_pf AS [Doc_naturalUF] 
  ,Registro_Doc AS [RG] 
  ,OrgaoEmissor_Doc AS [Orgao_Exp] 
  ,UF_Doc AS [Uf_Orgao_Exp] 
  ,DataEmissao_Doc AS [Data_Exp] 
  ,DataEmissao_Doc AS [Data_Exp_extenso] 
  ,Mae_pf AS [Nome_mae] 
  ,Pai_pf AS [Nome_pai] 
  ,RegCasamento_pf AS [Regime_Casamento] 
  ,Sexo_pf AS [Sexo] 
  ,Renda_SalF AS [Com_Renda] 
  ,Cargo_pf AS [Com_Cargo] 
  ,RefPessoal1_ppf AS [RefPessoal1_Nome] 
  ,RefPessoal2_ppf AS [RefPessoal2_Nome] 
 ,CASE  
      WHEN PesFisEndereco.TipoEndEmp_pend=0 THEN PesFisEndereco.Bairro_pend 
       ELSE PesEmpEndereco.Bairro_pend 
  END AS [Com_Bairro] 
 ,CASE  
       WHEN PesFisEndereco.TipoEndEmp_pend=0 THEN PesFisEndereco.CEP_pend 
       ELSE PesEmpEndereco.CEP_pend 
  END AS [Com_Cep] 
 ,CASE  
       WHEN PesFisEndereco.TipoEndEmp_pend=0 THEN PesFisEndereco.Cidade_pend 
       ELSE PesEmpEndereco.Cidade_pend 
  END AS [Com_Cidade] 
 ,CASE  
       WHEN PesFisEndereco.TipoEndEmp_pend=0 THEN PesFisEndereco.Endereco_pend + ' ' + ISNULL(PesFisEndereco.ComplEndereco_pend, '') 
       ELSE PesEmpEndereco.Endereco_pend + ' ' + ISNULL(PesEmpEndereco.ComplEndereco_pend , '') 
  END AS [Com_Endereco] 
 ,CASE  
       WHEN PesFisEndereco.TipoEndEmp_pend=0 THEN PesFisEndereco.ReferEnd_pend 
       ELSE PesEmpEndereco.ReferEnd_pend 
  END AS [Com_EndReferencia] 
 ,CASE 
       WHEN PesFisEndereco.TipoEndEmp_pend=0 THEN PesFisEndereco.NomeEmp_pend 
       ELSE PesEmp.Nome_pes 
  END AS [Com_NomeEmpresa] 
 ,CASE  
       WHEN PesFisEndereco.TipoEndEmp_pend=0 THEN PesFisEndereco.UF_pend 
       ELSE PesEmpEndereco.UF_pend 
  END AS [Com_Uf] 
 ,'('+CAST(RefPessoal1DDD_ppf AS VARCHAR)+') '+CAST(RefPessoal1Fone_ppf AS VARCHAR) AS  [RefPessoal1_Fone] 
 ,'('+CAST(RefPessoal2DDD_ppf AS VARCHAR)+') '+CAST(RefPessoal2Fone_ppf AS VARCHAR) AS  [RefPessoal2_Fone] 
"

                    ' PesFisEndereco is limited to address type 2 and PesEmpEndereco to type 0.
                    ' SalarioFunc only matches rows with NumCapRH_SalF NULL, and PessoasDoc only
                    ' Tipo_Doc 1, which feeds the RG columns. All are LEFT JOINs, so the person
                    ' row is still returned when these rows are absent.
                    joins = " LEFT JOIN [PesFis] AS [PesFis] 
       ON  Pessoas.Cod_pes = [PesFis].[Cod_pf] 
 LEFT JOIN [PesEndereco] AS [PesFisEndereco]  
       ON [PesFis].[Cod_pf] = [PesFisEndereco].[CodPes_pend]  
       AND [PesFisEndereco].[Tipo_pend] = " & 2 & " /* ENDEREÇO COMERCIAL */   
  LEFT JOIN [Pessoas] AS [PesEmp] 
       ON  [PesFisEndereco].[CodEmp_pend] = [PesEmp].[Cod_pes] 
  LEFT JOIN [PesEndereco] AS [PesEmpEndereco]  
       ON [PesEmp].[Cod_pes] = [PesEmpEndereco].[CodPes_pend]  
       AND [PesEmpEndereco].[Tipo_pend] = " & 0 & " /* ENDEREÇO PRINCIPAL */    
  LEFT JOIN [Profissao] AS [Profissao] 
       ON  [PesFis].[NumPro_pf] = [Profissao].[Num_pro] 
  LEFT JOIN [SalarioFunc] as [SalarioFunc] 
       ON   Pessoas.Cod_pes = [SalarioFunc].[CodPes_SalF] AND NumCapRH_SalF IS NULL 
  LEFT JOIN [Prospect] AS [Prospect] 
       ON  Pessoas.Cod_pes = [Prospect].[CodPes_ppt] 
  LEFT JOIN [ProspectFis] AS [ProspectFis] 
       ON  [Prospect].[Num_ppt] = [ProspectFis].[NumPpt_ppf]  
  LEFT JOIN [PessoasDoc] AS [PessoasDoc] 
       ON  [PessoasDoc].[CodPes_Doc] = [PesFis].[Cod_pf]  AND Tipo_Doc = " & 1
                ' Company names and dates reuse the same Pessoas columns under company aliases.
                ' This branch adds no joins, so only the common joins below apply.
                Case TipoPes.Juridica
                    campos = " Pessoas.Nome_pes AS [Razao] 
  ,Pessoas.Cpf_pes AS [CNPJ] 
  ,Pessoas.Dtnasc_pes AS [Fundacao] 
  ,Pessoas.Dtnasc_pes AS [Fundacao_extenso] 
  ,Inscrest_pes AS [IE] 
  ,InscrMunic_pes AS [Insc_Munic] 
"

            End Select

            ' The shared columns are appended after the type-specific list, which is why they
            ' start with a comma.
            campos = campos & " ,Pessoas.Tipo_pes AS [Tipo_pes] 
 ,Pessoas.Cod_pes AS [Codigo] 
 ,PesEndereco.Endereco_pend + ' ' + ISNULL(PesEndereco.ComplEndereco_pend, '') AS [Endereco] 
 ,PesEndereco.NumEnd_pend AS [Num_Endereco] 
 ,PesEndereco.CEP_pend AS [Cep] 
 ,PesEndereco.Bairro_pend AS [Bairro] 
 ,PesEndereco.Cidade_pend AS [Cidade] 
 ,PesEndereco.UF_pend AS [Uf] 
 ,PesEndereco.ReferEnd_pend AS [Ref] 
 ,PesEndereco.Proprio_pend AS [End_proprio] 
 ,Pessoas.Email_pes AS [Email] 
 ,Pessoas.EndWWW_pes AS [Home_page] 
 ,Pessoas.NomeFant_Pes AS [Fantasia] 
 ,Banco_pcb AS [Banco_padrao] 
 ,Agencia_pcb AS [Agencia_padrao] 
 ,Conta_pcb AS [Conta-Dac_padrao] 
"

            ' An empty literal keeps the [telefone] column present when the person has no phones.
            ' Otherwise the value is already quoted and escaped by RetornaTelefones.
            If String.IsNullOrEmpty(fonePessoa) Then
                campos = campos & ", '' AS [telefone] "
            Else
                campos = campos & ", " + fonePessoa + " AS [telefone] "
            End If

            If Not String.IsNullOrEmpty(Valoresfixos) Then
                campos = campos & "," & Valoresfixos
            End If

            ' Only the account flagged Padrao_pcb = 1 feeds the Banco/Agencia/Conta columns.
            joins = joins & " LEFT JOIN PesBanco AS [PesBanco]  
       ON  [Pessoas].[Cod_pes] = [PesBanco].[Pes_pcb] AND  [Padrao_pcb] = 1 
"

            ' The unaliased PesEndereco is the main address (type 0). It is separate from the
            ' PesFisEndereco and PesEmpEndereco aliases used for the commercial fields.
            joins = joins & "  LEFT JOIN PesEndereco 
       ON Pessoas.Cod_pes = PesEndereco.CodPes_pend 
       AND PesEndereco.Tipo_pend = " & 0 & " /* ENDEREÇO PRINCIPAL */  
"

            Dim sql As String = "SELECT " & campos & " FROM PESSOAS 
" & joins

            ' codPessoa is an Integer, so the concatenation adds only digits.
            sql = sql & " WHERE [Pessoas].[Cod_pes] = " & codPessoa

            Return mPessoas.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        Finally
            ' Only the reference is dropped; the exception is rethrown unchanged by the bare Throw
            ' above.
            mPessoas = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns an SQL string literal such as 'Residencial: (11) 3456-7890, Celular: ...', or an
    ''' empty string when no phone has text.
    ''' </summary>
    Private Function RetornaTelefones(codPessoa As Integer) As String

        Dim mPesTel As New PesTel
        Dim fone As String = String.Empty

        Try

            ' Each expression splits the number at half its length: Fone_tel 34567890 with ddd 11
            ' gives (11) 3456-7890, and 912345678 gives 9123-45678. MAX over the CASE keeps the
            ' greatest formatted value of that Tipo_tel. COALESCE turns NULL into an empty string.
            mPesTel.Query.AddResultColumn("COALESCE(MAX(CASE WHEN Tipo_tel = 0 THEN '('+ltrim(rtrim(ddd_tel)) +') ' + SUBSTRING(Fone_tel,1,LEN(Fone_tel)/2) +'-'+ SUBSTRING(Fone_tel,LEN(Fone_tel)/2 + 1,LEN(Fone_tel)) ELSE '' END), '')", "FoneRes")
            mPesTel.Query.AddResultExpression("COALESCE(MAX(CASE WHEN Tipo_tel = 2 THEN '('+ltrim(rtrim(ddd_tel)) +') ' + SUBSTRING(Fone_tel,1,LEN(Fone_tel)/2) +'-'+ SUBSTRING(Fone_tel,LEN(Fone_tel)/2 + 1,LEN(Fone_tel)) ELSE '' END), '')", "FoneCel")
            mPesTel.Query.AddResultExpression("COALESCE(MAX(CASE WHEN Tipo_tel = 1 THEN '('+ltrim(rtrim(ddd_tel)) +') ' + SUBSTRING(Fone_tel,1,LEN(Fone_tel)/2) +'-'+ SUBSTRING(Fone_tel,LEN(Fone_tel)/2 + 1,LEN(Fone_tel)) ELSE '' END), '')", "FoneCom")

            mPesTel.Where.Pes_tel.Value = codPessoa
            mPesTel.Query.Load("AND")

            If mPesTel.RowCount > 0 Then

                ' Each non-empty type adds a label and a trailing ", ". Residential is added
                ' first, then cellular, then commercial.
                If mPesTel.DefaultView.Fields("FoneRes").Value.ToString() <> "" Then
                    fone = "Residencial: " & mPesTel.DefaultView.Fields("FoneRes").Value & ", "
                End If

                If mPesTel.DefaultView.Fields("FoneCel").Value.ToString() <> "" Then
                    fone += "Celular: " & mPesTel.DefaultView.Fields("FoneCel").Value & ", "
                End If

                If mPesTel.DefaultView.Fields("FoneCom").Value.ToString() <> "" Then
                    fone += "Comercial: " & mPesTel.DefaultView.Fields("FoneCom").Value & ", "
                End If

            End If

            ' Drops the final ", " and doubles any single quote. The wrapped result can then be
            ' placed directly into SQL as a literal.
            If Not String.IsNullOrEmpty(fone) Then
                fone = Left(fone, fone.Length - 2)
                fone = "'" + fone.Replace("'", "''") + "'"
            End If

            Return fone

        Catch ex As Exception
            Throw ex
        Finally
            ' Dispose runs in Finally, so the PesTel object is released on both success and error.
            mPesTel.Dispose()
            mPesTel = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds a fragment like Campo1_unid AS [campo1_Area] for each custom field of the company and
    ''' product. The alias lowercases the field name, strips "_unid", and appends the trimmed
    ''' description after an underscore.
    ''' </summary>
    Private Function RetornaCamposPersonalizados(empresa As Integer, produto As Integer) As String

        Dim mGerPers As New GerPersonalizacoes

        Dim rsCamposPers As New UAUADODB.Recordset
        Dim selectCampos As String = ""

        Try

            rsCamposPers = mGerPers.ConsultarCamposPersonalizados(empresa, produto)

            While Not rsCamposPers.EOF

                selectCampos = selectCampos + (rsCamposPers.Fields("Campo_cper").Value & " AS " & "[" & Replace(LCase(rsCamposPers.Fields("Campo_cper").Value), "_unid", "") & "_" & Trim(rsCamposPers.Fields("Desc_cper").Value) & "]" & ", ")

                rsCamposPers.MoveNext()

            End While

            If Not String.IsNullOrEmpty(selectCampos) Then
                ' Removes the trailing ", ". When there are no rows, the empty string is returned
                ' unchanged.
                selectCampos = Left(selectCampos, selectCampos.Length - 2)
            End If

            Return selectCampos

        Catch ex As Exception
            Throw ex
        Finally
            mGerPers.Dispose()
            mGerPers = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Keeps each CategoriasPrecoProd row whose date equals the latest date on or before today for
    ''' the same company, code and product. With rows dated 40 and 10 days ago and one 5 days ahead,
    ''' only the 10-day row is returned. Today is written as an MM/dd/yyyy string literal.
    ''' </summary>
    Private Function RetornaJoinValMin() As String

        Return " SELECT Empresa_cpp, Codigo_cpp, NumProd_cpp, Valor_cpp, Data_cpp  
  FROM CategoriasPrecoProd  
  WHERE EXISTS  
     (SELECT Codigo_cpp  
     FROM CategoriasPrecoProd AS CatPre  
     WHERE (CatPre.Data_cpp <= '" & Format(Date.Today(), "MM/dd/yyyy") & "')
        AND CategoriasPrecoProd.Codigo_cpp = CatPre.Codigo_cpp  
        AND CategoriasPrecoProd.NumProd_cpp = CatPre.NumProd_cpp  
        AND CategoriasPrecoProd.Empresa_cpp = CatPre.Empresa_cpp  
     GROUP BY Codigo_cpp  
     HAVING Max(Data_cpp) = CategoriasPrecoProd.Data_cpp 
     ) "

    End Function

End Class
