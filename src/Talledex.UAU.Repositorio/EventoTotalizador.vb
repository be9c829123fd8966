' Queries and inserts EventoTotalizador rows. Each Consultar* method resets the where clause, sets
' filter values on this instance, loads it and returns it. The matching Listar* methods call them
' and convert the loaded rows into EventoTotalizadorInfo lists through IListable.
' ConsultaPorFuncionarioPeriodoETipoEvt instead writes SQL joined to EventoConfirmado and passes
' its comma-separated arguments through ListaInteiros and ListaTextos before loading a new
' instance. Insert numbers a row from GetNextID when it has no number.
Imports System.Text
Imports System.Linq
Imports System.Globalization

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoTotalizador
    Inherits _EventoTotalizador
    Implements IListable

#Region "Constructors"

#End Region

#Region "Properties"

    ''' <summary>
    ''' Base RowCount of the last load on this instance; the Listar* methods test it before
    ''' converting.
    ''' </summary>
    Public ReadOnly Property QuantidadeRegistros As Integer Implements IListable.QuantidadeRegistros
        Get
            Return MyBase.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Private but bound to IListable.Registros, so the default view is reachable only through an
    ''' IListable reference.
    ''' </summary>
    Private ReadOnly Property Registros As UAU.DAL.UAUrecordset Implements IListable.Registros
        Get
            Return Me.DefaultView
        End Get
    End Property

    Public Sub CarregarConsulta(query As String) Implements IListable.CarregarConsulta
        MyBase.LoadFromSql(query)
    End Sub

#End Region

#Region "Methods"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub loadDefaultView(ByVal sql As String)
        Try

            MyBase.LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reloads this instance with the company's totalizer rows and returns it.
    ''' </summary>
    Public Function ConsultarPorEmpresa(ByVal _CodigoEmpresa As Integer) As EventoTotalizador
        Try
            Me.Where.WhereClauseReset()

            Me.Where.CodEmp_evtt.Value = _CodigoEmpresa

            Me.Query.Load()

            Return Me
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarPorPeriodo(ByVal _CodigoEmpresa As Integer, ByVal _MesApuracao As Date) As EventoTotalizador
        Try
            Me.Where.WhereClauseReset()

            'Chaves...
            Me.Where.CodEmp_evtt.Value = _CodigoEmpresa

            ' The month is normalized to its first day, so any date within a month produces the
            ' same DtFolha_evtt filter value.
            Me.Where.DtFolha_evtt.Value = New Date(_MesApuracao.Year, _MesApuracao.Month, 1)

            Me.Query.Load()

            Return Me
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' _MesApuracao defaults to Nothing, which is Date.MinValue; the month filter applies only when
    ''' another date is passed, so an explicit Date.MinValue also drops it.
    ''' </summary>
    Public Function ConsultarPorTipo(ByVal _CodigoEmpresa As Integer, ByVal _Tipo As String, Optional ByVal _MesApuracao As Date = Nothing) As EventoTotalizador
        Try
            Me.Where.WhereClauseReset()

            'Chaves...
            Me.Where.CodEmp_evtt.Value = _CodigoEmpresa
            Me.Where.TipoEvento_evtt.Value = _Tipo

            If _MesApuracao <> Nothing Then
                Me.Where.DtFolha_evtt.Value = New Date(_MesApuracao.Year, _MesApuracao.Month, 1)
            End If

            Me.Query.Load()

            Return Me
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins EventoConfirmado on company and NumEvtCon_evtt = NumSeq_evtc, then filters on
    ''' NumCapRH_evtc through a where parameter taken from a separate EventoConfirmado instance.
    ''' </summary>
    Public Function ConsultarPorFuncionario(ByVal _CodigoEmpresa As Integer, ByVal _NumeroFuncionario As Integer) As EventoTotalizador
        Try
            Dim confirmado As New EventoConfirmado()
            Me.Where.WhereClauseReset()

            Me.Where.CodEmp_evtt.Value = _CodigoEmpresa
            Me.Joins.Add("EventoConfirmado")
            Me.Joins.Item("EventoConfirmado").CodEmp_evtt.JoinColumn = "CodEmp_evtc"
            Me.Joins.Item("EventoConfirmado").NumEvtCon_evtt.JoinColumn = "NumSeq_evtc"

            confirmado.Where.NumCapRH_evtc.Value = _NumeroFuncionario
            Me.Query.AddWhereParemeter(confirmado.Where.TearOff.NumCapRH_evtc)
            Me.Query.Load()


            Return Me
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Covers several companies, event types and optionally employees in one month. Each list goes
    ''' through ListaInteiros or ListaTextos before entering the SQL text, and only confirmed events
    ''' with AtInat_evtc = 0 and no '|T|' in IdRegistro_evtc are kept. Rows load into a new instance
    ''' under the aliased column names.
    ''' </summary>
    Public Function ConsultaPorFuncionarioPeriodoETipoEvt(codigoEmpresa As String, tiposEventos As String, mesApuracao As Date, numCapsRH As String) As EventoTotalizador
        Try

            Dim totalizador As New EventoTotalizador()
            Dim sql As New StringBuilder()
            With sql
                .AppendLine(String.Format("SELECT CodEmp_evtt AS [Empresa], CodObr_evtc AS [CodObra], NumEvtCon_evtt AS [EventoID], Num_evtt AS [EventoOrigemID], NumCapRH_evtc AS [Funcionario],
                                    XMLEvento_evtt AS [XML], TipoEvento_evtt AS [Tipo], VersaoLayout_evtc AS [VersaoLayout], IndApuracao_evtt AS [IndApuracao], CodTipo_evtc AS [TipoEventoConfirmado] 
                             FROM EventoTotalizador 
                             INNER JOIN EventoConfirmado ON EventoTotalizador.CodEmp_evtt = EventoConfirmado.CodEmp_evtc
                                AND  EventoTotalizador.NumEvtCon_evtt = EventoConfirmado.NumSeq_evtc
                             WHERE  EventoTotalizador.CodEmp_evtt IN ({0})  
                                AND EventoTotalizador.TipoEvento_evtt IN ({1})  
                                AND EventoTotalizador.DtFolha_evtt = '{2:MM/dd/yyyy}' 
                                AND EventoConfirmado.AtInat_evtc = 0
                                AND CHARINDEX('|T|', EventoConfirmado.IdRegistro_evtc) = 0", ListaInteiros(codigoEmpresa), ListaTextos(tiposEventos), mesApuracao))
                ' A null or empty numCapsRH leaves the employee filter out.
                If Not String.IsNullOrEmpty(numCapsRH) Then
                    .AppendLine($"   AND NumCapRH_evtc IN ({ListaInteiros(numCapsRH)})")
                End If

            End With
            totalizador.LoadFromSqlRepository(sql.ToString)

            Return totalizador

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns an empty list rather than Nothing when no rows match.
    ''' </summary>
    Public Function ListarPorEmpresa(ByVal _CodigoEmpresa As Integer) As List(Of EventoTotalizadorInfo)
        Dim lista As New List(Of EventoTotalizadorInfo)
        Me.ConsultarPorEmpresa(_CodigoEmpresa)

        If Me.RowCount > 0 Then
            lista = DirectCast(Me, IListable).ToList(Of EventoTotalizadorInfo)
        End If

        Return lista
    End Function

    Public Function ListarPorPeriodo(ByVal _CodigoEmpresa As Integer, ByVal _MesApuracao As Date) As List(Of EventoTotalizadorInfo)
        Dim lista As New List(Of EventoTotalizadorInfo)
        Me.ConsultarPorPeriodo(_CodigoEmpresa, _MesApuracao)

        If Me.RowCount > 0 Then
            lista = DirectCast(Me, IListable).ToList(Of EventoTotalizadorInfo)
        End If

        Return lista
    End Function

    Public Function ListarPorTipo(ByVal _CodigoEmpresa As Integer, ByVal _Tipo As String) As List(Of EventoTotalizadorInfo)
        Dim lista As New List(Of EventoTotalizadorInfo)
        Me.ConsultarPorTipo(_CodigoEmpresa, _Tipo)

        If Me.RowCount > 0 Then
            lista = DirectCast(Me, IListable).ToList(Of EventoTotalizadorInfo)
        End If

        Return lista
    End Function

    Public Function ListarPorFuncionario(ByVal _CodigoEmpresa As Integer, ByVal _NumeroFuncionario As Integer) As List(Of EventoTotalizadorInfo)
        Dim lista As New List(Of EventoTotalizadorInfo)
        Me.ConsultarPorFuncionario(_CodigoEmpresa, _NumeroFuncionario)

        If Me.RowCount > 0 Then
            lista = DirectCast(Me, IListable).ToList(Of EventoTotalizadorInfo)
        End If

        Return lista
    End Function
    ''' <summary>
    ''' A null or zero Num_evtt is replaced with the next table-wide number before the base insert;
    ''' any other value is kept.
    ''' </summary>
    Public Overloads Sub Insert(info As EventoTotalizadorInfo)
        Try
            If (info.IsColumnNull("Num_evtt") OrElse info.Num_evtt = 0) Then
                info.Num_evtt = Me.GetNextID()
            End If
            MyBase.Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Takes max + 1 over the whole table regardless of company, and 1 when the table is empty.
    ''' </summary>
    Private Function GetNextID() As Long
        Dim sql As String = "SELECT (ISNULL(MAX(Num_evtt),0)+1) [NextId] FROM EventoTotalizador"
        Return Me.LoadSqlRecordset(sql).Fields("NextId").Value
    End Function
    ''' <summary>
    ''' Rebuilds an integer list from its text, so ' 3, 12 ,7' becomes '3,12,7'; any piece that is
    ''' not an integer, an empty input included, makes Integer.Parse throw.
    ''' </summary>
    Private Function ListaInteiros(valores As String) As String
        Return String.Join(",", valores.Split(","c).Select(Function(v) Integer.Parse(v.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)))
    End Function
    ''' <summary>
    ''' Quotes each item for SQL: outer quotes are stripped and inner ones doubled, so A, 'B'
    ''' becomes 'A','B' and O'B becomes 'O''B'.
    ''' </summary>
    Private Function ListaTextos(valores As String) As String
        Return String.Join(",", valores.Split(","c).Select(Function(v) "'" & v.Trim().Trim("'"c).Replace("'", "''") & "'"))
    End Function
#End Region


End Class
