' Manages note series records in the SeriesValidasNF table: looking them up, inserting, altering,
' deleting and validating codes. It also checks whether a series already appears in entry notes,
' output notes, electronic manifests or a company's fiscal settings. Most lookups build SQL text
' with StringBuilder, doubling single quotes in the series code, then pass it to a repository
' object's LoadFromSqlRepository and read RowCount or DefaultView. CriarSerieValidaNF calls
' ExisteSerieCadastrada first, so it inserts a code only when no row for it exists.
' BuscarOuCriarModeloPadrao looks up a model through GerModelos and inserts one when the lookup
' finds none.
Imports System.Text
Imports System.Collections.Generic
Imports System.Globalization
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio


''' <summary>
''' ComClass exposes the public members to COM clients; the class holds no fields, so each call
''' builds its own repository objects.
''' </summary>
<ComClass()>
Public Class GerSeries

    ''' <summary>
    ''' Loads every column of the rows whose Serie_sv equals the code; an unknown code gives a
    ''' repository with no rows. Quotes are doubled, so O'X is sent as 'O''X'.
    ''' </summary>
    Public Function BuscaSerie(codigoSerie As String) As UAU.Repositorio.SeriesValidasNF
        Dim objDados As New SeriesValidasNF
        Dim sql As New StringBuilder

        sql.AppendFormat("SELECT * FROM SeriesValidasNF ")
        sql.AppendFormat("WHERE Serie_sv = '" & Replace(codigoSerie, "'", "''") & "'")

        objDados.LoadFromSqlRepository(sql.ToString)

        Return objDados
    End Function

    ''' <summary>
    ''' Insert receives the caller's info as is; ValidarSeries is a separate step and is not called
    ''' here. The Catch only rethrows with Throw, which keeps the original stack trace.
    ''' </summary>
    Public Sub GravaSerie(info As UAU.Repositorio.SeriesValidasNFInfo)
        Try
            Dim objDados As New SeriesValidasNF
            objDados.Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub AlterarSerie(info As SeriesValidasNFInfo)
        Try
            Dim objDados As New SeriesValidasNF
            objDados.Alter(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by series code alone; SerieSendoUsada and SerieSendoUsadaNaEmpresa are separate
    ''' checks that a caller can run before this.
    ''' </summary>
    Public Sub ExcluiSerie(codigoSerie As String)
        Try
            Dim objDados As New SeriesValidasNF
            Dim sql As New StringBuilder

            sql.AppendFormat("DELETE FROM SeriesValidasNF WHERE Serie_sv = '{0}'", Replace(codigoSerie, "'", "''"))

            objDados.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order and the first failure is returned: empty code, then the code format via
    ''' MetodosGerais.ValidarCodigo, then usoPara outside 0 to 2, then the subseries format when one
    ''' is given.
    ''' </summary>
    Public Function ValidarSeries(codigoSerie As String, subSerie As String, usoPara As Integer) As UAU.Comp.ResultadoExecucao
        Dim objResultado As New ResultadoExecucao

        If String.IsNullOrEmpty(codigoSerie) Then
            objResultado.Mensagem = "Digite a série."
            objResultado.Sucesso = False
            Return objResultado
        End If

        objResultado = MetodosGerais.ValidarCodigo(codigoSerie, True, , True)

        If Not objResultado.Sucesso Then
            Return objResultado
        End If

        ' A fresh result is created so the object returned by the code check is not carried into
        ' the later steps.
        objResultado = New ResultadoExecucao

        ' Only 0, 1 and 2 pass; for example, 3 or -1 return a failed result.
        If usoPara < 0 Or usoPara > 2 Then
            objResultado.Mensagem = "Digite a série."
            objResultado.Sucesso = False
            Return objResultado

        End If

        ' An empty subseries is allowed and skipped.
        If Not String.IsNullOrEmpty(subSerie) Then
            objResultado = MetodosGerais.ValidarCodigo(subSerie, True, , True)

            If Not objResultado.Sucesso Then
                Return objResultado
            End If
        End If

        ' Reached when every check passes; if the subseries was checked, its result object is the
        ' one returned, now marked as success.
        objResultado.Sucesso = True
        Return objResultado

    End Function

    ''' <summary>
    ''' Queries three tables in turn (entry notes, output notes, electronic manifests) and returns
    ''' True at the first table with a matching row. Later queries run only when the earlier ones
    ''' find nothing.
    ''' </summary>
    Public Function SerieSendoUsada(codigoSerie As String) As Boolean
        Dim objDados As New NotasFiscaisEnt
        Dim objNF As New UAU.Repositorio.NotasFiscais
        Dim objEmpFiscal As New EmpFiscal
        Dim objManifestoEletronico As New UAU.Repositorio.ManifestoEletronico
        Dim sql As New StringBuilder

        sql.AppendFormat("SELECT NotasFiscaisEnt.Serie_nfe ")
        sql.AppendFormat("FROM NotasFiscaisEnt ")
        sql.AppendFormat("WHERE Serie_nfe = '" & Replace(codigoSerie, "'", "''") & "' ")
        objDados.LoadFromSqlRepository(sql.ToString)

        If objDados.RowCount > 0 Then
            Return True
        End If

        ' A new builder is needed because AppendFormat appends; reusing the old one would join two
        ' SELECT statements.
        sql = New System.Text.StringBuilder

        sql.AppendFormat("SELECT NotasFiscais.Serie_nf ")
        sql.AppendFormat("FROM NotasFiscais ")
        sql.AppendFormat("WHERE Serie_nf= '" & Replace(codigoSerie, "'", "''") & "' ")

        objNF.LoadFromSqlRepository(sql.ToString)

        If objNF.RowCount > 0 Then
            Return True
        End If

        sql = New System.Text.StringBuilder
        sql.AppendFormat("SELECT convert(varchar, Num_me) as Descricao ")
        sql.AppendFormat("FROM ManifestoEletronico ")
        sql.AppendFormat("WHERE Serie_me = '" & Replace(codigoSerie, "'", "''") & "' ")

        objManifestoEletronico.LoadFromSqlRepository(sql.ToString)

        If objManifestoEletronico.RowCount > 0 Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Calls ValidarCodigo with its default options, unlike ValidarSeries, which passes extra
    ''' arguments; only the success flag is returned.
    ''' </summary>
    Public Function ValidaCodigoSerie(codigoSerie As String) As Boolean
        Dim resultado As UAU.Comp.ResultadoExecucao = MetodosGerais.ValidarCodigo(codigoSerie)

        Return resultado.Sucesso
    End Function

    ''' <summary>
    ''' ExisteSerieCadastrada is called with its defaults, so any existing row with this code blocks
    ''' the insert, whatever its status or use. New rows get zero ICMS, AtInat_sv 0, UsoPara_sv 0,
    ''' the current time and the given user.
    ''' </summary>
    Public Sub CriarSerieValidaNF(codigoSerie As String, usuarioLogado As String)
        Dim dados As New SeriesValidasNFInfo

        If Not ExisteSerieCadastrada(codigoSerie) Then
            dados.Serie_sv = codigoSerie
            dados.Icms_sv = 0
            dados.DataCad_sv = DateTime.Now
            dados.AtInat_sv = 0
            dados.UsoPara_sv = 0
            dados.UsrCad_sv = usuarioLogado
            GravaSerie(dados)
        End If

    End Sub

    ''' <summary>
    ''' A statusSerie of 2 means any status; only other values add an AtInat_sv filter. usoPara is a
    ''' comma list such as "0, 2", which becomes AND UsoPara_sv IN (0,2).
    ''' </summary>
    Public Function ExisteSerieCadastrada(codigoSerie As String, Optional statusSerie As Byte = 2, Optional usoPara As String = "") As Boolean
        Dim sqlSerieValidaNF As New StringBuilder
        Dim objSerieValidaNF As New SeriesValidasNF

        sqlSerieValidaNF.AppendFormat("SELECT Serie_sv FROM SeriesValidasNF ")
        sqlSerieValidaNF.AppendFormat("WHERE Serie_sv = '{0}'", Replace(codigoSerie, "'", "''"))

        If Not statusSerie = 2 Then
            sqlSerieValidaNF.AppendFormat("   AND AtInat_sv = {0}", statusSerie)
        End If

        If Not String.IsNullOrEmpty(usoPara) Then
            ' The list passes through MontarListaInteiros, so only parsed integers reach the SQL,
            ' and a bad entry throws ArgumentException before any query runs.
            sqlSerieValidaNF.AppendFormat("   AND UsoPara_sv IN ({0})", MontarListaInteiros(usoPara))
        End If

        objSerieValidaNF.LoadFromSqlRepository(sqlSerieValidaNF.ToString)

        If objSerieValidaNF.RowCount > 0 Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Splits on commas, trims each item, parses it with the invariant culture and rejoins the
    ''' items without spaces, so " 1, 2" gives "1,2". An empty item, as in "1,,2" or after a
    ''' trailing comma, fails to parse and throws.
    ''' </summary>
    Private Shared Function MontarListaInteiros(lista As String) As String
        Dim valores As New List(Of String)

        For Each item As String In lista.Split(","c)
            Dim valor As Integer
            If Not Integer.TryParse(item.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, valor) Then
                Throw New ArgumentException("Lista de uso inválida.", NameOf(lista))
            End If
            valores.Add(valor.ToString(CultureInfo.InvariantCulture))
        Next

        Return String.Join(",", valores)
    End Function

    ''' <summary>
    ''' Builds the query through the repository's Query, Joins and Where objects instead of SQL
    ''' text. It inner joins ModeloNf on NumMnf_sv = Num_mnf, so each row carries the model code and
    ''' description, and series with no matching model are left out.
    ''' </summary>
    Public Function BuscarSeriesNF(statusSerie As Byte, usoParaSerie As String) As UAU.Repositorio.SeriesValidasNF
        Dim dadosSerie As New UAU.Repositorio.SeriesValidasNF

        Try

            dadosSerie.Query.AddResultExpression("CodModelo_mnf")
            dadosSerie.Query.AddResultExpression("Descr_mnf")
            dadosSerie.Joins.Add("ModeloNf", UAU.DAL.JoinParameter.enumJoinType.Inner)
            dadosSerie.Joins("ModeloNf").NumMnf_sv.JoinColumn = "Num_mnf"

            ' A statusSerie of 2 sets the NotEqual operator with the value "0,1"; any other value
            ' filters AtInat_sv by equality.
            If statusSerie = 2 Then
                dadosSerie.Where.AtInat_sv.Operator = UAU.DAL.WhereParameter.Operand.NotEqual
                dadosSerie.Where.AtInat_sv.Value = "0,1"
            Else
                dadosSerie.Where.AtInat_sv.Value = statusSerie
            End If

            If Not String.IsNullOrEmpty(usoParaSerie) Then
                ' A non-empty usoParaSerie excludes that use with NotEqual, whereas
                ' ExisteSerieCadastrada keeps only the listed uses.
                dadosSerie.Where.UsoPara_sv.Operator = UAU.DAL.WhereParameter.Operand.NotEqual
                dadosSerie.Where.UsoPara_sv.Value = usoParaSerie
            End If

            dadosSerie.Query.AddOrderBy("Serie_sv", UAU.DAL.WhereParameter.Dir.ASC)

            dadosSerie.Query.Load("AND")

            Return dadosSerie
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sucesso is True when no company has this code as SerieNFSaidaServ_efisc. Otherwise Sucesso
    ''' is False and Mensagem holds "company - description" from the last row read, since each pass
    ''' of the loop overwrites it.
    ''' </summary>
    Public Function SerieSendoUsadaNaEmpresa(codigoSerie As String) As UAU.Comp.ResultadoExecucao
        Dim objResultadoExecucao As New ResultadoExecucao
        Dim objEmpFiscal As New EmpFiscal
        Dim sql As New StringBuilder


        Try
            sql.AppendFormat("SELECT Empresa_efisc, Desc_emp ")
            sql.AppendFormat("FROM EmpFiscal ")
            sql.AppendFormat("INNER JOIN Empresas ")
            sql.AppendFormat(" ON empresas.Codigo_emp = EmpFiscal.Empresa_efisc ")
            sql.AppendFormat(String.Format("WHERE SerieNFSaidaServ_efisc = '{0}'", Replace(codigoSerie, "'", "''")))

            objEmpFiscal.LoadFromSqlRepository(sql.ToString)

            If objEmpFiscal.RowCount > 0 Then
                Do While Not objEmpFiscal.DefaultView.EOF
                    objResultadoExecucao.Mensagem =
                    String.Format("{0} - {1}", objEmpFiscal.Empresa_efisc, objEmpFiscal.DefaultView.Fields("Desc_emp").Value)

                    objResultadoExecucao.Sucesso = False

                    objEmpFiscal.MoveNext()
                Loop

                Return objResultadoExecucao
            End If

            objResultadoExecucao.Sucesso = True

            Return objResultadoExecucao

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns one row per matching company with its output service series and that series' model
    ''' number and code. The LEFT JOINs keep the row, with null model columns, when the series is
    ''' not registered or has no model. codigoEmpresa is an Integer, so only digits are concatenated
    ''' into the SQL.
    ''' </summary>
    Public Function BuscarDadosSeriePrincipalEmpresa(codigoEmpresa As Integer) As UAU.Repositorio.SeriesValidasNF
        Dim objSerieValidaNF As New SeriesValidasNF
        Dim sql As New StringBuilder

        Try
            sql.AppendFormat("SELECT EmpFiscal.SerieNFSaidaServ_efisc, ModeloNF.num_mnf,  ModeloNF.CodModelo_mnf ")
            sql.AppendFormat("FROM EmpFiscal ")
            sql.AppendFormat("LEFT JOIN SeriesValidasNF ")
            sql.AppendFormat("	ON Serie_sv = SerieNFSaidaServ_efisc ")
            sql.AppendFormat("LEFT JOIN ModeloNF ")
            sql.AppendFormat("  ON num_mnf = NumMnf_sv ")
            sql.AppendFormat("WHERE Empresa_efisc = " & codigoEmpresa & " ")

            objSerieValidaNF.LoadFromSqlRepository(sql.ToString)

            Return objSerieValidaNF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same query as BuscarDadosSeriePrincipalEmpresa, but for the entry service series column
    ''' SerieNFEntradaServ_efisc.
    ''' </summary>
    Public Function BuscarDadosSerieEntradaPrincipalEmpresa(codigoEmpresa As Integer) As UAU.Repositorio.SeriesValidasNF
        Dim objSerieValidaNF As New SeriesValidasNF
        Dim sql As New StringBuilder

        Try
            sql.AppendFormat("SELECT EmpFiscal.SerieNFEntradaServ_efisc, ModeloNF.num_mnf,  ModeloNF.CodModelo_mnf ")
            sql.AppendFormat("FROM EmpFiscal ")
            sql.AppendFormat("LEFT JOIN SeriesValidasNF ")
            sql.AppendFormat("	ON Serie_sv = SerieNFEntradaServ_efisc ")
            sql.AppendFormat("LEFT JOIN ModeloNF ")
            sql.AppendFormat("  ON num_mnf = NumMnf_sv ")
            sql.AppendFormat("WHERE Empresa_efisc = " & codigoEmpresa & " ")

            objSerieValidaNF.LoadFromSqlRepository(sql.ToString)

            Return objSerieValidaNF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the Num_mnf of the model with the given code. If none is found, it inserts a new
    ''' active NF-e model and returns the number that Insert gives back. A found row whose Num_mnf
    ''' is null counts as missing, so it also leads to an insert.
    ''' </summary>
    Public Function BuscarOuCriarModeloPadrao(modelo As String, usuario As String) As Integer
        Dim objSeriesValidasNF As New SeriesValidasNF
        Dim objGerModelos As New GerModelos
        Dim dadosModelo As UAU.Repositorio.ModeloNF
        Dim dadosModeloInfo As New UAU.Repositorio.ModeloNFInfo
        Dim numModelo As Integer

        Try
            dadosModelo = objGerModelos.BuscarDadosCodModelo(modelo)

            If Not dadosModelo.DefaultView.EOF AndAlso Not IsDBNull(dadosModelo.DefaultView.Fields("Num_mnf").Value) Then
                numModelo = CInt(dadosModelo.DefaultView.Fields("Num_mnf").Value)

            Else
                dadosModeloInfo.Descr_mnf = "Nota Fiscal eletrônica (NF-e)"
                dadosModeloInfo.CodModelo_mnf = modelo
                dadosModeloInfo.UsrCad_mnf = usuario
                dadosModeloInfo.DataCad_mnf = Now
                dadosModeloInfo.AtInat_mnf = 0

                ' Insert is called on the same object that the failed lookup returned.
                numModelo = dadosModelo.Insert(dadosModeloInfo)

            End If
            Return numModelo

        Catch ex As Exception
            Throw

        End Try
    End Function

End Class
