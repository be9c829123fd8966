' Maps the ProvDescFeriasDetalhe table onto a row-cursor entity built on SqlClientEntity. The
' table has six key columns (two dates, three shorts and one integer) plus one Double value.
' Callers load rows with LoadAll, LoadByPrimaryKey or the Where, Aggregate and Joins builders,
' then read or write the current row through typed or string properties. The ADO commands the base
' class needs come from the overridden GetInsertCommand, GetUpdateCommand and GetDeleteCommand.
' The Info-based AddNew, Insert and Alter all pass through ValidaDados first, so a record missing
' either key date is rejected before anything else runs. Every statement uses QuerySource, and
' every command draws its parameters from the shared Parameters factory, whose names without the
' at sign double as column names.
Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Text

Imports System.Runtime.InteropServices
Imports System.ComponentModel

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


Imports UAUADODB


''' <summary>
''' Holds the loaded rows and a current-row cursor through SqlClientEntity. Every typed and string
''' property acts on whichever row the cursor is on, so move the cursor first with Item or a search.
''' </summary>
Public MustInherit Class _ProvDescFeriasDetalhe
    Inherits SqlClientEntity

    ''' <summary>
    ''' One instance per entity, shared by the typed and string properties. Each of them passes its
    ''' slot here, together with the column name, to GetField on every access.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' These three builders start as Nothing and are created on first use by Where, Aggregate and
    ''' Joins. An entity that never filters, aggregates or joins never allocates them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' The table name read by LoadAll, LoadByPrimaryKey, all three command builders and each
        ' where-parameter registration.
        QuerySource = "ProvDescFeriasDetalhe"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        ' No parameters are sent, so the statement returns every row of the table. The Boolean is
        ' whatever LoadFromSql reports.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row matching all six key values. The arguments arrive in alphabetical order, the
    ''' same order as GetPrimaryKeyFields, but are added to the dictionary in the order
    ''' CreateParameters appends them. ListDictionary keeps insertion order, so that is the order
    ''' the dictionary hands them on.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodDesconto_PDFerD As Short, ByVal CodProvDesc_PDFerD As Short, ByVal DataAnoAq_PDFerD As DateTime, ByVal DataFolha_PDFerD As DateTime, ByVal NumCapRH_PDFerD As Integer, ByVal NumFer_PDFerD As Short) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim strWherePrimaryKey As String = ""

        parameters.Add(_ProvDescFeriasDetalhe.Parameters.CodProvDesc_PDFerD, CodProvDesc_PDFerD)
        parameters.Add(_ProvDescFeriasDetalhe.Parameters.NumCapRH_PDFerD, NumCapRH_PDFerD)
        parameters.Add(_ProvDescFeriasDetalhe.Parameters.DataAnoAq_PDFerD, DataAnoAq_PDFerD)
        parameters.Add(_ProvDescFeriasDetalhe.Parameters.NumFer_PDFerD, NumFer_PDFerD)
        parameters.Add(_ProvDescFeriasDetalhe.Parameters.DataFolha_PDFerD, DataFolha_PDFerD)
        parameters.Add(_ProvDescFeriasDetalhe.Parameters.CodDesconto_PDFerD, CodDesconto_PDFerD)

        ' The text starts with whatever CriaDeclaracaoParametros returns for the six-entry
        ' dictionary; the SELECT is appended after it.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' At this point strWherePrimaryKey is still the empty string, so the text ends with "WHERE
        ' ". The key condition is added only after GetWherePrimaryKey fills the variable below.
        strSql = strSql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWherePrimaryKey

        strWherePrimaryKey = Me.GetWherePrimaryKey()

        ' The statement sent is the prefix, the SELECT and the GetWherePrimaryKey condition, with
        ' the six dictionary values passed as parameters.
        Return MyBase.LoadFromSql(strSql + strWherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused afterwards, so one entity always
    ''' hands COM callers the same instance.
    ''' </summary>
    Private ane As ProvDescFeriasDetalheColumnNames
    Public Function ColumnNamesCOM() As ProvDescFeriasDetalheColumnNames
        If ane Is Nothing Then
            ane = New ProvDescFeriasDetalheColumnNames()
        End If

        Return ane
    End Function

    ''' <summary>
    ''' Typed accessor for the current row. Each typed property uses the base Get/Set helper that
    ''' matches the SqlDbType declared for its column in Parameters: SmallInt for Short, Int for
    ''' Integer, DateTime for DateTime.
    ''' </summary>
    Public Overridable Property CodProvDesc_PDFerD() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_PDFerD, "CodProvDesc_PDFerD"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_PDFerD, "CodProvDesc_PDFerD"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only Integer key. The Int parameter and the Integer arguments of LoadByPrimaryKey and
    ''' Delete use the same type.
    ''' </summary>
    Public Overridable Property NumCapRH_PDFerD() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_PDFerD, "NumCapRH_PDFerD"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_PDFerD, "NumCapRH_PDFerD"), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the two date keys that ValidaDadosNotNull requires. When an Info object carries the
    ''' midnight default here, the Info-based methods throw before copying anything.
    ''' </summary>
    Public Overridable Property DataAnoAq_PDFerD() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAnoAq_PDFerD, "DataAnoAq_PDFerD"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAnoAq_PDFerD, "DataAnoAq_PDFerD"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Short key read and written through the Short helpers, like CodProvDesc_PDFerD and
    ''' CodDesconto_PDFerD.
    ''' </summary>
    Public Overridable Property NumFer_PDFerD() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumFer_PDFerD, "NumFer_PDFerD"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumFer_PDFerD, "NumFer_PDFerD"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The second required date key. It gets the same midnight-default check in ValidaDadosNotNull
    ''' as DataAnoAq_PDFerD.
    ''' </summary>
    Public Overridable Property DataFolha_PDFerD() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_PDFerD, "DataFolha_PDFerD"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_PDFerD, "DataFolha_PDFerD"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Short key. It comes first in GetPrimaryKeyFields but is appended last among the keys in
    ''' CreateParameters.
    ''' </summary>
    Public Overridable Property CodDesconto_PDFerD() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodDesconto_PDFerD, "CodDesconto_PDFerD"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodDesconto_PDFerD, "CodDesconto_PDFerD"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The one non-key column. It is absent from GetPrimaryKeyFields and from the delete
    ''' parameters, so only insert, update and the Info overload of AddNew write it.
    ''' </summary>
    Public Overridable Property Valor_PDFerD() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_PDFerD, "Valor_PDFerD"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valor_PDFerD, "Valor_PDFerD"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column: a null column reads as an empty string and an empty string writes
    ''' a null. Visual Basic's = treats Nothing as equal to String.Empty, so assigning Nothing also
    ''' nulls the column. Any other text is converted by SetShortAsString and stored through the
    ''' typed property.
    ''' </summary>
    Public Overridable Property s_CodProvDesc_PDFerD() As String
        Get
            ' The null check runs before any conversion, so a null column never reaches
            ' GetShortAsString.
            If Me.IsColumnNull("CodProvDesc_PDFerD") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc_PDFerD, "CodProvDesc_PDFerD"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CodProvDesc_PDFerD")
            Else
                Me.CodProvDesc_PDFerD = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null/empty mapping as s_CodProvDesc_PDFerD, converting through the Integer helpers.
    ''' </summary>
    Public Overridable Property s_NumCapRH_PDFerD() As String
        Get
            If Me.IsColumnNull("NumCapRH_PDFerD") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_PDFerD, "NumCapRH_PDFerD"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumCapRH_PDFerD")
            Else
                Me.NumCapRH_PDFerD = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null/empty mapping, converting through the DateTime helpers. The text format is set by
    ''' GetDateTimeAsString and SetDateTimeAsString, so text written here should follow the form
    ''' they produce.
    ''' </summary>
    Public Overridable Property s_DataAnoAq_PDFerD() As String
        Get
            If Me.IsColumnNull("DataAnoAq_PDFerD") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAnoAq_PDFerD, "DataAnoAq_PDFerD"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataAnoAq_PDFerD")
            Else
                Me.DataAnoAq_PDFerD = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null/empty mapping through the Short helpers.
    ''' </summary>
    Public Overridable Property s_NumFer_PDFerD() As String
        Get
            If Me.IsColumnNull("NumFer_PDFerD") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumFer_PDFerD, "NumFer_PDFerD"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumFer_PDFerD")
            Else
                Me.NumFer_PDFerD = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null/empty mapping through the DateTime helpers, for the second date key.
    ''' </summary>
    Public Overridable Property s_DataFolha_PDFerD() As String
        Get
            If Me.IsColumnNull("DataFolha_PDFerD") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha_PDFerD, "DataFolha_PDFerD"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataFolha_PDFerD")
            Else
                Me.DataFolha_PDFerD = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null/empty mapping through the Short helpers.
    ''' </summary>
    Public Overridable Property s_CodDesconto_PDFerD() As String
        Get
            If Me.IsColumnNull("CodDesconto_PDFerD") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodDesconto_PDFerD, "CodDesconto_PDFerD"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CodDesconto_PDFerD")
            Else
                Me.CodDesconto_PDFerD = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null/empty mapping through the Double helpers. Writing "" here makes Valor null,
    ''' whereas Valor_PDFerD always stores a number.
    ''' </summary>
    Public Overridable Property s_Valor_PDFerD() As String
        Get
            If Me.IsColumnNull("Valor_PDFerD") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_PDFerD, "Valor_PDFerD"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Valor_PDFerD")
            Else
                Me.Valor_PDFerD = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created once per entity. Conditions added through it accumulate on the entity's Query until
    ''' WhereClauseReset flushes them.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created once per entity. Aggregates accumulate on the Query until AggregateClauseReset
    ''' flushes them.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim sqlColunas As StringBuilder = New StringBuilder()
        Dim sqlValores As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appends the seven column parameters in a fixed order. The positional ? markers built
        ' below are matched to the parameters by position, so the two lists line up only because
        ' both come from this one collection.
        Me.CreateParameters(cmd)

        ' Each parameter name without its at sign becomes a bracketed column name and adds one ?
        ' marker. For example, @Valor_PDFerD yields [Valor_PDFerD], and seven parameters yield
        ' seven markers.
        For Each objParameter As Parameter In cmd.Parameters
            sqlColunas.Append("[")
            sqlColunas.Append(objParameter.Name.Replace("@", ""))
            sqlColunas.Append("],")
            sqlValores.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
        ' supplies seven entries, so neither builder is empty here. The result reads INSERT INTO
        ' [ProvDescFeriasDetalhe] ([CodProvDesc_PDFerD],…,[Valor_PDFerD]) VALUES (?,?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlColunas.ToString(0, sqlColunas.Length - 1), sqlValores.ToString(0, sqlValores.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Uses the same seven parameters in the same order as the insert, and passes the
        ' collection to the base GetSQLUpdate for the statement text.
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlColunas As StringBuilder = New StringBuilder()

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the six key parameters, in CreateParameters order. Valor is not sent, so the row is
        ' identified by its key alone.
        cmd.Parameters.Append(Parameters.CodProvDesc_PDFerD)
        cmd.Parameters.Append(Parameters.NumCapRH_PDFerD)
        cmd.Parameters.Append(Parameters.DataAnoAq_PDFerD)
        cmd.Parameters.Append(Parameters.NumFer_PDFerD)
        cmd.Parameters.Append(Parameters.DataFolha_PDFerD)
        cmd.Parameters.Append(Parameters.CodDesconto_PDFerD)

        ' The command text begins with what CriaDeclaracaoParametros returns for these six
        ' parameters. The DELETE and the GetWherePrimaryKey condition follow it, mirroring
        ' LoadByPrimaryKey.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Shared by insert and update: the six keys first, then Valor. A new column must be appended
    ''' here as well as added to Parameters, ColumnNames and MyFields, because the insert column
    ''' list is read back from this collection.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.CodProvDesc_PDFerD)
        cmd.Parameters.Append(Parameters.NumCapRH_PDFerD)
        cmd.Parameters.Append(Parameters.DataAnoAq_PDFerD)
        cmd.Parameters.Append(Parameters.NumFer_PDFerD)
        cmd.Parameters.Append(Parameters.DataFolha_PDFerD)
        cmd.Parameters.Append(Parameters.CodDesconto_PDFerD)

        cmd.Parameters.Append(Parameters.Valor_PDFerD)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The six key column names in alphabetical order, which is also the argument order of
        ' LoadByPrimaryKey and both Delete overloads. Valor is excluded.
        Return New String() {"CodDesconto_PDFerD", "CodProvDesc_PDFerD", "DataAnoAq_PDFerD", "DataFolha_PDFerD", "NumCapRH_PDFerD", "NumFer_PDFerD"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Each call
    ''' therefore costs up to RowCount moves, whatever row the cursor was on.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount moves RowCount - 1 steps from the start, which leaves
        ' the cursor on the last row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()

            ' With RowCount 1 the range is 0 to -1 and with RowCount 0 it is 0 to -2. Both are
            ' empty, so the cursor stays where Rewind left it.
            For count As Integer = 0 To (MyBase.RowCount - 2)
                MyBase.MoveNext()
            Next

        ElseIf Index <= 0 Then
            ' Reached for zero and for any negative index; both land on the first row.
            MyBase.Rewind()
        Else
            MyBase.Rewind()

            ' Steps Index times from the first row. For example, Index 3 runs count 0 to 2, makes
            ' three MoveNext calls and ends on the fourth row.
            For count As Integer = 0 To (Index - 1)
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Built on first access and handed to Query.SetJoins only that once. Later calls return the
    ''' same proxy, so joins added through it stay attached to the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs the checks that need no database read. Insert, Alter and the Info overload of AddNew
    ''' all call it first. The Catch only rethrows, so callers receive the ValidaDadosNotNull
    ''' exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objProvDescFeriasDetalheInfo As ProvDescFeriasDetalheInfo)
        Try
            'Realizar todas a validações da camada 2 que não precisam de consulta ao banco de dados.
            ValidaDadosNotNull(objProvDescFeriasDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private Sub ValidaDELETE(ByVal CodDesconto_PDFerD As Short, ByVal CodProvDesc_PDFerD As Short, ByVal DataAnoAq_PDFerD As DateTime, ByVal DataFolha_PDFerD As DateTime, ByVal NumCapRH_PDFerD As Integer, ByVal NumFer_PDFerD As Short)
    End Sub

    ''' <summary>
    ''' Collects the names of all missing date keys and throws once, so the caller learns about both
    ''' together. If both dates are unset, "DataAnoAq_PDFerD,DataFolha_PDFerD," goes to
    ''' ExceptionValoresInvalidos with its trailing comma. The Short, Integer and Double fields are
    ''' not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProvDescFeriasDetalheInfo As ProvDescFeriasDetalheInfo)
        Dim strCamposNaoInformados As String = ""
        Try

            ' A time-only Visual Basic date falls on 1/1/0001, so this midnight value equals an
            ' unassigned DateTime. A real date at midnight on any later day passes.
            If objProvDescFeriasDetalheInfo.DataAnoAq_PDFerD = CDate("#12:00:00 AM#") Then
                strCamposNaoInformados = strCamposNaoInformados & "DataAnoAq_PDFerD,"
            End If

            If objProvDescFeriasDetalheInfo.DataFolha_PDFerD = CDate("#12:00:00 AM#") Then
                strCamposNaoInformados = strCamposNaoInformados & "DataFolha_PDFerD,"
            End If

            ' The exception is raised only after both checks, so the list names every missing date
            ' rather than stopping at the first.
            If strCamposNaoInformados <> "" Then Throw New ExceptionValoresInvalidos("", strCamposNaoInformados)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upsert into the loaded rows. If rows are loaded and the search finds this key, that row is
    ''' overwritten; otherwise a new row is added. Validation runs first, so an invalid Info neither
    ''' adds nor changes a row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objProvDescFeriasDetalheInfo As ProvDescFeriasDetalheInfo)
        Try

            ValidaDados(objProvDescFeriasDetalheInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objProvDescFeriasDetalheInfo)

                ' EOF after the search means no loaded row has this key, so a fresh row is added
                ' to receive the values.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' All seven values are copied, keys included. When an existing row was found, its keys
            ' are rewritten with equal values and only Valor can differ.
            Me.CodProvDesc_PDFerD = objProvDescFeriasDetalheInfo.CodProvDesc_PDFerD
            Me.NumCapRH_PDFerD = objProvDescFeriasDetalheInfo.NumCapRH_PDFerD
            Me.DataAnoAq_PDFerD = objProvDescFeriasDetalheInfo.DataAnoAq_PDFerD
            Me.NumFer_PDFerD = objProvDescFeriasDetalheInfo.NumFer_PDFerD
            Me.DataFolha_PDFerD = objProvDescFeriasDetalheInfo.DataFolha_PDFerD
            Me.CodDesconto_PDFerD = objProvDescFeriasDetalheInfo.CodDesconto_PDFerD
            Me.Valor_PDFerD = objProvDescFeriasDetalheInfo.Valor_PDFerD

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Insert(ByVal objProvDescFeriasDetalheInfo As ProvDescFeriasDetalheInfo)
        Try

            ' Validation runs before the base Insert, so an Info with a missing date key never
            ' reaches it.
            ValidaDados(objProvDescFeriasDetalheInfo)
            MyBase.Insert(objProvDescFeriasDetalheInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Alter(ByVal objProvDescFeriasDetalheInfo As ProvDescFeriasDetalheInfo)
        Try
            ' Same order as Insert: a failed date check stops the call before the base Alter runs.
            ValidaDados(objProvDescFeriasDetalheInfo)
            MyBase.Alter(objProvDescFeriasDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload taking the six keys in alphabetical order. It packs them into a fresh
    ''' Info, leaves Valor at its default and delegates to the Info overload, which does the actual
    ''' delete.
    ''' </summary>
    Public Sub Delete(ByVal CodDesconto_PDFerD As Short, ByVal CodProvDesc_PDFerD As Short, ByVal DataAnoAq_PDFerD As DateTime, ByVal DataFolha_PDFerD As DateTime, ByVal NumCapRH_PDFerD As Integer, ByVal NumFer_PDFerD As Short)
        Try
            'Realiza as validações
            ValidaDELETE(CodDesconto_PDFerD, CodProvDesc_PDFerD, DataAnoAq_PDFerD, DataFolha_PDFerD, NumCapRH_PDFerD, NumFer_PDFerD)

            Dim objProvDescFeriasDetalheInfo As ProvDescFeriasDetalheInfo = New ProvDescFeriasDetalheInfo()
            objProvDescFeriasDetalheInfo.CodProvDesc_PDFerD = CodProvDesc_PDFerD
            objProvDescFeriasDetalheInfo.NumCapRH_PDFerD = NumCapRH_PDFerD
            objProvDescFeriasDetalheInfo.DataAnoAq_PDFerD = DataAnoAq_PDFerD
            objProvDescFeriasDetalheInfo.NumFer_PDFerD = NumFer_PDFerD
            objProvDescFeriasDetalheInfo.DataFolha_PDFerD = DataFolha_PDFerD
            objProvDescFeriasDetalheInfo.CodDesconto_PDFerD = CodDesconto_PDFerD

            Delete(objProvDescFeriasDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objProvDescFeriasDetalheInfo As ProvDescFeriasDetalheInfo)
        Dim objProvDescFeriasDetalhe As ProvDescFeriasDetalhe = New ProvDescFeriasDetalhe()
        Try
            'Realiza as validações
            ValidaDELETE(objProvDescFeriasDetalheInfo.CodDesconto_PDFerD, objProvDescFeriasDetalheInfo.CodProvDesc_PDFerD, objProvDescFeriasDetalheInfo.DataAnoAq_PDFerD, objProvDescFeriasDetalheInfo.DataFolha_PDFerD, objProvDescFeriasDetalheInfo.NumCapRH_PDFerD, objProvDescFeriasDetalheInfo.NumFer_PDFerD)

            ' The base delete runs first. The steps below only remove the same record from the
            ' loaded rows, and they are skipped entirely if the base call throws.
            MyBase.Delete(objProvDescFeriasDetalheInfo)

            ' With nothing loaded there is no local row to remove. Returning here also means
            ' position and filter are never stored, so their restore is skipped as well.
            If MyBase.RowCount = 0 Then
                Exit Sub
            End If
            ' Guarda a posição atual e o filtro do DataView
            MyBase.ArmazenarPosicaoEFiltro()

            ' Only the six key values are copied into the search object; Valor is left at its
            ' default. Position and filter are stored before this search so RestaurarPosicaoFiltro
            ' can return the view to them afterwards.
            Dim objProv_Desc_Ferias_DetalheProcurarInfo As ProvDescFeriasDetalheInfo = New ProvDescFeriasDetalheInfo()

            objProv_Desc_Ferias_DetalheProcurarInfo.CodProvDesc_PDFerD = objProvDescFeriasDetalheInfo.CodProvDesc_PDFerD
            objProv_Desc_Ferias_DetalheProcurarInfo.NumCapRH_PDFerD = objProvDescFeriasDetalheInfo.NumCapRH_PDFerD
            objProv_Desc_Ferias_DetalheProcurarInfo.DataAnoAq_PDFerD = objProvDescFeriasDetalheInfo.DataAnoAq_PDFerD
            objProv_Desc_Ferias_DetalheProcurarInfo.NumFer_PDFerD = objProvDescFeriasDetalheInfo.NumFer_PDFerD
            objProv_Desc_Ferias_DetalheProcurarInfo.DataFolha_PDFerD = objProvDescFeriasDetalheInfo.DataFolha_PDFerD
            objProv_Desc_Ferias_DetalheProcurarInfo.CodDesconto_PDFerD = objProvDescFeriasDetalheInfo.CodDesconto_PDFerD

            ' Seleciona apenas um registro
            MyBase.FindByPrimaryKey(objProv_Desc_Ferias_DetalheProcurarInfo)

            ' Exclui o item selecionado
            If Not Me.DefaultView.EOF Then
                ' Removes just the current row, the one the search landed on, and accepts that
                ' change for the current row alone. The EOF guard skips both when the record was
                ' not among the loaded rows.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If
            ' Restaura para o DataView sua posição e filtragem original
            MyBase.RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As ProvDescFeriasDetalheInfo
        Dim objProvDescFeriasDetalheInfo As ProvDescFeriasDetalheInfo = New ProvDescFeriasDetalheInfo()

        ' This condition is false when BOF or EOF is true, which means the view has no current
        ' row. In that case the returned object keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Copies all seven columns, Valor included, so the result can be passed straight back
            ' to AddNew, Insert or Alter.
            objProvDescFeriasDetalheInfo.CodProvDesc_PDFerD = CodProvDesc_PDFerD
            objProvDescFeriasDetalheInfo.NumCapRH_PDFerD = NumCapRH_PDFerD
            objProvDescFeriasDetalheInfo.DataAnoAq_PDFerD = DataAnoAq_PDFerD
            objProvDescFeriasDetalheInfo.NumFer_PDFerD = NumFer_PDFerD
            objProvDescFeriasDetalheInfo.DataFolha_PDFerD = DataFolha_PDFerD
            objProvDescFeriasDetalheInfo.CodDesconto_PDFerD = CodDesconto_PDFerD
            objProvDescFeriasDetalheInfo.Valor_PDFerD = Valor_PDFerD
        End If
        Return objProvDescFeriasDetalheInfo
    End Function


#Region "Parameters"
    ''' <summary>
    ''' Factory for ADO parameters. Each property calls CriaADODBAParameter anew on every access
    ''' instead of caching a result. The text after the at sign is the column name, which
    ''' GetInsertCommand and AddJoinCondition recover by stripping the at sign, so the two must stay
    ''' identical.
    ''' </summary>
    <ComVisible(False)>
    Public class Parameters

        Public Shared ReadOnly Property CodProvDesc_PDFerD As Parameter
            Get
                ' Declared SmallInt, matching the Short typed property and the Short arguments
                ' that feed it.
                Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_PDFerD", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCapRH_PDFerD As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_PDFerD", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAnoAq_PDFerD As Parameter
            Get
                ' Declared DateTime. The key dates travel through these parameters, not as literal
                ' text in the statement.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAq_PDFerD", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumFer_PDFerD As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumFer_PDFerD", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFolha_PDFerD As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_PDFerD", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodDesconto_PDFerD As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDesconto_PDFerD", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_PDFerD As Parameter
            Get
                ' The only parameter built from an ADO DataTypeEnum value with two size arguments;
                ' every other one passes an SqlDbType and 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_PDFerD", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible mirror of ColumnNames, which is marked ComVisible(False). COM clients read the
    ''' same names through these instance properties, reached via ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class ProvDescFeriasDetalheColumnNames

        Public ReadOnly Property CodProvDesc_PDFerD As String
            Get
                ' Returns the constant from ColumnNames, so the COM view and the constants cannot
                ' drift apart.
                Return ProvDescFeriasDetalhe.ColumnNames.CodProvDesc_PDFerD
            End Get
        End Property

        Public ReadOnly Property NumCapRH_PDFerD As String
            Get
                Return ProvDescFeriasDetalhe.ColumnNames.NumCapRH_PDFerD
            End Get
        End Property

        Public ReadOnly Property DataAnoAq_PDFerD As String
            Get
                Return ProvDescFeriasDetalhe.ColumnNames.DataAnoAq_PDFerD
            End Get
        End Property

        Public ReadOnly Property NumFer_PDFerD As String
            Get
                Return ProvDescFeriasDetalhe.ColumnNames.NumFer_PDFerD
            End Get
        End Property

        Public ReadOnly Property DataFolha_PDFerD As String
            Get
                Return ProvDescFeriasDetalhe.ColumnNames.DataFolha_PDFerD
            End Get
        End Property

        Public ReadOnly Property CodDesconto_PDFerD As String
            Get
                Return ProvDescFeriasDetalhe.ColumnNames.CodDesconto_PDFerD
            End Get
        End Property

        Public ReadOnly Property Valor_PDFerD As String
            Get
                Return ProvDescFeriasDetalhe.ColumnNames.Valor_PDFerD
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Column names as constants, each equal to its property name. WhereClause, AggregateClause and
    ''' TearOffJoinParameter pass them when building conditions, and the join tear-off uses them as
    ''' dictionary keys.
    ''' </summary>
    <ComVisible(False)>
    Public class ColumnNames
        Public Const CodProvDesc_PDFerD As String = "CodProvDesc_PDFerD"
        Public Const NumCapRH_PDFerD As String = "NumCapRH_PDFerD"
        Public Const DataAnoAq_PDFerD As String = "DataAnoAq_PDFerD"
        Public Const NumFer_PDFerD As String = "NumFer_PDFerD"
        Public Const DataFolha_PDFerD As String = "DataFolha_PDFerD"
        Public Const CodDesconto_PDFerD As String = "CodDesconto_PDFerD"
        Public Const Valor_PDFerD As String = "Valor_PDFerD"
    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' One Field slot per column, held by the fields instance and passed with the column name to
    ''' GetField by the typed properties.
    ''' </summary>
    Private Class MyFields
        Public Property CodProvDesc_PDFerD As Field
        Public Property NumCapRH_PDFerD As Field
        Public Property DataAnoAq_PDFerD As Field
        Public Property NumFer_PDFerD As Field
        Public Property DataFolha_PDFerD As Field
        Public Property CodDesconto_PDFerD As Field
        Public Property Valor_PDFerD As Field
    End Class
#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Filter builder for one entity. The column properties each cache one WhereParameter, while
    ''' TearOff creates and registers a fresh one on every access.
    ''' </summary>
    <ComVisible(False)>
    Public class WhereClause

        Private _CodProvDesc_PDFerD_W As WhereParameter = Nothing
        Private _NumCapRH_PDFerD_W As WhereParameter = Nothing
        Private _DataAnoAq_PDFerD_W As WhereParameter = Nothing
        Private _NumFer_PDFerD_W As WhereParameter = Nothing
        Private _DataFolha_PDFerD_W As WhereParameter = Nothing
        Private _CodDesconto_PDFerD_W As WhereParameter = Nothing
        Private _Valor_PDFerD_W As WhereParameter = Nothing

        Private _entity As BusinessEntity

        ''' <summary>
        ''' Keeps the owning entity so that every condition is registered on that entity's Query
        ''' under its QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once, so TearOff always returns the same helper; the helper itself does not
        ''' cache.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first access registers an equality condition through TearOff and keeps it; later
        ''' accesses return the same object without registering again. Read
        ''' TearOff.CodProvDesc_PDFerD to add a second condition on this column.
        ''' </summary>
        Public ReadOnly Property CodProvDesc_PDFerD() As WhereParameter
            Get
                If _CodProvDesc_PDFerD_W Is Nothing Then
                    _CodProvDesc_PDFerD_W = TearOff.CodProvDesc_PDFerD

                End If

                Return _CodProvDesc_PDFerD_W

            End Get
        End Property
        Public ReadOnly Property NumCapRH_PDFerD() As WhereParameter
            Get
                If _NumCapRH_PDFerD_W Is Nothing Then
                    _NumCapRH_PDFerD_W = TearOff.NumCapRH_PDFerD

                End If

                Return _NumCapRH_PDFerD_W

            End Get
        End Property
        Public ReadOnly Property DataAnoAq_PDFerD() As WhereParameter
            Get
                If _DataAnoAq_PDFerD_W Is Nothing Then
                    _DataAnoAq_PDFerD_W = TearOff.DataAnoAq_PDFerD

                End If

                Return _DataAnoAq_PDFerD_W

            End Get
        End Property
        Public ReadOnly Property NumFer_PDFerD() As WhereParameter
            Get
                If _NumFer_PDFerD_W Is Nothing Then
                    _NumFer_PDFerD_W = TearOff.NumFer_PDFerD

                End If

                Return _NumFer_PDFerD_W

            End Get
        End Property
        Public ReadOnly Property DataFolha_PDFerD() As WhereParameter
            Get
                If _DataFolha_PDFerD_W Is Nothing Then
                    _DataFolha_PDFerD_W = TearOff.DataFolha_PDFerD

                End If

                Return _DataFolha_PDFerD_W

            End Get
        End Property
        Public ReadOnly Property CodDesconto_PDFerD() As WhereParameter
            Get
                If _CodDesconto_PDFerD_W Is Nothing Then
                    _CodDesconto_PDFerD_W = TearOff.CodDesconto_PDFerD

                End If

                Return _CodDesconto_PDFerD_W

            End Get
        End Property
        ''' <summary>
        ''' Valor can be filtered like any key column, although the entity's key never includes it.
        ''' </summary>
        Public ReadOnly Property Valor_PDFerD() As WhereParameter
            Get
                If _Valor_PDFerD_W Is Nothing Then
                    _Valor_PDFerD_W = TearOff.Valor_PDFerD

                End If

                Return _Valor_PDFerD_W

            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and then flushes the query's where list, keeping the two in
        ''' step. After a reset, the next column access registers a new condition instead of
        ''' returning one the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodProvDesc_PDFerD_W = Nothing
            _NumCapRH_PDFerD_W = Nothing
            _DataAnoAq_PDFerD_W = Nothing
            _NumFer_PDFerD_W = Nothing
            _DataFolha_PDFerD_W = Nothing
            _CodDesconto_PDFerD_W = Nothing
            _Valor_PDFerD_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        <ComVisible(False)>
        Public class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the clause so that every property can reach the entity's Query and QuerySource
            ''' through it.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each access builds a new equality WhereParameter for the column, registers it on the
            ''' entity's Query under QuerySource and returns it. Two reads therefore add two
            ''' conditions.
            ''' </summary>
            Public ReadOnly Property CodProvDesc_PDFerD() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc_PDFerD, Parameters.CodProvDesc_PDFerD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_PDFerD() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_PDFerD, Parameters.NumCapRH_PDFerD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    return where
                End Get
            End Property

            Public ReadOnly Property DataAnoAq_PDFerD() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAq_PDFerD, Parameters.DataAnoAq_PDFerD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    return where
                End Get
            End Property

            Public ReadOnly Property NumFer_PDFerD() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumFer_PDFerD, Parameters.NumFer_PDFerD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_PDFerD() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_PDFerD, Parameters.DataFolha_PDFerD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    return where
                End Get
            End Property

            Public ReadOnly Property CodDesconto_PDFerD() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDesconto_PDFerD, Parameters.CodDesconto_PDFerD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    return where
                End Get
            End Property

            Public ReadOnly Property Valor_PDFerD() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_PDFerD, Parameters.Valor_PDFerD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
    End Class
#End Region

#Region "AggregateClause"
    ''' <summary>
    ''' Same pattern as WhereClause for aggregates: each column property caches its parameter on
    ''' first access, while TearOff hands out a freshly registered one on every access.
    ''' </summary>
    <ComVisible(False)>
    Public class AggregateClause

        Private _CodProvDesc_PDFerD_W As AggregateParameter = Nothing
        Private _NumCapRH_PDFerD_W As AggregateParameter = Nothing
        Private _DataAnoAq_PDFerD_W As AggregateParameter = Nothing
        Private _NumFer_PDFerD_W As AggregateParameter = Nothing
        Private _DataFolha_PDFerD_W As AggregateParameter = Nothing
        Private _CodDesconto_PDFerD_W As AggregateParameter = Nothing
        Private _Valor_PDFerD_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity

        ''' <summary>
        ''' Keeps the owning entity so that aggregates are added to its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_PDFerD() As AggregateParameter
            Get
                If _CodProvDesc_PDFerD_W Is Nothing Then
                    _CodProvDesc_PDFerD_W = TearOff.CodProvDesc_PDFerD

                End If

                Return _CodProvDesc_PDFerD_W

            End Get
        End Property
        Public ReadOnly Property NumCapRH_PDFerD() As AggregateParameter
            Get
                If _NumCapRH_PDFerD_W Is Nothing Then
                    _NumCapRH_PDFerD_W = TearOff.NumCapRH_PDFerD

                End If

                Return _NumCapRH_PDFerD_W

            End Get
        End Property
        Public ReadOnly Property DataAnoAq_PDFerD() As AggregateParameter
            Get
                If _DataAnoAq_PDFerD_W Is Nothing Then
                    _DataAnoAq_PDFerD_W = TearOff.DataAnoAq_PDFerD

                End If

                Return _DataAnoAq_PDFerD_W

            End Get
        End Property
        Public ReadOnly Property NumFer_PDFerD() As AggregateParameter
            Get
                If _NumFer_PDFerD_W Is Nothing Then
                    _NumFer_PDFerD_W = TearOff.NumFer_PDFerD

                End If

                Return _NumFer_PDFerD_W

            End Get
        End Property
        Public ReadOnly Property DataFolha_PDFerD() As AggregateParameter
            Get
                If _DataFolha_PDFerD_W Is Nothing Then
                    _DataFolha_PDFerD_W = TearOff.DataFolha_PDFerD

                End If

                Return _DataFolha_PDFerD_W

            End Get
        End Property
        Public ReadOnly Property CodDesconto_PDFerD() As AggregateParameter
            Get
                If _CodDesconto_PDFerD_W Is Nothing Then
                    _CodDesconto_PDFerD_W = TearOff.CodDesconto_PDFerD

                End If

                Return _CodDesconto_PDFerD_W

            End Get
        End Property
        Public ReadOnly Property Valor_PDFerD() As AggregateParameter
            Get
                If _Valor_PDFerD_W Is Nothing Then
                    _Valor_PDFerD_W = TearOff.Valor_PDFerD

                End If

                Return _Valor_PDFerD_W

            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregates and flushes the Query's aggregate list together, so a later
        ''' access registers anew.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _CodProvDesc_PDFerD_W = Nothing
            _NumCapRH_PDFerD_W = Nothing
            _DataAnoAq_PDFerD_W = Nothing
            _NumFer_PDFerD_W = Nothing
            _DataFolha_PDFerD_W = Nothing
            _CodDesconto_PDFerD_W = Nothing
            _Valor_PDFerD_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        <ComVisible(False)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each access adds a new aggregate to the Query. Unlike the where tear-off, no table
            ''' name is passed.
            ''' </summary>
            Public ReadOnly Property CodProvDesc_PDFerD() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc_PDFerD, Parameters.CodProvDesc_PDFerD)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_PDFerD() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_PDFerD, Parameters.NumCapRH_PDFerD)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    return where
                End Get
            End Property

            Public ReadOnly Property DataAnoAq_PDFerD() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAq_PDFerD, Parameters.DataAnoAq_PDFerD)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    return where
                End Get
            End Property

            Public ReadOnly Property NumFer_PDFerD() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumFer_PDFerD, Parameters.NumFer_PDFerD)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_PDFerD() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_PDFerD, Parameters.DataFolha_PDFerD)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    return where
                End Get
            End Property

            Public ReadOnly Property CodDesconto_PDFerD() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDesconto_PDFerD, Parameters.CodDesconto_PDFerD)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    return where
                End Get
            End Property

            Public ReadOnly Property Valor_PDFerD() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_PDFerD, Parameters.Valor_PDFerD)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter obtained from JoinsProxy. Conditions live in its JoinConditions
    ''' dictionary keyed by column text, so repeated requests for the same key return the stored
    ''' condition instead of adding another.
    ''' </summary>
    <ComVisible(False)>
    Public class JoinClause

        Private _CodProvDesc_PDFerD_J As JoinCondition = Nothing
        Private _NumCapRH_PDFerD_J As JoinCondition = Nothing
        Private _DataAnoAq_PDFerD_J As JoinCondition = Nothing
        Private _NumFer_PDFerD_J As JoinCondition = Nothing
        Private _DataFolha_PDFerD_J As JoinCondition = Nothing
        Private _CodDesconto_PDFerD_J As JoinCondition = Nothing
        Private _Valor_PDFerD_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Does not copy the JoinParameter; every change made through this wrapper lands on the one
        ''' stored in the proxy.
        ''' </summary>
        Public Sub New(ByVal JParameter as JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' Shares this wrapper's JoinParameter, so conditions the tear-off adds land in
                    ' the same dictionary.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Delegates to the JoinParameter's result-column list; ClearResultColumn empties that same
        ''' list.
        ''' </summary>
        Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and this wrapper's cache together, so no cached property
        ''' returns a condition the dictionary no longer holds. Other wrappers over the same
        ''' JoinParameter keep their own caches.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodProvDesc_PDFerD_J = Nothing
            Me._NumCapRH_PDFerD_J = Nothing
            Me._DataAnoAq_PDFerD_J = Nothing
            Me._NumFer_PDFerD_J = Nothing
            Me._DataFolha_PDFerD_J = Nothing
            Me._CodDesconto_PDFerD_J = Nothing
            Me._Valor_PDFerD_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand=WhereParameter.Operand.Equal) As JoinCondition

            Dim fromColumn As String
            Dim joinCondition As JoinCondition

            If FromJoinClause Is Nothing Then
                fromColumn = ColumnParameter.Name.Replace("@", "")
            Else
                fromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition is returned as it is, so the Operand of a repeated call is
            ' ignored; the first call for a key decides the operand.
            If Me._joinparameter.JoinConditions.ContainsKey(fromColumn) Then
                joinCondition = Me._joinparameter.JoinConditions(fromColumn)
            Else
                ' New conditions use the given Operand and pass Nothing where the tear-off
                ' properties pass the table name ProvDescFeriasDetalhe.
                joinCondition = new JoinCondition(fromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCondition)
            End If

            Return joinCondition
        End Function

        ''' <summary>
        ''' Cached on first access. JoinsProxy hands out a new JoinClause on every read, so this
        ''' cache lasts only as long as one wrapper, but the tear-off's dictionary check still
        ''' prevents duplicate conditions.
        ''' </summary>
        Public ReadOnly Property CodProvDesc_PDFerD() As JoinCondition
            Get
                If _CodProvDesc_PDFerD_J Is Nothing Then
                    _CodProvDesc_PDFerD_J = TearOff.CodProvDesc_PDFerD

                End If

                Return _CodProvDesc_PDFerD_J

            End Get
        End Property
        Public ReadOnly Property NumCapRH_PDFerD() As JoinCondition
            Get
                If _NumCapRH_PDFerD_J Is Nothing Then
                    _NumCapRH_PDFerD_J = TearOff.NumCapRH_PDFerD

                End If

                Return _NumCapRH_PDFerD_J

            End Get
        End Property
        Public ReadOnly Property DataAnoAq_PDFerD() As JoinCondition
            Get
                If _DataAnoAq_PDFerD_J Is Nothing Then
                    _DataAnoAq_PDFerD_J = TearOff.DataAnoAq_PDFerD

                End If

                Return _DataAnoAq_PDFerD_J

            End Get
        End Property
        Public ReadOnly Property NumFer_PDFerD() As JoinCondition
            Get
                If _NumFer_PDFerD_J Is Nothing Then
                    _NumFer_PDFerD_J = TearOff.NumFer_PDFerD

                End If

                Return _NumFer_PDFerD_J

            End Get
        End Property
        Public ReadOnly Property DataFolha_PDFerD() As JoinCondition
            Get
                If _DataFolha_PDFerD_J Is Nothing Then
                    _DataFolha_PDFerD_J = TearOff.DataFolha_PDFerD

                End If

                Return _DataFolha_PDFerD_J

            End Get
        End Property
        Public ReadOnly Property CodDesconto_PDFerD() As JoinCondition
            Get
                If _CodDesconto_PDFerD_J Is Nothing Then
                    _CodDesconto_PDFerD_J = TearOff.CodDesconto_PDFerD

                End If

                Return _CodDesconto_PDFerD_J

            End Get
        End Property
        Public ReadOnly Property Valor_PDFerD() As JoinCondition
            Get
                If _Valor_PDFerD_J Is Nothing Then
                    _Valor_PDFerD_J = TearOff.Valor_PDFerD

                End If

                Return _Valor_PDFerD_J

            End Get
        End Property

        <ComVisible(False)>
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Returns the condition stored under the bare column name, or creates an equality
            ''' condition tagged with ProvDescFeriasDetalhe and stores it. A condition added earlier
            ''' by AddJoinCondition without a FromJoinClause uses the same bare key, so this
            ''' property returns that one instead.
            ''' </summary>
            Public ReadOnly Property CodProvDesc_PDFerD() As JoinCondition
                Get

                    Dim xJoin As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodProvDesc_PDFerD) Then
                        xJoin = Me._clause.JoinConditions(ColumnNames.CodProvDesc_PDFerD)
                    Else
                        ' The condition starts as an equality with an empty third argument, the
                        ' same shape AddJoinCondition builds apart from the table name.
                        xJoin = New JoinCondition(ColumnNames.CodProvDesc_PDFerD, Parameters.CodProvDesc_PDFerD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFeriasDetalhe")
                        Me._clause.AddJoinCondition(xJoin)
                    End If

                    Return xJoin
                End Get
            End Property

            Public ReadOnly Property NumCapRH_PDFerD() As JoinCondition
                Get

                    Dim xJoin As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_PDFerD) Then
                        xJoin = Me._clause.JoinConditions(ColumnNames.NumCapRH_PDFerD)
                    Else
                        xJoin = New JoinCondition(ColumnNames.NumCapRH_PDFerD, Parameters.NumCapRH_PDFerD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFeriasDetalhe")
                        Me._clause.AddJoinCondition(xJoin)
                    End If

                    Return xJoin
                End Get
            End Property

            Public ReadOnly Property DataAnoAq_PDFerD() As JoinCondition
                Get

                    Dim xJoin As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAnoAq_PDFerD) Then
                        xJoin = Me._clause.JoinConditions(ColumnNames.DataAnoAq_PDFerD)
                    Else
                        xJoin = New JoinCondition(ColumnNames.DataAnoAq_PDFerD, Parameters.DataAnoAq_PDFerD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFeriasDetalhe")
                        Me._clause.AddJoinCondition(xJoin)
                    End If

                    Return xJoin
                End Get
            End Property

            Public ReadOnly Property NumFer_PDFerD() As JoinCondition
                Get

                    Dim xJoin As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumFer_PDFerD) Then
                        xJoin = Me._clause.JoinConditions(ColumnNames.NumFer_PDFerD)
                    Else
                        xJoin = New JoinCondition(ColumnNames.NumFer_PDFerD, Parameters.NumFer_PDFerD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFeriasDetalhe")
                        Me._clause.AddJoinCondition(xJoin)
                    End If

                    Return xJoin
                End Get
            End Property

            Public ReadOnly Property DataFolha_PDFerD() As JoinCondition
                Get

                    Dim xJoin As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFolha_PDFerD) Then
                        xJoin = Me._clause.JoinConditions(ColumnNames.DataFolha_PDFerD)
                    Else
                        xJoin = New JoinCondition(ColumnNames.DataFolha_PDFerD, Parameters.DataFolha_PDFerD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFeriasDetalhe")
                        Me._clause.AddJoinCondition(xJoin)
                    End If

                    Return xJoin
                End Get
            End Property

            Public ReadOnly Property CodDesconto_PDFerD() As JoinCondition
                Get

                    Dim xJoin As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodDesconto_PDFerD) Then
                        xJoin = Me._clause.JoinConditions(ColumnNames.CodDesconto_PDFerD)
                    Else
                        xJoin = New JoinCondition(ColumnNames.CodDesconto_PDFerD, Parameters.CodDesconto_PDFerD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFeriasDetalhe")
                        Me._clause.AddJoinCondition(xJoin)
                    End If

                    Return xJoin
                End Get
            End Property

            Public ReadOnly Property Valor_PDFerD() As JoinCondition
                Get

                    Dim xJoin As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_PDFerD) Then
                        xJoin = Me._clause.JoinConditions(ColumnNames.Valor_PDFerD)
                    Else
                        xJoin = New JoinCondition(ColumnNames.Valor_PDFerD, Parameters.Valor_PDFerD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescFeriasDetalhe")
                        Me._clause.AddJoinCondition(xJoin)
                    End If

                    Return xJoin
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
    End Class
#End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' List of join parameters keyed by alias. Joins on the entity returns a single instance of it,
    ''' already attached to the query.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Wraps the stored JoinParameter in a new JoinClause on each read and returns Nothing for
        ''' an unknown alias, so check the result before using it.
        ''' </summary>
        Default Public ReadOnly Property Item( ByVal JoinedAlias as String ) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    return nothing
                End If
            End Get
        End Property
    End Class
#End Region

End Class
