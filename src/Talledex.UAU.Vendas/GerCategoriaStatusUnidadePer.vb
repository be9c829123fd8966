' Reads and maintains the CategoriaStatusUnidadePer table and the data that refers to it. Each
' method builds its own SQL text in a StringBuilder and hands it to a new repository model. The
' query methods return the loaded model (CategoriaStatusUnidadePer, UnidadePer or
' HistStatusPerson) rather than a list, so callers read the rows from that object. The usage check
' instead walks recordsets and returns a text report. No state is kept between calls, because
' every method creates its own model, so the methods may be called in any order.
Imports System.Text
Imports System.Windows.Forms
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass exposes the public methods to COM clients as well as to .NET callers.
''' </summary>
<ComClass()>
Public Class GerCategoriaStatusUnidadePer

#Region "Métodos Públicos"

    ''' <summary>
    ''' statusCategoria chooses the filter on AtInat_csup. A value of 0 or 1 filters on that exact
    ''' value, and any value above 1 keeps rows with 0 or 1. A negative value adds no WHERE at all,
    ''' so every row is returned. For example, 2 yields SELECT * FROM CategoriaStatusUnidadePer
    ''' WHERE AtInat_csup IN (0,1)  ORDER BY Num_csup.
    ''' </summary>
    Public Function ConsultarCategoriaStatusUnidadePer(ByVal statusCategoria As Integer) As CategoriaStatusUnidadePer

        Dim lCategoriaStatusUnidadePerModel As New CategoriaStatusUnidadePer
        Dim sSql As New StringBuilder

        sSql.AppendFormat("SELECT * FROM CategoriaStatusUnidadePer ")

        If statusCategoria > 1 Then
            sSql.AppendFormat("WHERE AtInat_csup IN (0,1) ")
        End If

        If statusCategoria = 0 Or statusCategoria = 1 Then
            sSql.AppendFormat("WHERE AtInat_csup = {0}", statusCategoria)
        End If

        ' The two branches above never both apply, so at most one WHERE is written. The leading
        ' space keeps ORDER BY apart from it.
        sSql.AppendFormat(" ORDER BY Num_csup")

        lCategoriaStatusUnidadePerModel.LoadFromSqlRepository(sSql.ToString)

        Return lCategoriaStatusUnidadePerModel

    End Function

    ''' <summary>
    ''' Loads the category rows whose Num_csup equals codigoUnidade, compared as a quoted text
    ''' literal.
    ''' </summary>
    Public Function ConsultarUnidades(ByVal codigoUnidade As String) As CategoriaStatusUnidadePer

        Dim lCategoriaStatusUnidadePerModel As New CategoriaStatusUnidadePer
        Dim sSql As New StringBuilder

        sSql.AppendFormat("SELECT * FROM CategoriaStatusUnidadePer  ")
        ' Each single quote is doubled so that a quote in codigoUnidade stays inside the literal
        ' instead of ending it; for example, O'X becomes 'O''X'.
        sSql.AppendFormat("WHERE Num_csup = '{0}'", Replace(codigoUnidade, "'", "''"))

        lCategoriaStatusUnidadePerModel.LoadFromSqlRepository(sSql.ToString)

        Return lCategoriaStatusUnidadePerModel

    End Function

    ''' <summary>
    ''' Loads the units assigned to category codigoCategoria, with company and product descriptions.
    ''' The joins are inner, so units whose company or product row is missing are dropped.
    ''' </summary>
    Public Function ConsultarUnidadePersonalizacao(ByVal codigoCategoria As Integer) As UnidadePer

        Dim lUnidadePer As New UnidadePer
        Dim sSql As New StringBuilder

        sSql.AppendFormat("  SELECT UnidadePer.Empresa_unid, Empresas.Desc_emp, UnidadePer.Prod_unid, PrdSrv.Descricao_psc, UnidadePer.NumPer_unid, UnidadePer.Identificador_unid, UnidadePer.NumCategStatus_unid ")
        sSql.AppendFormat("  FROM   dbo.UnidadePer ")
        sSql.AppendFormat("  INNER JOIN dbo.Empresas ")
        sSql.AppendFormat("     ON  UnidadePer.Empresa_unid = Empresas.Codigo_emp ")
        sSql.AppendFormat("  INNER JOIN dbo.PrdSrv ")
        sSql.AppendFormat("     ON  UnidadePer.Prod_unid = PrdSrv.NumProd_psc ")
        sSql.AppendFormat("  WHERE  UnidadePer.NumCategStatus_unid = {0}", codigoCategoria)
        sSql.AppendFormat("  ORDER BY UnidadePer.NumCategStatus_unid ")

        lUnidadePer.LoadFromSqlRepository(sSql.ToString)

        Return lUnidadePer

    End Function

    ''' <summary>
    ''' Loads the status history of the category, taking the unit identifier from UnidadePer matched
    ''' on company, product and Per number. Every join is inner, so a history row appears only when
    ''' its unit, product, company and category rows all exist.
    ''' </summary>
    Public Function ConsultarHistotricoStatusPersonalizacao(ByVal codigoCategoria As Integer) As HistStatusPerson

        Dim lHistStatusPersonModel As New HistStatusPerson
        Dim sSql As New StringBuilder

        sSql.AppendFormat(" SELECT HistStatusPerson.Empresa_hst, Empresas.Desc_emp, HistStatusPerson.NumProd_hst, PrdSrv.Descricao_psc, HistStatusPerson.NumPer_hst, UnidadePer.Identificador_unid, HistStatusPerson.NumCategStatus_hst ")
        sSql.AppendFormat(" FROM dbo.HistStatusPerson ")

        sSql.AppendFormat(" INNER JOIN UnidadePer  ")
        sSql.AppendFormat("    ON  HistStatusPerson.Empresa_hst = UnidadePer.Empresa_unid ")
        sSql.AppendFormat("  AND   HistStatusPerson.NumProd_hst = UnidadePer.Prod_unid ")
        sSql.AppendFormat("  AND   HistStatusPerson.NumPer_hst  = UnidadePer.NumPer_unid ")

        sSql.AppendFormat(" INNER JOIN PrdSrv  ")
        sSql.AppendFormat("    ON  HistStatusPerson.NumProd_hst = PrdSrv.NumProd_psc ")

        sSql.AppendFormat(" INNER JOIN Empresas ")
        sSql.AppendFormat("    ON  Empresas.Codigo_emp = HistStatusPerson.Empresa_hst ")

        sSql.AppendFormat(" INNER JOIN dbo.CategoriaStatusUnidadePer ")
        sSql.AppendFormat("    ON  HistStatusPerson.NumCategStatus_hst = CategoriaStatusUnidadePer.Num_csup ")

        sSql.AppendFormat(" WHERE  HistStatusPerson.NumCategStatus_hst = {0}", codigoCategoria)
        sSql.AppendFormat(" ORDER BY UnidadePer.NumCategStatus_unid ")

        lHistStatusPersonModel.LoadFromSqlRepository(sSql.ToString)

        Return lHistStatusPersonModel

    End Function

    ''' <summary>
    ''' Reports where the category is set as a company default for WPCategStatusPerson. For each
    ''' ConfigEmpresas row whose Valor_cfg equals the code, it looks up the company name and appends
    ''' a three-line block. An empty string means no company uses it.
    ''' </summary>
    Public Function CategoriaStatusUnidadePerFoiUtilizada(ByVal codigoCategoria As Integer) As String

        Dim lCategoriaStatusUnidadePerModel As New CategoriaStatusUnidadePer
        Dim lRecordSetEmpresas As New UAUrecordset
        Dim lRecordSetConfEmpresa As New UAUrecordset
        Dim sSql As New StringBuilder

        Dim stringConfiguracao As String = ""

        lCategoriaStatusUnidadePerModel = New CategoriaStatusUnidadePer
        sSql = New StringBuilder

        sSql.Clear()
        sSql.AppendFormat(" SELECT * FROM ConfigEmpresas AS ce")
        sSql.AppendFormat(" Where ce.Configuracao_cfg = 'WPCategStatusPerson'")
        ' Valor_cfg is compared as text, so the integer code is quoted.
        sSql.AppendFormat(" AND ce.Valor_cfg = '{0}'", codigoCategoria)

        lRecordSetConfEmpresa = lCategoriaStatusUnidadePerModel.LoadSqlRecordset(sSql.ToString())

        If Not lRecordSetConfEmpresa.EOF Then

            Do While Not lRecordSetConfEmpresa.EOF
                sSql.Clear()
                sSql.AppendFormat("SELECT * FROM Empresas AS e WHERE e.Codigo_emp = " & lRecordSetConfEmpresa.Fields("CodEmp_cfg").Value)
                lRecordSetEmpresas = lCategoriaStatusUnidadePerModel.LoadSqlRecordset(sSql.ToString())
                stringConfiguracao &= "Configuração padrão da empresa: " & lRecordSetConfEmpresa.Fields("CodEmp_cfg").Value & " - " & lRecordSetEmpresas.Fields("Desc_emp").Value & vbNewLine
                stringConfiguracao &= "     Configuração: Categoria do status da personalização ao cancelar venda." & vbNewLine
                stringConfiguracao &= "-------------------------------------------------------------------------------------------------------" & vbNewLine
                ' Advancing the recordset here is what ends the loop after the last configuration
                ' row.
                lRecordSetConfEmpresa.MoveNext()

            Loop

        End If

        If stringConfiguracao <> "" Then
            Return stringConfiguracao
        Else
            Return ""
        End If


    End Function

    ''' <summary>
    ''' The model's Insert receives the whole info object. The Catch only rethrows, so the original
    ''' exception and stack trace reach the caller.
    ''' </summary>
    Public Sub GravarCategoriaStatusUnidadePer(ByVal info As CategoriaStatusUnidadePerInfo)

        Try

            Dim lcategoriaStatusUnidadePerModel As New CategoriaStatusUnidadePer

            lcategoriaStatusUnidadePerModel.Insert(info)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' The code is matched against Num_csup as a quoted literal with single quotes doubled, as in
    ''' ConsultarUnidades.
    ''' </summary>
    Public Sub ExcluirCategoriaStatusUnidadePer(ByVal codigoCategoria As String)

        Try

            Dim lCategoriaStatusUnidadePerModel As New CategoriaStatusUnidadePer
            Dim sSql As New StringBuilder
            sSql.AppendFormat("DELETE FROM CategoriaStatusUnidadePer WHERE Num_csup = '{0}'", Replace(codigoCategoria, "'", "''"))
            lCategoriaStatusUnidadePerModel.ExecuteSql(sSql.ToString)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Sub AlterarCategoriaStatusUnidadePer(ByVal info As CategoriaStatusUnidadePerInfo)

        Try

            Dim lCategoriaStatusUnidadePerModel As New CategoriaStatusUnidadePer
            lCategoriaStatusUnidadePerModel.Alter(info)

        Catch ex As Exception

            Throw

        End Try

    End Sub

#End Region

End Class
