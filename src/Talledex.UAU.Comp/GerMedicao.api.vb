Imports System.Collections.Specialized

Partial Public Class GerMedicao

    ''' <summary>
    ''' How many measurements of the contract are marked as its last one (Ultima_med = 1): 0 when
    ''' none is, so the contract has not had its last measurement.
    ''' </summary>
    Public Function VerificarSeUltimaMedicaoContrato(ByVal empresa As Short, ByVal contrato As Integer) As Integer
        Dim objMedicoes As New Medicoes
        With objMedicoes.Where
            .Empresa_med.Value = empresa
            .Contrato_med.Value = contrato
            .Ultima_med.Value = 1
        End With
        objMedicoes.Query.AddResultColumn(Medicoes.ColumnNames.Cod_med)
        objMedicoes.Query.Load("AND")
        Return objMedicoes.RowCount
    End Function

    ''' <summary>
    ''' The highest number of the open measurements (Status_med 0) of the contract; 0 when it has none.
    ''' </summary>
    Public Function RetornarMaiorMedicaoAbertaPorContrato(ByVal empresa As Integer, ByVal contrato As Integer) As Integer
        Dim params As New ListDictionary
        params.Add(Medicoes.Parameters.Empresa_med, empresa)
        params.Add(Medicoes.Parameters.Contrato_med, contrato)
        params.Add(Medicoes.Parameters.Status_med, 0)
        Dim rs As UAUADODB.Recordset = New Medicoes().LoadSqlRecordset("SELECT MAX(Cod_med) AS Cod_med FROM Medicoes " &
                                                                        "WHERE Empresa_med = @Empresa_med AND Contrato_med = @Contrato_med AND Status_med = @Status_med", params)
        If rs.EOF OrElse IsDBNull(rs.Fields("Cod_med").Value) Then Return 0
        Return CInt(rs.Fields("Cod_med").Value)
    End Function

    ''' <summary>
    ''' True when the services of the follow-ups of the contract (codAcomp, their Cod_aec) carry
    ''' at most one fiscal service code (NumCsf_comp of their composition), so that one measurement
    ''' with a single service code (CodServicoNFSe_med) can take them all; services without a code
    ''' are not counted.
    ''' </summary>
    Public Function VerificarUnicidadeCSFPorAcompContrato(ByVal empresa As Integer, ByVal contrato As Integer, ByVal codAcomp As List(Of String)) As Boolean
        Dim params As New ListDictionary
        Dim codigos As New List(Of Integer)
        For Each cod As String In codAcomp
            If Not String.IsNullOrWhiteSpace(cod) Then codigos.Add(CInt(cod.Trim()))
        Next
        If codigos.Count = 0 Then Return True
        params.Add(AcompExecContrato.Parameters.Empresa_aec, empresa)
        params.Add(AcompExecContrato.Parameters.Contrato_aec, contrato)
        Dim rs As UAUADODB.Recordset = New AcompExecContrato().LoadSqlRecordset("SELECT COUNT(DISTINCT Composicoes.NumCsf_comp) AS QtdeCsf FROM AcompExecContrato " &
                                                                                 "INNER JOIN Composicoes ON Composicoes.Cod_comp = AcompExecContrato.Serv_aec " &
                                                                                 "WHERE AcompExecContrato.Empresa_aec = @Empresa_aec AND AcompExecContrato.Contrato_aec = @Contrato_aec AND " &
                                                                                 MetodosGerais.CondicaoEmLista("AcompExecContrato.Cod_aec", "Cod_aec", codigos, SqlDbType.Int, 0, params) &
                                                                                 " AND COALESCE(Composicoes.NumCsf_comp, 0) > 0", params)
        Return rs.EOF OrElse CInt(rs.Fields("QtdeCsf").Value) <= 1
    End Function

End Class
