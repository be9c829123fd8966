' Reads a sale proposal's installments to split its provision into short-term and long-term
' totals, and checks whether the proposal has a NumPcb_pven value. It also holds a dictionary of
' updated dates shared by this class's instance methods. InserirDatasAtualizadas must run before
' BuscarDatasAtualizadas can return any data, and LimparDatasAtualizadas resets the dictionary. A
' general configuration flag controls whether proposal dates are updated.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Text
Imports UAU.Interfaces.Repositorio.Comp
Imports UAU.Interfaces.Repositorio
Imports System.Data.SqlClient
Imports UAUADODB

Imports Talledex.UAU.Pessoas.Services
Imports UAU.Administracao
Imports UAU.Interfaces.Infra
Imports UAU.Interfaces.Repositorio.Administracao
Imports Talledex.UAU.Pessoas.Interfaces.Repositorios

Partial Public Class GerPropostaVenda

#Region "VARIÁVEIS PRIVADAS"

#End Region

#Region "MÉTODOS PÚBLICOS"

#Region "CalculaValorProvisaoProposta"
    Public Sub CalculaValorProvisaoProposta(numProposta As Long, dtDtProposta As Date, ByRef dblValProvCP As Double?, ByRef dblValProvLP As Double?)
        Dim strSql As String
        Dim objPropostaVenda As New Talledex.UAU.Repositorio.PropostaVenda
        Dim rst As New Recordset

        Try
            ' DATEDIFF(MONTH) counts month boundaries and ignores the day. For a proposal dated in
            ' January 2024, an installment in January 2025 gives 12 and counts as short term,
            ' while one in February 2025 gives 13 and counts as long term.
            strSql = " SELECT      NumProp_ppar,      SUM(CASE              When DATEDIFF(MONTH, " & MetodosGerais.FormatarDataBD(dtDtProposta, False) & ", Data_ppar) <= 12              THEN Valor_ppar ELSE 0 END) AS ValorCurtoPrazo,      SUM(CASE              WHEN DATEDIFF(MONTH, " & MetodosGerais.FormatarDataBD(dtDtProposta, False) & ", Data_ppar) > 12              THEN Valor_ppar ELSE 0 END) AS ValorLongoPrazo  FROM PropostaParcela  WHERE NumProp_ppar = " & CStr(numProposta) & " GROUP BY NumProp_ppar "

            rst = objPropostaVenda.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

            ' A proposal with no installment rows returns no group, so both totals are set to zero
            ' rather than left unchanged.
            If rst.EOF OrElse rst.BOF Then
                dblValProvCP = 0
                dblValProvLP = 0
            Else
                dblValProvCP = MetodosGerais.Dbl(rst.Fields("ValorCurtoPrazo").Value)
                dblValProvLP = MetodosGerais.Dbl(rst.Fields("ValorLongoPrazo").Value)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ValidarPadraoProposta"
    Public Function ValidarPadraoProposta(numProposta As Double) As Boolean
        Dim objPropostaVenda As New Talledex.UAU.Repositorio.PropostaVenda
        Dim rst As New Recordset
        Dim sbSql As New StringBuilder

        Try
            With sbSql
                .AppendLine("SELECT PropostaVenda.NumPcb_pven FROM PropostaVenda")
                .AppendLine(String.Format("WHERE PropostaVenda.NumProp_pven = {0}", numProposta))
            End With

            rst = objPropostaVenda.LoadSqlRecordset(sbSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            ' The result is False when the proposal is missing or its NumPcb_pven is null, and
            ' True only when that column holds a value.
            If rst.EOF OrElse rst.BOF Then
                Return False
            End If

            If IsDBNull(rst.Fields("NumPcb_pven").Value) Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "InserirDatasAtualizadas"
    Public Sub InserirDatasAtualizadas(dicionarioDatas As Dictionary(Of String, String))
        DatasAtualizadas = New Dictionary(Of String, String)
        ' Only the reference is kept, so later changes the caller makes to its dictionary show up
        ' here.
        DatasAtualizadas = dicionarioDatas
    End Sub
#End Region

#Region "BuscarDicionarioDatasAtualizadas"
    Public Function BuscarDicionarioDatasAtualizadas() As Dictionary(Of String, String)
        Return DatasAtualizadas
    End Function
#End Region

#Region "BuscarDatasAtualizadas"
    Public Function BuscarDatasAtualizadas(ByRef blnCorrigiuDatas As Boolean) As Recordset
        Dim rst As New Recordset
        Dim Table As New DataTable("DtPropDatasAtualizadas")

        If DatasAtualizadas IsNot Nothing AndAlso DatasAtualizadas.Count > 0 Then
            For i As Integer = 0 To DatasAtualizadas.Count - 1
                Table.Columns.Add(DatasAtualizadas.Keys(i), Type.GetType("System.String"))
            Next
            Table.Rows.Add(DatasAtualizadas.Values.ToArray)
        End If

        ' A row exists only when the dictionary had entries. Otherwise the flag is left as the
        ' caller passed it, and an empty recordset is returned.
        If Table IsNot Nothing AndAlso Table.DefaultView.Count > 0 Then
            blnCorrigiuDatas = True
            rst = MetodosGerais.ConverterDataTableToRecordset(Table, -1)
        End If

        Return rst
    End Function
#End Region

#Region "LimparDatasAtualizadas"
    Public Sub LimparDatasAtualizadas()
        ' After this, BuscarDicionarioDatasAtualizadas returns Nothing and BuscarDatasAtualizadas
        ' returns an empty recordset.
        DatasAtualizadas = Nothing
    End Sub
#End Region

#Region "NaoAtualizarDataProposta"
    Public Function NaoAtualizarDataProposta() As Boolean
        Dim objConfigUAU As New Talledex.UAU.Comp.GerConfiguracoesUAU
        ' The stored value is upper-cased first, so any casing of "sim" returns True.
        If objConfigUAU.ConsultarConfigGerais("ConfGeral", "WNaoAtualizaDtProp", "-1").ToString.ToUpper.Equals("SIM") Then
            Return True
        End If
        Return False
    End Function
#End Region
#End Region

End Class
