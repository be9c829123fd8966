' Turns a stored manifest's database rows into the identification, issuer, totals, route and
' discharge sections of the MDFe schema classes. The constructor loads the general manifest row
' once into objDadosGerais, and the builders read single fields from it through GetValue.
' Multi-row sections run their own queries: loading and discharge municipalities, route states,
' linked documents and predominant products. These are keyed by the stored company code and
' manifest number, or by a discharge row number. Null, DBNull and empty fields become Nothing. A
' query with no rows makes its builder return Nothing rather than an empty array, and optional
' elements get their Specified flag cleared.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.MDFe
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.TiposGerais
Imports Talledex.UAU.Fiscal.MDFe.Utils
Imports UAUADODB
Namespace MDFe.ClassesEventos.Modelo.Info
Public Class ManifestoInfo

    Private objDadosGerais As ManifestoEletronico

    Private _VersaoApp As String
    Private _TipoAmbiente As Byte
    Private _CodigoEmpresa As Integer
    Private _NumManifesto As Integer

    ''' <summary>
    ''' Runs the general-data query immediately, so creating an instance costs a database round
    ''' trip. The company code and manifest number are kept because the per-manifest section queries
    ''' use them.
    ''' </summary>
    Public Sub New(info As ManifestoEletronicoInfo, versaoApp As String, tipoAmbiente As Byte)


        objDadosGerais = New GerMDFEletronico().BuscarDadosGeraisManifesto(info.Empresa_me, info.NumMDFe_me, info.Serie_me, info.Num_me)
        _VersaoApp = versaoApp
        _TipoAmbiente = tipoAmbiente
        _CodigoEmpresa = info.Empresa_me
        _NumManifesto = info.Num_me

    End Sub

    ''' <summary>
    ''' Returns Nothing when the general query found no row. For tpTransp and dhIniViagem, a missing
    ''' source field leaves a placeholder value with its Specified flag cleared.
    ''' </summary>
    Public Function IdentificacaoEvento() As TMDFeInfMDFeIde
        Try
            If (SeVazio()) Then Return Nothing

            Dim ideEvento = New TMDFeInfMDFeIde(True) With {
            .cUF = MDFeUtil.ConverteUFIBGE(GetValue("UFEmitente_me")),
            .tpAmb = _TipoAmbiente,
            .tpEmit = GetValue("TipoEmitente_me")
        }

            If (Not IsNothing(GetValue("TipoTransportador_me"))) Then
                ideEvento.tpTransp = GetValue("TipoTransportador_me")
            Else
                ' A null or empty TipoTransportador_me fills the field with a zero enum value, and
                ' the cleared Specified flag marks it as absent.
                ideEvento.tpTransp = CType(0, Comunicacao.Classes.v3_0_0.Enumeradores.TTransp)
                ideEvento.tpTranspSpecified = False
            End If

            ideEvento.[mod] = MDFeUtil.RetornaModelo(GetValue("CodModelo_mnf"))
            ideEvento.serie = GetValue("Serie_me")
            ideEvento.nMDF = GetValue("NumMDFe_me")
            ' For a 44-character access key, Mid takes the eight characters at positions 36 to 43
            ' as cMDF, and Right takes the 44th as cDV. A missing key makes GetValue return
            ' Nothing, and the ToString call then throws.
            ideEvento.cMDF = Mid(GetValue("ChaveMDFe_me").ToString, 36, 8)
            ideEvento.cDV = Right(GetValue("ChaveMDFe_me").ToString, 1)
            ideEvento.modal = Comunicacao.Classes.v3_0_0.Enumeradores.TModalMD.Item1
            ideEvento.dhEmi = MDFeUtil.FormatarDataHora(GetValue("DataEmis_me"))
            ideEvento.tpEmis = Comunicacao.Classes.v3_0_0.Enumeradores.TMDFeInfMDFeIdeTpEmis.Item1
            ideEvento.procEmi = Comunicacao.Classes.v3_0_0.Enumeradores.TMDFeInfMDFeIdeProcEmi.Item0
            ideEvento.verProc = _VersaoApp
            ideEvento.UFIni = MDFeUtil.ConverteUFIBGE(GetValue("UFCarregamento_me"))
            ideEvento.UFFim = MDFeUtil.ConverteUFIBGE(GetValue("UFDescarregamento_me"))
            ' Both helpers return Nothing when their query has no rows, and the Specified checks
            ' below treat that like an empty array.
            ideEvento.infMunCarrega = BuscarMunicipiosCarregamento()
            ideEvento.infPercurso = BuscaInfoPercurso()

            ideEvento.infMunCarregaSpecified = Not IsNothing(ideEvento.infMunCarrega) AndAlso ideEvento.infMunCarrega.Count > 0
            ideEvento.infPercursoSpecified = Not IsNothing(ideEvento.infPercurso) AndAlso ideEvento.infPercurso.Count > 0

            If (Not IsNothing(GetValue("DataViagem_me"))) Then
                ideEvento.dhIniViagem = MDFeUtil.FormatarDataHora(GetValue("DataViagem_me"))
            Else
                ideEvento.dhIniViagem = Nothing
                ideEvento.dhIniViagemSpecified = False
            End If

            ideEvento.indCanalVerdeSpecified = False

            Return ideEvento
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds one entry per discharge municipality row, and each row runs two more queries for its
    ''' linked CTe and NFe keys using Num_memd. Three municipalities therefore cost 1 + 2×3 = 7
    ''' queries. A missing Num_memd arrives as 0 through the implicit conversion of Nothing to
    ''' Integer.
    ''' </summary>
    Friend Function MunicipiosDescarga() As TMDFeInfMDFeInfMunDescarga()

        Dim rs = New GerMDFEletronico().BuscarMunicipiosDescarregamento(_CodigoEmpresa, _NumManifesto)
        If (rs.RecordCount = 0) Then Return Nothing

        Dim listaMunicipiosDescarga = New List(Of TMDFeInfMDFeInfMunDescarga)

        While Not rs.EOF
            listaMunicipiosDescarga.Add(
            New TMDFeInfMDFeInfMunDescarga(True) With {.cMunDescarga = GetValue(rs, "CodIBGE_cid"),
                 .xMunDescarga = GetValue(rs, "Desc_cid"),
                 .infCTe = BuscarDadosCte(GetValue(rs, "Num_memd")),
                 .infNFe = BuscarDadosNfe(GetValue(rs, "Num_memd"))})
            rs.MoveNext()
        End While

        Return listaMunicipiosDescarga.ToArray

    End Function

    Friend Function BuscarDadosCte(municipioDescarregamento As Integer) As TMDFeInfMDFeInfMunDescargaInfCTe()
        Try
            Dim rs = New GerMDFEletronico().BuscarDadosDocVinculadosCTe(municipioDescarregamento)
            If (rs.RecordCount = 0) Then Return Nothing

            Dim cteVinculados = New List(Of TMDFeInfMDFeInfMunDescargaInfCTe)

            While Not rs.EOF
                ' The key is read from the ChaveNFe_nfe column of the linked-document query.
                cteVinculados.Add(New TMDFeInfMDFeInfMunDescargaInfCTe(False) With {
                                  .chCTeSpecified = True,
                                  .chCTe = GetValue(rs, "ChaveNFe_nfe")})
                rs.MoveNext()
            End While

            Return cteVinculados.ToArray
        Catch ex As Exception
            Throw
        End Try
    End Function

    Friend Function BuscarDadosProdPredominante() As TMDFeInfMDFeProdPred()
        Try
            ' Each row becomes one entry, with xProd taken from NumProd_infp and tpCarga, cEAN and
            ' NCM taken from their own columns.
            Dim rs = New GerMDFEletronico().ConsultaProdutoPredominanteManifestoEletronico(_CodigoEmpresa, 0, _NumManifesto, -1, 0)
            If rs.RecordCount = 0 Then Return Nothing
            Dim produtosPredominantes = New List(Of TMDFeInfMDFeProdPred)

            While Not rs.EOF
                produtosPredominantes.Add(
                New TMDFeInfMDFeProdPred(True) With {
                .tpCarga = GetValue(rs, "TpCarga_mepp"),
                .xProd = GetValue(rs, "NumProd_infp"),
                .cEAN = GetValue(rs, "CodigoEAN_infp"),
                .NCM = GetValue(rs, "NCM_infp")})
                rs.MoveNext()
            End While
            Return produtosPredominantes.ToArray
        Catch ex As Exception
            Throw
        End Try
    End Function

    Friend Function BuscarDadosNfe(municipioDescarregamento As Integer) As TMDFeInfMDFeInfMunDescargaInfNFe()


        Dim rs = New GerMDFEletronico().BuscarDadosDocVinculadosNFe(municipioDescarregamento)
        If (rs.RecordCount = 0) Then Return Nothing

        Dim nfesVinculados = New List(Of TMDFeInfMDFeInfMunDescargaInfNFe)

        While Not rs.EOF
            nfesVinculados.Add(New TMDFeInfMDFeInfMunDescargaInfNFe(False) With {
                               .chNFeSpecified = True,
                               .chNFe = GetValue(rs, "ChaveNFe_nfe")})
            rs.MoveNext()
        End While

        Return nfesVinculados.ToArray

    End Function

    Friend Function Totalizadores() As TMDFeInfMDFeTot

        If (SeVazio()) Then Return Nothing

        ' The cargo value uses two decimal places and the weight uses four.
        Return New TMDFeInfMDFeTot(True) With {
        .qNFe = GetValue("TotalNFe_me"),
        .vCarga = MDFeUtil.FormatarNumeroPadrao(GetValue("ValorTotalMDFe_me"), "0.00"),
        .cUnid = GetValue("CodigoUnidadeMedida_me"),
        .qCarga = MDFeUtil.FormatarNumeroPadrao(GetValue("PesoTotalCarga_me"), "0.0000")
        }


    End Function

    ''' <summary>
    ''' Route states arrive as UF descriptions and are converted with ConverteUF, one entry per row
    ''' in query order.
    ''' </summary>
    Private Function BuscaInfoPercurso() As TMDFeInfMDFeIdeInfPercurso()
        Try
            Dim rs = New GerMDFEletronico().BuscarPercursos(_CodigoEmpresa, _NumManifesto)
            If (rs.RecordCount = 0) Then Return Nothing

            Dim objPercursos = New List(Of TMDFeInfMDFeIdeInfPercurso)

            While Not rs.EOF
                objPercursos.Add(New TMDFeInfMDFeIdeInfPercurso(True) With {
                .UFPer = MDFeUtil.ConverteUF(GetValue(rs, "Desc_uf"))
                })
                rs.MoveNext()
            End While
            Return objPercursos.ToArray
        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function BuscarMunicipiosCarregamento() As TMDFeInfMDFeIdeInfMunCarrega()
        Try
            Dim rs = New GerMDFEletronico().BuscarMunicipiosCarregamento(_CodigoEmpresa, _NumManifesto)
            If (rs.RecordCount = 0) Then Return Nothing

            Dim objCarregamentos = New List(Of TMDFeInfMDFeIdeInfMunCarrega)

            While Not rs.EOF
                objCarregamentos.Add(New TMDFeInfMDFeIdeInfMunCarrega(True) With {
                                .cMunCarrega = GetValue(rs, "CodIBGE_cid"),
                                 .xMunCarrega = GetValue(rs, "Desc_cid")
                })
                rs.MoveNext()

            End While

            Return objCarregamentos.ToArray

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' CNPJ and IE pass through SomenteNumeros. The address is looked up by the neighbourhood and
    ''' street numbers stored on the manifest. When that lookup finds no row, enderEmit is Nothing
    ''' and its Specified flag is cleared.
    ''' </summary>
    Public Function Emitente() As TMDFeInfMDFeEmit

        If (SeVazio()) Then Return Nothing


        Dim empresaInfo = New TMDFeInfMDFeEmit(True) With {.CNPJ = MDFeUtil.SomenteNumeros(GetValue("CNPJ_me")),
                .IE = MDFeUtil.SomenteNumeros(GetValue("InscrEst_me")),
                .xNome = GetValue("Desc_emp"),
                .enderEmit = EnderecoEmitente(GetValue("NumBrrLogBrr_me"), GetValue("NumLogrLogBrr_me"))}

        empresaInfo.enderEmitSpecified = Not IsNothing(empresaInfo.enderEmit)
        ' The trade name is never sent from here.
        empresaInfo.xFantSpecified = False

        Return empresaInfo

    End Function

    ''' <summary>
    ''' Street, neighbourhood, city, postal code and UF come from the address lookup. Number,
    ''' complement, phone and e-mail come from the manifest's general row.
    ''' </summary>
    Private Function EnderecoEmitente(bairro As String, logradouro As String) As TEndeEmi
        Try
            Dim rsEndereco = New MDFEletronico().BuscarDadosEndereco(bairro, logradouro)
            If (rsEndereco.RecordCount = 0) Then Return Nothing

            Dim enderEmit = New TEndeEmi(True) With {
            .xLgr = GetValue(rsEndereco, "Desc_logr"),
            .nro = GetValue("NumEnd_me"),
            .xCpl = GetValue("Compl_me"),
            .xBairro = GetValue(rsEndereco, "Desc_brr"),
            .cMun = GetValue(rsEndereco, "CodIBGE_cid"),
            .xMun = GetValue(rsEndereco, "Desc_cid"),
            .CEP = GetValue(rsEndereco, "CEP_logr"),
            .UF = MDFeUtil.ConverteUF(GetValue(rsEndereco, "DescUF_cid")),
            .fone = MDFeUtil.SomenteNumeros(GetValue("DDDFone_Emp") & GetValue("Fone_emp")),
            .email = GetValue("email_emp")
        }

            ' The phone input is DDD and number concatenated before SomenteNumeros, so "11" and
            ' "3333-4444" become "113333-4444". When both are Nothing, the concatenation yields an
            ' empty string.
            enderEmit.foneSpecified = Not String.IsNullOrEmpty(enderEmit.fone)
            enderEmit.emailSpecified = Not String.IsNullOrEmpty(enderEmit.email)

            Return enderEmit
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads a column from the current row of the recordset behind objDadosGerais.DefaultView.
    ''' Because Nothing, DBNull and empty strings all come back as Nothing, callers test only
    ''' IsNothing. Non-string values take the implicit string conversion for the empty check, so a
    ''' numeric 0 becomes "0" and is kept.
    ''' </summary>
    Private Function GetValue(campo As String) As Object
        Try
            If (SeVazio()) Then Return Nothing

            Dim resultado = CType(objDadosGerais.DefaultView, RecordsetClass).Fields(campo).Value

            If (IsNothing(resultado) OrElse TypeOf resultado Is DBNull OrElse String.IsNullOrEmpty(resultado)) Then Return Nothing
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Applies the same normalisation to an auxiliary recordset, reading whichever row the caller's
    ''' MoveNext loop has reached. An empty recordset gives Nothing without touching Fields.
    ''' </summary>
    Private Function GetValue(rsAux As Recordset, campo As String) As Object

        Try
            If (rsAux.RecordCount = 0) Then Return Nothing
            Dim resultado = rsAux.Fields(campo).Value

            If (IsNothing(resultado) OrElse TypeOf resultado Is DBNull OrElse String.IsNullOrEmpty(resultado)) Then Return Nothing
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the general query returned no rows. The section builders and GetValue use it to
    ''' return Nothing instead of reading fields.
    ''' </summary>
    Private Function SeVazio() As Boolean
        Return (objDadosGerais.RowCount = 0)
    End Function

End Class
End Namespace
