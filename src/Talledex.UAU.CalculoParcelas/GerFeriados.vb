' Loads holiday dates from the database into in-memory lists of ItemFeriado and answers whether a
' date is a company holiday. PreencherFeriadosGeral fills a general list once from the national,
' municipal and state holiday tables. PreencherFeriadosEmpresaEObra fills the list for one company
' and its obras, and keeps every company already read in an accumulated list so a repeat request
' is served from memory. The flags CarregouFeriadosGeral and CarregouFeriadosEmpresa record what
' is currently loaded, and LimparListaFeriados resets them. DataEFeriadoEmpresa and ItemEmpresa
' read the company list, so a company must be loaded before they return its rows.
Imports System.Linq
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Public Class GerFeriados

    Implements IDisposable

    ''' <summary>
    ''' Holidays not tied to any company; every item here has company 0 and an empty obra.
    ''' </summary>
    Private ListaFeriadosGeral As List(Of ItemFeriado)
    ''' <summary>
    ''' Holidays of the company last loaded, with its company rows and obra rows together; replaced
    ''' by a new list each time the database is queried.
    ''' </summary>
    Private ListaFeriadosEmpresas As List(Of ItemFeriado)
    Private CarregouFeriadosGeral As Boolean
    ''' <summary>
    ''' Code of the company whose holidays are in ListaFeriadosEmpresas, or -1 when none is loaded.
    ''' </summary>
    Private CarregouFeriadosEmpresa As Integer
    ''' <summary>
    ''' Every company item read so far, across calls; LimparListaFeriados does not clear it, so
    ''' later requests for those companies are answered from here without a query.
    ''' </summary>
    Private ListaFeriadosEmpresasTotal As List(Of ItemFeriado)
    Sub New()
        Try
            ListaFeriadosGeral = New List(Of ItemFeriado)
            ListaFeriadosEmpresas = New List(Of ItemFeriado)
            ListaFeriadosEmpresasTotal = New List(Of ItemFeriado)
            CarregouFeriadosEmpresa = -1
            CarregouFeriadosGeral = False
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub PreencherFeriadosGeral()
        Try
            Dim objFeriados As New Empresas
            SyncLock objFeriados
                SyncLock ListaFeriadosGeral
                    ' Checked inside the lock so two callers cannot both run the query and add the
                    ' same rows twice.
                    If CarregouFeriadosGeral Then Return
                    Dim sql As New StringBuilder
                    sql.Append("SELECT Distinct 0 as Emp_Fer, NULL AS EmpObra_Fer, ")
                    ' Style 103 gives dd/mm/yyyy; for a fixed holiday the year is replaced by
                    ' 9999, so a fixed 25/12 row comes back as 25/12/9999 while other rows keep
                    ' their stored year.
                    sql.Append("(CASE WHEN Fixo_FerNac = 1 THEN LEFT(CONVERT(VARCHAR,DataFeriado_FerNac,103),5) + '/' + '9999' ELSE CONVERT(VARCHAR,DataFeriado_FerNac,103) END) AS Data_Fer, ")
                    sql.Append("Fixo_FerNac AS Fixo_Fer, 0 AS EmpAtiva_Fer ")
                    ' UNION without ALL drops rows that are identical across the three tables, so
                    ' a date listed in two tables with the same fixed flag appears once.
                    sql.Append("FROM FeriadoNacional UNION ")
                    sql.Append("SELECT 0 AS Emp_Fer, NULL AS EmpObra_Fer, ")
                    sql.Append("(CASE WHEN Fixo_FerMun = 1 THEN LEFT(CONVERT(VARCHAR,DataFeriado_FerMun,103),5) + '/' + '9999' ELSE CONVERT(VARCHAR,DataFeriado_FerMun,103) END) AS Data_Fer, ")
                    sql.Append("Fixo_FerMun AS Fixo_Fer, 0 AS EmpAtiva_Fer ")
                    sql.Append("FROM FeriadoMunicipal UNION ")
                    sql.Append("SELECT 0 as Emp_Fer, NULL AS EmpObra_Fer, ")
                    sql.Append("(Case When Fixo_FerEst = 1 then Left(convert(varchar,DataFeriado_FerEst,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerEst,103) end) as Data_Fer, ")
                    sql.Append("Fixo_FerEst as Fixo_Fer, 0 As EmpAtiva_Fer ")
                    sql.Append("FROM FeriadoEstadual ")
                    Dim rst = objFeriados.ExecuteSql(sql.ToString)
                    SyncLock rst
                        Dim fixo As Integer
                        Dim item As ItemFeriado
                        While Not rst.EOF
                            ' A missing or non-numeric fixed flag is stored as -1 instead of
                            ' stopping the load.
                            If rst("Fixo_Fer").Value Is Nothing OrElse IsDBNull(rst("Fixo_Fer").Value) OrElse Not IsNumeric(rst("Fixo_Fer").Value) Then
                                fixo = -1
                            Else
                                fixo = CType(rst("Fixo_Fer").Value, Integer)
                            End If
                            ' The dd/mm/yyyy text produced by the query is turned back into a Date
                            ' by CType.
                            item = New ItemFeriado(0, 0, String.Empty, CType(rst("Data_Fer").Value, Date), fixo)
                            ListaFeriadosGeral.Add(item)
                            rst.MoveNext()
                        End While
                        ' Set only after all rows are read; an exception before this leaves the
                        ' flag False so the next call queries again, while rows already added stay
                        ' in the list.
                        CarregouFeriadosGeral = True
                    End SyncLock
                End SyncLock
            End SyncLock
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub PreencherFeriadosEmpresaEObra(ByVal Empresa As Integer)
        Try
            ' Read without the lock; a repeat call for the company already loaded returns at once.
            If CarregouFeriadosEmpresa = Empresa Then Return
            SyncLock ListaFeriadosEmpresasTotal
                ' Every row of a company's query carries the requested company in EmpAtiva_Fer, so
                ' this picks that company's cached rows out of the total list.
                Dim ListaFeriadosEmpresas2 = (From f In ListaFeriadosEmpresasTotal
                                         Where (f.EmpAtiva_Fer = Empresa)).ToList
                ' A cache hit sets CarregouFeriadosEmpresa and returns. A company with
                ' no holidays never hits, so it is queried again each time it follows another
                ' company.
                If ListaFeriadosEmpresas2 IsNot Nothing AndAlso ListaFeriadosEmpresas2.Count > 0 Then
                    ListaFeriadosEmpresas = ListaFeriadosEmpresas2
                    CarregouFeriadosEmpresa = Empresa
                    Return
                End If

                Dim objEmpresas As New Empresas
                Dim sql As New StringBuilder
                ' The first three parts pick the national, state and municipal holidays of the
                ' city of the company itself, with Emp_Fer set to the company and no obra.
                sql.Append("SELECT Codigo_emp as Emp_Fer, NULL AS EmpObra_Fer,")
                sql.Append(" (Case When Fixo_FerNac = 1 then Left(convert(varchar,DataFeriado_FerNac,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerNac,103) end) as Data_Fer,")
                sql.Append(" Fixo_FerNac as Fixo_Fer, Codigo_emp As EmpAtiva_Fer ")
                sql.Append(" FROM Empresas INNER JOIN Cidades ON Empresas.NumCid_emp = Cidades.Num_cid ")
                sql.Append("      INNER JOIN FeriadoNacional ON Cidades.CodNacao_cid = FeriadoNacional.CodNacao_FerNac ")
                sql.AppendFormat(" Where Codigo_emp = {0} ", Empresa)
                sql.Append(" Union ")
                sql.Append(" SELECT Codigo_emp, NULL AS EmpObra_Fer, ")
                sql.Append(" (Case When Fixo_FerEst = 1 then left(convert(varchar,DataFeriado_FerEst,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerEst,103) end) as Data_Fer, ")
                sql.Append(" Fixo_FerEst, Codigo_emp as EmpAtiva_Fer ")
                sql.Append(" FROM Cidades INNER JOIN Empresas ON ")
                sql.Append("      Cidades.Num_cid = Empresas.NumCid_emp INNER JOIN FeriadoEstadual ON ")
                sql.Append("      Cidades.DescUF_cid = FeriadoEstadual.DescUf_FerEst AND ")
                sql.Append("      Cidades.CodNacao_cid = FeriadoEstadual.CodNacao_FerEst ")
                sql.AppendFormat(" Where Codigo_emp = {0}", Empresa)
                sql.Append(" Union ")
                sql.Append(" SELECT Codigo_emp, Null as EmpObra_Fer, ")
                sql.Append(" (Case When Fixo_FerMun = 1 then left(convert(varchar,DataFeriado_FerMun,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerMun,103) end) as Data_Fer, ")
                sql.Append(" Fixo_FerMun, Codigo_emp as EmpAtiva_Fer ")
                sql.Append(" FROM FeriadoMunicipal INNER JOIN Cidades ON FeriadoMunicipal.NumCid_FerMun = Cidades.Num_cid ")
                sql.Append("      Inner Join Empresas ON Cidades.Num_cid = Empresas.NumCid_emp ")
                sql.AppendFormat(" Where Codigo_emp = {0} ", Empresa)
                sql.Append(" Union ")
                '' EMPRESAS/OBRA
                sql.Append(" SELECT NULL AS Emp_Fer, cast(Empresa_obr as varchar) + '-' + cod_obr AS EmpObra_Fer, ")
                sql.Append(" (Case When Fixo_FerNac = 1 then left(convert(varchar,DataFeriado_FerNac,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerNac,103) end) as Data_Fer, ")
                sql.Append(" Fixo_FerNac, Empresa_obr as EmpAtiva_Fer ")
                sql.Append(" FROM Cidades INNER JOIN FeriadoNacional ON Cidades.CodNacao_cid = FeriadoNacional.CodNacao_FerNac ")
                sql.Append(" INNER JOIN Obras ON Cidades.Num_cid = Obras.NumCid_obr ")
                sql.AppendFormat(" Where Empresa_obr = {0} ", Empresa)
                sql.Append(" Union ")
                sql.Append(" SELECT NULL AS Emp_Fer, cast(Empresa_obr as varchar) + '-' + cod_obr AS EmpObra_Fer, ")
                sql.Append(" (Case When Fixo_FerEst = 1 then left(convert(varchar,DataFeriado_FerEst,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerEst,103) end) as Data_Fer, ")
                sql.Append(" Fixo_FerEst, Empresa_obr as EmpAtiva_Fer ")
                sql.Append(" FROM Cidades INNER JOIN Obras ON Cidades.Num_cid = Obras.NumCid_obr INNER JOIN ")
                sql.Append(" FeriadoEstadual ON Cidades.DescUF_cid = FeriadoEstadual.DescUf_FerEst AND ")
                sql.Append(" Cidades.CodNacao_cid = FeriadoEstadual.CodNacao_FerEst ")
                sql.AppendFormat(" Where Empresa_obr = {0} ", Empresa)
                sql.Append(" Union ")
                sql.Append(" SELECT   Null as Emp_Fer, cast(Empresa_obr as varchar) + '-' + cod_obr AS EmpObra_Fer, ")
                sql.Append(" (Case When Fixo_FerMun = 1 then left(convert(varchar,DataFeriado_FerMun,103),5) + '/' + '9999' else convert(varchar,DataFeriado_FerMun,103) end) as Data_Fer, ")
                sql.Append(" Fixo_FerMun, Empresa_obr as EmpAtiva_Fer ")
                sql.Append(" FROM FeriadoMunicipal INNER JOIN Cidades ON FeriadoMunicipal.NumCid_FerMun = Cidades.Num_cid INNER JOIN ")
                sql.Append(" Obras ON Cidades.Num_cid = Obras.NumCid_obr ")
                sql.AppendFormat(" Where Empresa_obr = {0} ", Empresa)
                sql.Append(" Order By EmpAtiva_Fer, Emp_Fer, EmpObra_Fer, Data_Fer ")
                ' Building a new list leaves untouched any list handed out earlier, such as the
                ' cached list taken from the total or one shared with an instance from
                ' GetListaFeriadosEmpresaFiltro.
                ListaFeriadosEmpresas = New List(Of ItemFeriado)
                SyncLock ListaFeriadosEmpresas
                    Dim rst = objEmpresas.ExecuteSql(sql.ToString)
                    Dim fixo As Integer, emp_fer As Integer, empativa_fer As Integer, empobra As String
                    Dim item As ItemFeriado
                    While Not rst.EOF
                        If rst("Fixo_Fer").Value Is Nothing OrElse IsDBNull(rst("Fixo_Fer").Value) OrElse Not IsNumeric(rst("Fixo_Fer").Value) Then
                            fixo = -1
                        Else
                            fixo = CType(rst("Fixo_Fer").Value, Integer)
                        End If
                        ' Obra rows have a NULL Emp_Fer, read here as 0; company rows carry the
                        ' company code.
                        If rst("Emp_Fer").Value Is Nothing OrElse IsDBNull(rst("Emp_Fer").Value) OrElse Not IsNumeric(rst("Emp_Fer").Value) Then
                            emp_fer = 0
                        Else
                            emp_fer = CType(rst("Emp_Fer").Value, Integer)
                        End If
                        If rst("EmpAtiva_Fer").Value Is Nothing OrElse IsDBNull(rst("EmpAtiva_Fer").Value) OrElse Not IsNumeric(rst("EmpAtiva_Fer").Value) Then
                            empativa_fer = 0
                        Else
                            empativa_fer = CType(rst("EmpAtiva_Fer").Value, Integer)
                        End If
                        If rst("EmpObra_Fer").Value Is Nothing OrElse IsDBNull(rst("EmpObra_Fer").Value) Then
                            empobra = String.Empty
                        Else
                            empobra = CType(rst("EmpObra_Fer").Value, String)
                        End If
                        item = New ItemFeriado(empativa_fer, emp_fer, empobra, CType(rst.Fields("Data_Fer").Value, Date), fixo)
                        ListaFeriadosEmpresas.Add(item)
                        rst.MoveNext()
                    End While
                    ' Copied into the total list so a later request for this company, even after
                    ' another company was loaded, is served from memory.
                    ListaFeriadosEmpresasTotal.AddRange(ListaFeriadosEmpresas.ToArray)
                    CarregouFeriadosEmpresa = Empresa
                End SyncLock
            End SyncLock
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Clears only the current company list and the general list; the list objects themselves are
    ''' emptied, so instances from GetListaFeriadosEmpresaFiltro that share them see them empty too,
    ''' while ListaFeriadosEmpresasTotal keeps its rows.
    ''' </summary>
    Public Sub LimparListaFeriados()
        Try
            ListaFeriadosEmpresas.Clear()
            ListaFeriadosGeral.Clear()
            CarregouFeriadosEmpresa = -1
            CarregouFeriadosGeral = False
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Loads the company if needed, then returns a new GerFeriados whose lists refer to this
    ''' instance's lists rather than copies; given an obra, its company list holds only rows whose
    ''' EmpObra_Fer equals Empresa-Obra, which leaves out the company's own rows. The new instance
    ''' has its own empty total list and no company recorded as loaded.
    ''' </summary>
    Public Function GetListaFeriadosEmpresaFiltro(ByVal Empresa As Integer, Optional ByVal Obra As String = "") As GerFeriados
        Dim ListaTemp As GerFeriados
        Try
            Me.PreencherFeriadosEmpresaEObra(Empresa)
            ListaTemp = New GerFeriados
            If Not String.IsNullOrEmpty(Obra) Then
                Dim ListaFeriadosEmpresas2 = (From f In ListaFeriadosEmpresas
                 Where f.EmpObra_Fer = Empresa & "-" & Obra).ToList
                If ListaFeriadosEmpresas2 IsNot Nothing Then
                    ListaTemp.ListaFeriadosEmpresas = ListaFeriadosEmpresas2
                End If
            Else
                ListaTemp.ListaFeriadosEmpresas = Me.ListaFeriadosEmpresas
            End If
            ' The general list is passed as is, so it holds whatever PreencherFeriadosGeral has
            ' loaded on this instance, possibly nothing.
            ListaTemp.ListaFeriadosGeral = Me.ListaFeriadosGeral
            Return ListaTemp
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Searches only the current company list, not the general list, and compares whole Date
    ''' values, so any time part must match as well.
    ''' </summary>
    Public Function DataEFeriadoEmpresa(ByVal Data As Date) As Boolean
        Try
            ' The converted value, not the argument as passed, is what gets compared.
            Data = MetodosGerais.ConverterDataNulaVb6ParaNet(Data)
            SyncLock ListaFeriadosEmpresas
                Dim ListaTemp = (From item In ListaFeriadosEmpresas
                                Where (item.Data_Fer = Data)).FirstOrDefault
                If ListaTemp Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End SyncLock
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public ReadOnly Property ItensEmpresaCount() As Integer
        Get
            Return Me.ListaFeriadosEmpresas.Count
        End Get
    End Property
    Public ReadOnly Property ItensGeralCount() As Integer
        Get
            Return Me.ListaFeriadosGeral.Count
        End Get
    End Property
    ''' <summary>
    ''' Position is zero-based in the current company list; an index outside 0 to
    ''' ItensEmpresaCount-1 makes List throw ArgumentOutOfRangeException.
    ''' </summary>
    Public Function ItemEmpresa(ByVal Posicao As Integer) As ItemFeriado
        Try
            SyncLock ListaFeriadosEmpresas
                Return ListaFeriadosEmpresas.Item(Posicao)
            End SyncLock
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Position is zero-based in the general list, from 0 to ItensGeralCount-1.
    ''' </summary>
    Public Function ItemGeral(ByVal Posicao As Integer) As ItemFeriado
        Try
            SyncLock ListaFeriadosGeral
                Return ListaFeriadosGeral.Item(Posicao)
            End SyncLock
        Catch ex As Exception
            Throw
        End Try
    End Function
#Region "IDisposable Support"
    ''' <summary>
    ''' No resources are held, so this only records that Dispose has run.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub
    Private disposedValue As Boolean 

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
