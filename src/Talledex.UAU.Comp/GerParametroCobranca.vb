' Reads and writes billing-standard settings (ParametroCobranca) and the digital certificates tied
' to them. Most query methods start from MontaObjetoParametroCobrancaConsulta, which joins the
' bank name and the account description and agency. Each then adds its own filters and loads them
' combined with AND. Other methods build SQL text directly. Certificates are staged in the private
' _certificados list through AddCertificado or CarregarCertificados, and are then written by
' GravarCertificado or deleted by RemoverCertificados. Company-wide certificates in
' EmpresaCertificado are stored as Base64 text by a separate pair of methods.
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerParametroCobranca
    Implements IDisposable

    ''' <summary>
    ''' The buffer holds certificates between loading and saving. Nothing here clears it, so it
    ''' lasts as long as the instance.
    ''' </summary>
    Private _certificados As New List(Of ParametroCobCertificadoInfo)
    Public Sub AddCertificado(ByVal infoCertificado As ParametroCobCertificadoInfo)
        ' The key is the triple Tipo, EmprPcb and NumPcb. Adding tipo 1, empresa 2, num 3 twice
        ' leaves one entry, the later one, at the end of the list. Because this is the only place
        ' items are added, the list never holds two entries with the same key.
        Dim certificadoRemover As ParametroCobCertificadoInfo = _certificados.Where(Function(x) x.Tipo_pcc = infoCertificado.Tipo_pcc And x.EmprPcb_pcc = infoCertificado.EmprPcb_pcc And x.NumPcb_pcc = infoCertificado.NumPcb_pcc).FirstOrDefault
        If certificadoRemover IsNot Nothing Then
            _certificados.Remove(certificadoRemover)
        End If
        _certificados.Add(infoCertificado)
    End Sub


    Public Function ConsultaParametroCobrancaObra(ByVal Empresa As Int32, ByVal Obra As String, ByVal EnumParamObra As EnumParamObra) As ParametroCobranca
        Dim _oParametroCobranca As New ParametroCobranca
        _oParametroCobranca = MontaObjetoParametroCobrancaConsulta()
        Dim _oObras As New Obras

        ' The inner join drops standards not referenced by the work. The company column always
        ' joins, and the enum chooses which of the work's three standard-number columns must match
        ' Num_pcb. Any value other than 1 to 3 leaves only the company join.
        _oParametroCobranca.Joins.Add("Obras", DAL.JoinParameter.enumJoinType.Inner)
        _oParametroCobranca.Joins.Item("Obras").Empresa_pcb.JoinColumn = "Empresa_obr"
        Select Case EnumParamObra
            Case GerParametroCobranca.EnumParamObra.Adm
                _oParametroCobranca.Joins.Item("Obras").Num_pcb.JoinColumn = "NumPcbAdm_obr"
            Case GerParametroCobranca.EnumParamObra.Avulso
                _oParametroCobranca.Joins.Item("Obras").Num_pcb.JoinColumn = "NumPcbAvulso_obr"
            Case GerParametroCobranca.EnumParamObra.Obra
                _oParametroCobranca.Joins.Item("Obras").Num_pcb.JoinColumn = "NumPcbObra_obr"
        End Select
        _oObras.Where.Empresa_obr.Value = Empresa
        _oParametroCobranca.Query.AddWhereParemeter(_oObras.Where.Empresa_obr)
        _oObras.Where.Cod_obr.Value = Obra
        _oParametroCobranca.Query.AddWhereParemeter(_oObras.Where.Cod_obr)
        _oParametroCobranca.Query.Load("AND")

        Return _oParametroCobranca
    End Function

    ''' <summary>
    ''' Builds the base query object shared by the lookup methods. It adds a join to Bancos on the
    ''' bank number for Nome_banco, and a join to CCorrente on bank, company and account for
    ''' Descri_banco and Agencia_banco. Callers add the filters.
    ''' </summary>
    Private Function MontaObjetoParametroCobrancaConsulta() As ParametroCobranca
        Dim _oParametroCobranca As New ParametroCobranca

        ' Inclui os joins
        _oParametroCobranca.Joins.add("Bancos")
        _oParametroCobranca.Joins.Item("Bancos").NumeroBanco_pcb.JoinColumn = "Numero_banco"
        _oParametroCobranca.Joins.Item("Bancos").AddResultColumn(Bancos.ColumnNames.Nome_banco)
        _oParametroCobranca.Joins.add("CCorrente")
        _oParametroCobranca.Joins.Item("CCorrente").NumeroBanco_pcb.JoinColumn = "Numero_banco"
        _oParametroCobranca.Joins.Item("CCorrente").Empresa_pcb.JoinColumn = "Empresa_banco"
        _oParametroCobranca.Joins.Item("CCorrente").ContaBanco_pcb.JoinColumn = "Conta_banco"
        _oParametroCobranca.Joins.Item("CCorrente").AddResultColumn(CCorrente.ColumnNames.Descri_banco)
        _oParametroCobranca.Joins.Item("CCorrente").AddResultColumn(CCorrente.ColumnNames.Agencia_banco)
        Return _oParametroCobranca
    End Function

    Public Function ConsultaParametroCobrancaChave(ByVal NumChave As Int32, numEmpresa As Int32) As ParametroCobranca
        Dim _oParametroCobranca As New ParametroCobranca
        _oParametroCobranca = MontaObjetoParametroCobrancaConsulta()
        _oParametroCobranca.Where.Num_pcb.Value = NumChave
        _oParametroCobranca.Where.Empresa_pcb.Value = numEmpresa
        _oParametroCobranca.Query.Load("AND")
        Return _oParametroCobranca
    End Function

    Public Function VerificarParametroCobrancaAtivo(ByVal NumChave As Integer, ByVal Empresa As Int16) As Boolean
        Dim oParametroCobrancaInfo As New ParametroCobranca
        oParametroCobrancaInfo = MontaObjetoParametroCobrancaConsulta()
        oParametroCobrancaInfo.Where.Num_pcb.Value = NumChave
        oParametroCobrancaInfo.Where.AtInat_pcb.Value = enumAtInat.Ativo
        oParametroCobrancaInfo.Where.Empresa_pcb.Value = Empresa
        oParametroCobrancaInfo.Query.Load("AND")
        ' EOF on the loaded view means no row matched, so the result is True only when the
        ' standard exists for that company and is active.
        Return CBool(IIf(oParametroCobrancaInfo.DefaultView.EOF, False, True))
    End Function

    ''' <summary>
    ''' Returns the bank web-service URL stored on a standard. The column comes from
    ''' RetornarCampoUrlWebServiceBanco; for example, Bradesco with regime 2 reads Config04_pcb.
    ''' Combinations with no mapped column return an empty string without querying.
    ''' </summary>
    Public Function ConsultaUrlWebServiceBanco(empresa As Int16, banco As Int16, padraoCobranca As Integer, regimeOperacao As Byte) As String
        Try
            Dim campoTabela As String = RetornarCampoUrlWebServiceBanco(banco, regimeOperacao)
            If String.IsNullOrEmpty(campoTabela) Then Return String.Empty

            Dim strSQL As String = String.Empty
            strSQL = String.Format(" SELECT {0} " &
                                   "FROM   ParametroCobranca " &
                                   "WHERE  Empresa_pcb = {1} " &
                                   "   AND Num_pcb     = {2} ", campoTabela, empresa, padraoCobranca)
            Using _oParametro As New Repositorio.ParametroCobranca
                Dim rs = _oParametro.ExecuteSql(strSQL)
                ' No row, or an empty stored value, gives an empty string. A database null
                ' converts through ToString to an empty string and takes this path too.
                If rs.EOF OrElse rs.Fields(0).Value.ToString = String.Empty Then Return String.Empty

                'Retorna a URL
                Return CStr(rs.Fields(0).Value)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function RetornarCampoUrlWebServiceBanco(banco As Int16, regimeOperacao As Byte) As String
        ' Only Bradesco has URL columns, regime 1 in Config03_pcb and regime 2 in Config04_pcb.
        ' Every other bank or regime maps to no column.
        If banco = Talledex.Infra.GerEmpresa.enumCodigoBanco.Bradesco AndAlso regimeOperacao = 1 Then
            Return ParametroCobranca.ColumnNames.Config03_pcb
        ElseIf banco = Talledex.Infra.GerEmpresa.enumCodigoBanco.Bradesco AndAlso regimeOperacao = 2 Then
            Return ParametroCobranca.ColumnNames.Config04_pcb
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Consulta padrões de cobranças cadastrados.
    ''' </summary>
    Public Function ConsultarPadroesCobranca(status As Byte, empresa As Int16, banco As Int16) As ParametroCobranca
        Dim _strSql As New Text.StringBuilder()
        Dim _oParametroCobranca As New ParametroCobranca

        With _strSql
            .AppendLine("SELECT Empresa_pcb AS Empresa, Num_pcb AS NumeroPadrao, Descr_pcb AS DescricaoPadrao, NumeroBanco_pcb AS Banco, ")
            .AppendLine("    ContaBanco_pcb AS Conta, AtInat_pcb AS StatusPadrao, TipoCobrancaCbc_pcb AS TipoCobranca, CarteiraCbc_pcb AS Carteira, ")
            .AppendLine("    UsrCad_pcb AS UsuarioCadastro, DataCad_pcb AS DataCadasto, CobCompartilhada_pcb AS CobrancaCompartilhada, ")
            .AppendLine("    Config01_pcb AS Configuracao_01, Config02_pcb AS Configuracao_02, Config03_pcb AS Configuracao_03, Config04_pcb AS Configuracao_04, ")
            .AppendLine("    Config05_pcb AS Configuracao_05, Config06_pcb AS Configuracao_06, Config07_pcb AS Configuracao_07, Config08_pcb AS Configuracao_08, ")
            .AppendLine("    GeraArqAux_pcb AS GeraArqAuxComMensagem, ImprimirBoleto_pcb AS ImprimeBoleto, NumMensMbl_pcb AS NumMensagemImpressaPeloBanco, ")
            .AppendLine("    NumMensImpMbl_pcb AS NumMensagemImpressaPeloUAU, EmpAlterRemessa_pcb AS EmpresaEnviadaNoArqDeRemessa, CedenteRemessa_pcb AS CedenteRemessa, ")
            .AppendLine("    Bancos.Nome_banco AS DescricaoBanco, CCorrente.Descri_banco AS DescricaoConta, Agencia_banco, CobrancaPadrao.DescrPadrao_cbp AS DescricaoTipoCobranca,  ")
            .AppendLine("    Empresas.Desc_emp AS DescricaoEmpresa ")
            .AppendLine("FROM   ParametroCobranca ")
            .AppendLine("INNER JOIN Empresas ")
            .AppendLine("    ON  Empresas.Codigo_emp = ParametroCobranca.Empresa_pcb ")
            .AppendLine("INNER JOIN Bancos ")
            .AppendLine("    ON  Bancos.Numero_banco = ParametroCobranca.NumeroBanco_pcb ")
            .AppendLine("INNER JOIN CCorrente ")
            .AppendLine("    ON  CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb ")
            .AppendLine("    AND CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb ")
            .AppendLine("    AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb ")
            ' The left join keeps standards with no matching CobrancaPadrao row, leaving
            ' DescricaoTipoCobranca null. The inner joins above drop standards whose company, bank
            ' or account row is missing.
            .AppendLine("LEFT JOIN CobrancaPadrao")
            .AppendLine("    ON  CobrancaPadrao.Banco_cbp = ParametroCobranca.NumeroBanco_pcb ")
            .AppendLine("    AND CobrancaPadrao.TipoCobranca_cbp = ParametroCobranca.TipoCobrancaCbc_pcb ")

            ' Status 2 means both values 0 and 1, and any other status is matched exactly. Zero or
            ' negative company and bank values add no filter. For example, status 1, empresa 0 and
            ' banco 7 yield WHERE AtInat_pcb = 1 AND NumeroBanco_pcb = 7.
            If status = 2 Then
                .AppendLine("WHERE AtInat_pcb IN (0, 1)")
            Else
                .AppendLine(String.Format("WHERE AtInat_pcb = {0}", status))
            End If

            If empresa > 0 Then
                .AppendLine(String.Format(" AND Empresa_pcb = {0}", empresa))
            End If

            If banco > 0 Then
                .AppendLine(String.Format(" AND NumeroBanco_pcb = {0}", banco))
            End If
        End With

        Try
            _oParametroCobranca.LoadFromSqlRepository(_strSql.ToString)

            Return _oParametroCobranca
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the active Itaú standard for a company and account with TipoCobrancaCbc_pcb 0 and
    ''' Config08_pcb 1. It returns 0 when none exists, otherwise the Num_pcb of the current loaded
    ''' row.
    ''' </summary>
    Public Function BuscaPadraoCobrancaItau400EmpresaEmite(ByVal empresa As Int16, ByVal conta As String) As Integer
        Dim oParametroCobrancaInfo As New ParametroCobranca
        With oParametroCobrancaInfo
            .Where.Empresa_pcb.Value = empresa
            .Where.BancoCbc_pcb.Value = Talledex.Infra.GerEmpresa.enumCodigoBanco.Itau
            .Where.ContaBanco_pcb.Value = conta
            .Where.TipoCobrancaCbc_pcb.Value = 0
            .Where.AtInat_pcb.Value = enumAtInat.Ativo
            .Where.Config08_pcb.Value = 1
            .Query.Load("AND")
            If .DefaultView.EOF = True Then Return 0
            Return .Num_pcb
        End With
    End Function

#Region " Assinando arquivo XML com certificado "

    ''' <summary>
    ''' Reads the whole file and returns it as Base64. File errors are not caught here and reach the
    ''' caller.
    ''' </summary>
    Public Function ConverterCertificadoDigitalBase64(caminho As String) As String
        Return Convert.ToBase64String(System.IO.File.ReadAllBytes(caminho))
    End Function

    ''' <summary>
    ''' Loads the single certificate for the key triple and returns the data of the loaded row.
    ''' </summary>
    Function ObterCertificado(tipo As Integer, empresa As Integer, numCobranca As Integer) As ParametroCobCertificadoInfo
        Using _oParamCobCerti As New ParametroCobCertificado
            _oParamCobCerti.Where.Tipo_pcc.Value = tipo
            _oParamCobCerti.Where.EmprPcb_pcc.Value = empresa
            _oParamCobCerti.Where.NumPcb_pcc.Value = numCobranca
            _oParamCobCerti.Query.Load("AND")

            Return _oParamCobCerti.GetInfoData
        End Using
    End Function

    ''' <summary>
    ''' Upserts every buffered certificate. Each key is looked up first, the certificate is inserted
    ''' when absent and altered when present, and DataCad_pcc is set to now in both cases. The
    ''' buffer is not emptied, so a second call writes the same entries again.
    ''' </summary>
    Sub GravarCertificado()
        For Each certificado In _certificados
            Using _oParamCobCerti As New ParametroCobCertificado
                _oParamCobCerti.Where.Tipo_pcc.Value = certificado.Tipo_pcc
                _oParamCobCerti.Where.EmprPcb_pcc.Value = certificado.EmprPcb_pcc
                _oParamCobCerti.Where.NumPcb_pcc.Value = certificado.NumPcb_pcc
                _oParamCobCerti.Query.Load("AND")
                If _oParamCobCerti.RowCount = 0 Then
                    certificado.DataCad_pcc = Date.Now
                    _oParamCobCerti.Insert(certificado)
                Else
                    certificado.DataCad_pcc = Date.Now
                    _oParamCobCerti.Alter(certificado)
                End If
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Deletes the database row for each buffered key that exists. The buffer itself is left
    ''' unchanged.
    ''' </summary>
    Sub RemoverCertificados()
        For Each certificado In _certificados
            Using _oParamCobCerti As New ParametroCobCertificado
                _oParamCobCerti.Where.Tipo_pcc.Value = certificado.Tipo_pcc
                _oParamCobCerti.Where.EmprPcb_pcc.Value = certificado.EmprPcb_pcc
                _oParamCobCerti.Where.NumPcb_pcc.Value = certificado.NumPcb_pcc
                _oParamCobCerti.Query.Load("AND")
                If _oParamCobCerti.RowCount > 0 Then
                    _oParamCobCerti.Delete(_oParamCobCerti.GetInfoData)
                End If
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Loads every certificate of the company and standard, whatever its type, and stages each
    ''' through AddCertificado. Reloading therefore replaces entries with the same key instead of
    ''' duplicating them, and entries for other standards stay in the buffer.
    ''' </summary>
    Sub CarregarCertificados(empresa As Integer, numPadrCob As Integer)
        Using _oParamCobCerti As New ParametroCobCertificado
            _oParamCobCerti.Where.EmprPcb_pcc.Value = empresa
            _oParamCobCerti.Where.NumPcb_pcc.Value = numPadrCob
            _oParamCobCerti.Query.Load("AND")
            For i As Integer = 0 To _oParamCobCerti.RowCount - 1
                AddCertificado(_oParamCobCerti.GetInfoData())
                ' MoveNext advances to the next row, so the loop must run exactly RowCount times.
                _oParamCobCerti.MoveNext()
            Next
        End Using
    End Sub

#End Region

    ''' <summary>
    ''' Returns every standard flagged to use a digital intermediary, one row for each linked
    ''' IntermediarioDigitalCob record, joined on company and standard number.
    ''' </summary>
    Public Function ConsultarPadraoCobrancaoIntermediarioDigital() As UAUADODB.Recordset
        Dim _strSql As New Text.StringBuilder()
        Dim _oParametroCobranca As New ParametroCobranca

        With _strSql
            .AppendLine("SELECT ParametroCobranca.Empresa_pcb, ParametroCobranca.Num_pcb, IntermediarioDigitalCob.NumIntermediario_idc, ParametroCobranca.NumeroBanco_pcb")
            .AppendLine("FROM ParametroCobranca")
            .AppendLine("INNER JOIN IntermediarioDigitalCob ")
            .AppendLine("    ON ParametroCobranca.Empresa_pcb = IntermediarioDigitalCob.Empresa_pcb ")
            .AppendLine("    AND ParametroCobranca.Num_pcb = IntermediarioDigitalCob.Num_pcb ")
            .AppendLine("WHERE UsarIntermediarioDigital_pcb = 1 ")
        End With

        Try
            Return _oParametroCobranca.LoadSqlRecordset(_strSql.ToString())
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Enum EnumParamObra
        Obra = 1
        Adm = 2
        Avulso = 3
    End Enum
    ''' <summary>
    ''' Dispose only suppresses finalization, and the certificate buffer is not cleared.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Stores a company's certificate file as Base64, replacing any existing one. If the file
    ''' cannot be read, the method returns without writing anything and without raising an error.
    ''' </summary>
    Public Sub GravarCertificadoDigitalBD(numEmpresa As Int32, caminhoCertificado As String)
        Dim _strSql As New Text.StringBuilder
        Dim _oParamCob As New ParametroCobranca
        Dim _certificadoBase64 As Object = ""

        Try
            Try
                _certificadoBase64 = ConverterCertificadoDigitalBase64(caminhoCertificado)
            Catch ex As Exception
                Exit Sub
            End Try

            _strSql.AppendLine(String.Format("SELECT * FROM EmpresaCertificado WHERE Empresa_Ec = {0}", numEmpresa))

            ' An existing row for the company decides between UPDATE and INSERT, and the same
            ' builder is cleared and reused for the second statement.
            If _oParamCob.LoadSqlRecordset(_strSql.ToString).RecordCount > 0 Then
                _strSql.Clear().AppendLine("UPDATE EmpresaCertificado")
                _strSql.AppendLine(String.Format("SET CertificadoBase64_ec = '{0}'", _certificadoBase64))
                _strSql.AppendLine(String.Format("WHERE Empresa_ec = {0}", numEmpresa))
            Else
                _strSql.Clear().AppendLine("INSERT INTO EmpresaCertificado")
                ' The INSERT lists no columns, so the values are matched by position: the company
                ' number first, then the Base64 text.
                _strSql.AppendLine(String.Format("VALUES ({0}, '{1}')", numEmpresa, _certificadoBase64))
            End If

            _oParamCob.ExecuteSql(_strSql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every EmpresaCertificado row for the company. A company with no row simply affects
    ''' nothing.
    ''' </summary>
    Public Sub RemoverCertificadoDigitalBD(numEmpresa As Int32)
        Dim _strSql As New Text.StringBuilder
        Dim _oParamCob As New ParametroCobranca

        Try
            _strSql.AppendLine("DELETE FROM EmpresaCertificado")
            _strSql.AppendLine(String.Format("WHERE Empresa_ec = {0}", numEmpresa))

            _oParamCob.ExecuteSql(_strSql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
