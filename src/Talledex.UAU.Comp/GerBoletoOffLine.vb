' Builds two temporary SQL Server views over boleto receipt records filtered by a date, and reads
' each back as a list of objects from the ReimpressaoBoletoOffline XML classes. The Criar methods
' drop any existing view and then run CREATE VIEW with the date embedded in the text. The Buscar
' methods select from those views, so a view must be created before its read method runs. A
' SqlClientEntity and a wsGeral proxy are held in shared fields and created lazily, but the
' methods shown each use their own new SqlClientEntity. Every error is rethrown unchanged.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports Talledex.UAU.Comp.ClassesXML.ReimpressaoBoletoOffline
<ComClass()>
Partial Public Class GerBoletoOffLine
    Implements IDisposable

    ''' <summary>
    ''' Shared backing fields, so one instance of each serves every GerBoletoOffLine object once
    ''' created by its property.
    ''' </summary>
    Private Shared SQLExecutarValue As SqlClientEntity
    Private Shared ServicoGeralValue As UauWebSITE_wsGeral.wsGeral
    Private disposedValue As Boolean

    Public Sub New()
    End Sub

    Protected Shared ReadOnly Property SQLExecutar As SqlClientEntity
        Get
            If SQLExecutarValue Is Nothing Then
                SQLExecutarValue = New SqlClientEntity
            End If
            Return SQLExecutarValue
        End Get
    End Property

    ''' <summary>
    ''' Creates the proxy on first use and sets its Url; later calls return that same proxy.
    ''' </summary>
    Protected Shared ReadOnly Property ServicoGeral As UauWebSITE_wsGeral.wsGeral
        Get
            If ServicoGeralValue Is Nothing Then
                ServicoGeralValue = New UauWebSITE_wsGeral.wsGeral
                Dim Configuracoes As New GerConfiguracoesUAU
                ' This call runs before Url is assigned, so it goes to the proxy's default
                ' address; the config value ConfGeral/WCodigoEmpresaTalledex is passed with "-1"
                ' as the fallback.
                Dim UrlServico As String = ServicoGeralValue.RetornaUrlVersaoUAUWebSite(Configuracoes.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", CStr(-1)))
                ServicoGeralValue.Url = UrlServico.Replace(UrlServico.Split("/"c).Last, "WebServices/wsGeral.asmx")
            End If
            Return ServicoGeralValue
        End Get
    End Property

#Region "Excluir Itens das Tabelas (FUNCTIONS)"

    ''' <summary>
    ''' Reads VwRecebAutoTempNovo, which must already exist through CriarViewRecebAutoTempNovo;
    ''' otherwise the query fails and the exception is rethrown. An empty view yields an empty list,
    ''' and rows arrive in whatever order the view returns them, since no ORDER BY is used.
    ''' </summary>
    Private Function BuscarDadosRecebAutoTempNovo() As List(Of RecebAutoXML)
        Dim Query As New StringBuilder
        Dim Rst As New Recordset
        Dim RecebAutoXML As New RecebAutoXML
        Dim Lista As New List(Of RecebAutoXML)
        Dim Servico As New SqlClientEntity

        Try
            Query.Append("SELECT * FROM dbo.VwRecebAutoTempNovo ")

            Servico.QuerySource = Query.ToString
            Rst = Servico.LoadSqlRecordset(Query.ToString, Nothing, CommandTypeEnum.adCmdText)

            Do Until Rst.EOF
                ' A new object for each row keeps the list entries distinct; the instance created
                ' in the declaration is never added.
                RecebAutoXML = New RecebAutoXML
                RecebAutoXML.SeuNumero = Rst.Fields("SeuNum_Rea").Value
                RecebAutoXML.Banco = Rst.Fields("Banco_Rea").Value
                RecebAutoXML.NumeroParcPrc = Rst.Fields("NumParcPrc_Rea").Value
                RecebAutoXML.TipoPrc = Rst.Fields("TipoPrc_Rea").Value
                RecebAutoXML.NumeroParcGeralPrc = Rst.Fields("NumParcGerPrc_Rea").Value
                RecebAutoXML.Empresa = Rst.Fields("Empresa_rea").Value
                RecebAutoXML.ObraPrc = Rst.Fields("ObraPrc_Rea").Value
                RecebAutoXML.NumeroVendaPrc = Rst.Fields("NumVendPrc_Rea").Value
                Lista.Add(RecebAutoXML)
                Rst.MoveNext()
            Loop

            Return Lista

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Same mapping as BuscarDadosRecebAutoTempNovo, but over VwRecebAutoTempExcluir, which
    ''' CriarViewRecebAutoTempExcluir must have created first.
    ''' </summary>
    Private Function BuscarDadosRecebAutoTempExcluir() As List(Of RecebAutoConfirmadoXML)

        Dim Query As New StringBuilder
        Dim Rst As New Recordset
        Dim RecebAutoConfirmadoXML As RecebAutoConfirmadoXML
        Dim Lista As New List(Of RecebAutoConfirmadoXML)
        Dim Servico As New SqlClientEntity

        Try
            Query.Append("SELECT * FROM dbo.VwRecebAutoTempExcluir")

            Servico.QuerySource = Query.ToString
            Rst = Servico.LoadSqlRecordset(Query.ToString, Nothing, CommandTypeEnum.adCmdText)

            Do Until Rst.EOF
                RecebAutoConfirmadoXML = New RecebAutoConfirmadoXML
                RecebAutoConfirmadoXML.SeuNumero = Rst.Fields("SeuNum_Rea").Value
                RecebAutoConfirmadoXML.Banco = Rst.Fields("Banco_Rea").Value
                RecebAutoConfirmadoXML.NumeroParcPrc = Rst.Fields("NumParcPrc_Rea").Value
                RecebAutoConfirmadoXML.TipoPrc = Rst.Fields("TipoPrc_Rea").Value
                RecebAutoConfirmadoXML.NumeroParcGeralPrc = Rst.Fields("NumParcGerPrc_Rea").Value
                RecebAutoConfirmadoXML.Empresa = Rst.Fields("Empresa_rea").Value
                RecebAutoConfirmadoXML.ObraPrc = Rst.Fields("ObraPrc_Rea").Value
                RecebAutoConfirmadoXML.NumeroVendaPrc = Rst.Fields("NumVendPrc_Rea").Value
                Lista.Add(RecebAutoConfirmadoXML)
                Rst.MoveNext()
            Loop

            Return Lista

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Rebuilds VwRecebAutoTempNovo so it lists receipts whose boleto was changed or generated on
    ''' or after DataExportacao, joined to their sale.
    ''' </summary>
    Private Sub CriarViewRecebAutoTempNovo(DataExportacao As String)
        Dim Query As New StringBuilder
        Dim Servico As New SqlClientEntity

        Try
            ' CREATE VIEW fails if the view already exists, so any previous one is dropped first.
            ExcluirViewRecebAutoTempNovo()
            With Query

                .Append("CREATE VIEW [dbo].[VwRecebAutoTempNovo] AS ")
                .Append("( ")
                .Append("SELECT SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_Rea, ObraPrc_Rea, NumVendPrc_Rea ")
                .Append("FROM RecebAuto ")
                .Append("INNER JOIN Boleto ")
                .Append("ON SeuNum_Bol = RecebAuto.SeuNum_Rea ")
                .Append("AND Boleto.Banco_Bol = RecebAuto.Banco_Rea ")
                .Append("INNER JOIN Vendas ")
                .Append("ON Empresa_rea = Empresa_ven ")
                .Append("AND ObraPrc_Rea = Obra_Ven ")
                .Append("AND NumVendPrc_Rea = Num_Ven ")
                ' Single quotes in the date are doubled so the literal stays closed, e.g. ab'c is
                ' written as 'ab''c'; SQL Server converts the string for the comparison, so it
                ' must be in a format the server can parse.
                .Append("WHERE (Boleto.DataAlt_Bol >= '" & Replace(DataExportacao, "'", "''") & "' ")
                .Append("OR Boleto.DataGera_Bol >= '" & Replace(DataExportacao, "'", "''") & "') ")
                ' The two date tests are grouped in parentheses so this sale-type filter applies
                ' to both; sales of types 1 and 5 are left out.
                .Append("AND TipoVenda_ven NOT IN (1,5)")
                .Append(")")

                Servico.ExecuteSql(.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            End With

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds VwRecebAutoTempExcluir from RecebAutoConfirmado, keeping the rows whose exclusion
    ''' date is on or after DataExportacao, with the same quoting as the other view.
    ''' </summary>
    Private Sub CriarViewRecebAutoTempExcluir(DataExportacao As String)
        Dim Query As New StringBuilder
        Dim Servico As New SqlClientEntity

        Try
            ExcluirViewRecebAutoTempExcluir()
            With Query

                .Append("CREATE VIEW [dbo].[VwRecebAutoTempExcluir] AS ")
                .Append("( ")
                .Append("SELECT SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea ")
                .Append("FROM RecebAutoConfirmado ")
                .Append("WHERE DataExclusao_Rea >= '" & Replace(DataExportacao, "'", "''") & "' ")
                .Append(")")

                Servico.ExecuteSql(.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            End With

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' The WHERE clause makes the SELECT return no rows when the view is absent, so EOF means there
    ''' is nothing to drop.
    ''' </summary>
    Private Sub ExcluirViewRecebAutoTempNovo()
        Dim Query As New StringBuilder
        Dim Servico As New SqlClientEntity
        Dim Rst As New Recordset

        Query.Append(" SELECT OBJECT_ID (N'[dbo].[VwRecebAutoTempNovo]') WHERE OBJECT_ID (N'[dbo].[VwRecebAutoTempNovo]') IS NOT NULL")
        Servico.QuerySource = Query.ToString
        Rst = Servico.LoadSqlRecordset(Query.ToString, Nothing, CommandTypeEnum.adCmdText)

        ' A returned row means the view exists and can be dropped without error.
        If Not Rst.EOF Then
            Query.Clear()
            Query.Append("DROP VIEW [dbo].[VwRecebAutoTempNovo]")
            Servico.ExecuteSql(Query.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
        End If
    End Sub

    ''' <summary>
    ''' Same existence check and drop as ExcluirViewRecebAutoTempNovo, for VwRecebAutoTempExcluir.
    ''' </summary>
    Private Sub ExcluirViewRecebAutoTempExcluir()
        Dim Query As New StringBuilder
        Dim Servico As New SqlClientEntity
        Dim Rst As New Recordset

        Query.Append(" SELECT OBJECT_ID (N'[dbo].[VwRecebAutoTempExcluir]') WHERE OBJECT_ID (N'[dbo].[VwRecebAutoTempExcluir]') IS NOT NULL")
        Servico.QuerySource = Query.ToString
        Rst = Servico.LoadSqlRecordset(Query.ToString, Nothing, CommandTypeEnum.adCmdText)

        If Not Rst.EOF Then
            Query.Clear()
            Query.Append("DROP VIEW [dbo].[VwRecebAutoTempExcluir]")
            Servico.ExecuteSql(Query.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
        End If
    End Sub

#End Region

End Class
