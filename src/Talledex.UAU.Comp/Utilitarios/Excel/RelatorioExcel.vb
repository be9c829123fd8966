' Exports the result of a SQL query to an Excel file. RetornarDataSetConsulta runs the query and
' loads it into a DataSet. The obsolete XLS path turns that DataSet's XML into a file with an
' embedded XSLT. The XLSX path reads the recordset, uses the field names as headers and passes
' both to ArquivoExcel, falling back to ArquivoExcel's own query-based export when a message comes
' back.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Xml
Imports System.Xml.Xsl
Imports System.Xml.XPath

Namespace Utilitarios.Excel
<ComClass()> _
Public Class RelatorioExcel

    Public Function RetornarDataSetConsulta(ByVal consultaSQL As String) As DataSet

        Try
            Dim sqlEntity As New DAL.SqlClientEntity
            Dim ds As New DataSet

            ' The query result becomes a DataSet table named Planilha1.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, sqlEntity.LoadSqlRecordset(consultaSQL), "Planilha1")

            Return ds

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria um arquivo do excel pelo XLS utilizando uma consulta SQL
    ''' </summary>
    <Obsolete>
    Public Sub CriarArquivoExcelXLSPorConsulta(ByVal consultaSQL As String, ByVal caminhoArquivo As String)
        Dim doc As XmlDataDocument
        Dim xsltorg As XslCompiledTransform
        Dim xrdr As XmlTextReader
        Dim sw As StreamWriter
        Dim msm As MemoryStream

        doc = New XmlDataDocument(RetornarDataSetConsulta(consultaSQL))

        Dim bt As Byte()
        ' The XSLT comes from the RecursosExcel resource as text. It is encoded to UTF-8 and read
        ' through a memory stream so XslCompiledTransform can load it.
        bt = System.Text.Encoding.UTF8.GetBytes(RecursosExcel.XsltExcel)
        msm = New MemoryStream(bt)
        Dim st As New StreamReader(msm)

        xrdr = New XmlTextReader(st)

        xsltorg = New XslCompiledTransform
        xsltorg.Load(xrdr)

        sw = New StreamWriter(caminhoArquivo)
        ' Finally closes the writer even when the transform throws, so the output file is
        ' released.
        Try
            xsltorg.Transform(doc, Nothing, sw)
        Finally
            sw.Close()
        End Try
    End Sub

    Public Function CriarArquivoExcelXLSxPorConsulta(ByVal consultaSQL As String, ByVal caminhoArquivo As String) As ResultadoExecucao

        Try

            Dim resul As New ResultadoExecucao
            Dim sqlEntity As New DAL.SqlClientEntity
            Dim recset As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim cls As New ArquivoExcel
            Dim cabecalhos As New List(Of String)

            recset = sqlEntity.LoadSqlRecordset(consultaSQL)

            ' With no rows, no headers are built and the default ResultadoExecucao goes straight
            ' to the success check below.
            If Not recset.EOF Then

                For t As Integer = 0 To recset.Fields.Count - 1
                    cabecalhos.Add(recset.Fields(t).Name)
                Next

                ' Headers are the recordset field names in order, joined with semicolons; for
                ' example, fields Id and Nome give "Id;Nome".
                resul = cls.GerarPlanilhaExcelPreenchida(Join(cabecalhos.ToArray, ";"), recset, caminhoArquivo)
            End If


            ' Any non-blank message counts as failure.
            resul.Sucesso = (resul.Mensagem.Trim() = "")

            If Not resul.Sucesso Then
                ' On failure, the same query and path are exported through ArquivoExcel's
                ' three-argument overload, and success is set once that call returns without
                ' throwing.
                cls.CriarArquivoExcelXLSxPorConsulta(consultaSQL, caminhoArquivo, True)
                resul.Sucesso = True
            End If

            Return resul
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
End Namespace
