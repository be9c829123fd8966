' Wraps the HistoricoArquivoVinculado table as an entity backed by an ADO recordset. Load methods
' fill the recordset, typed and string properties read and write the current row's columns, and
' the Get*Command overrides give the base class the parameterised INSERT, UPDATE and DELETE text
' used when saving. The BLL methods copy between the current row and a
' HistoricoArquivoVinculadoInfo object, checking required columns first. The nested Where,
' Aggregate and Join classes register parameters on the entity's Query object and cache one
' parameter per column until reset. QuerySource, set in the constructor, is the table name that
' every statement and clause here builds on.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Facility = Talledex.UAU.DAL
Imports UAUADODB
#End Region

''' <summary>
''' Encapsulates the 'HistoricoArquivoVinculado' table
''' </summary>
Public MustInherit Class _HistoricoArquivoVinculado
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field reference per column; every typed property hands the matching one to
    ''' GetField along with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields
    ''' <summary>
    ''' Where, Aggregate and Joins each create their object on first read and keep it for the life
    ''' of the instance. Parameters registered through them therefore build up on the same Query
    ''' until they are reset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Joins also registers this proxy with Query.SetJoins when it first creates it.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Every load, command and clause in this class takes the table name from QuerySource, so it
    ''' must be set before any of them runs.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "HistoricoArquivoVinculado"
    End Sub

#Region "Methods"
    ''' <summary>
    ''' The parameterless form only appends an empty row through the base class. The overload that
    ''' takes an info object validates it and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table into the recordset. No parameters are passed, so the statement
    ''' runs as plain text, and the result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_harq As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary
        Dim wherePrimaryKey As String = ""
        ' The dictionary key is the Parameter object from the Parameters class, whose name is
        ' @Num_harq, and the value is the key being looked up.
        parameters.Add(_HistoricoArquivoVinculado.Parameters.Num_harq, Num_harq)

        Dim Sql As String = Facility.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePrimaryKey is still an empty string when this text is put together. The key
        ' condition reaches the SQL only through the concatenation passed to LoadFromSql.
        Sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

        wherePrimaryKey = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(Sql & wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created on first use by ColumnNamesCOM and then reused, so each entity holds at most one.
    ''' </summary>
    Private vc As HistoricoArquivoVinculadoColumnNames

    ''' <summary>
    ''' Every call after the first returns the same object. COM callers use this route because the
    ''' constant-based ColumnNames class is marked ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As HistoricoArquivoVinculadoColumnNames

        If vc Is Nothing Then
            vc = New HistoricoArquivoVinculadoColumnNames
        End If

        Return vc
    End Function

    ''' <summary>
    ''' Maps to table field 'Num_harq'
    ''' </summary>
    Public Overridable Property Num_harq() As Integer
        Get
            ' The typed getters convert through the base helper for their type: GetInteger here,
            ' then GetString, GetShort, GetByte or GetDateTime for the columns below.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_harq, "Num_harq"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_harq, "Num_harq"), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'Identificador_harq'
    ''' </summary>
    Public Overridable Property Identificador_harq() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Identificador_harq, "Identificador_harq"))
        End Get
        Set(ByVal value As String)
            ' The parameter definitions give Identificador_harq and Caminho_harq VarChar sizes of
            ' 100 and 500. This property does not check the length it is given.
            MyBase.SetString(MyBase.GetField(Me.fields.Identificador_harq, "Identificador_harq"), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'Empresa_harq'
    ''' </summary>
    Public Overridable Property Empresa_harq() As Short
        Get
            ' Mapped as Short to match the SmallInt parameter defined for Empresa_harq.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_harq, "Empresa_harq"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_harq, "Empresa_harq"), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'Acao_harq'
    ''' </summary>
    Public Overridable Property Acao_harq() As Byte
        Get
            ' Acao_harq and Origem_harq are Byte, matching their TinyInt parameters, so only
            ' values from 0 to 255 can be assigned through these properties.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Acao_harq, "Acao_harq"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Acao_harq, "Acao_harq"), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'Caminho_harq'
    ''' </summary>
    Public Overridable Property Caminho_harq() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Caminho_harq, "Caminho_harq"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Caminho_harq, "Caminho_harq"), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'UsrCad_harq'
    ''' </summary>
    Public Overridable Property UsrCad_harq() As String
        Get
            ' The matching parameter is VarChar of size 8, and this setter does not enforce that
            ' length.
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_harq, "UsrCad_harq"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_harq, "UsrCad_harq"), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'DataCad_harq'
    ''' </summary>
    Public Overridable Property DataCad_harq() As Date
        Get
            ' Mapped as Date to match the DateTime parameter defined for DataCad_harq.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_harq, "DataCad_harq"))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_harq, "DataCad_harq"), value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'Origem_harq'
    ''' </summary>
    Public Overridable Property Origem_harq() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Origem_harq, "Origem_harq"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Origem_harq, "Origem_harq"), value)
        End Set
    End Property


    ''' <summary>
    ''' Maps to table field 'Num_harq'
    ''' </summary>
    Public Overridable Property s_Num_harq() As String
        Get
            ' The string forms return an empty string for a NULL column, so the typed getter runs
            ' only when the column holds a value. A NULL Num_harq reads as "", while a stored
            ' value reads as GetIntegerAsString renders it.
            If MyBase.IsColumnNull(ColumnNames.Num_harq) Then
                Return String.Empty
            Else

                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_harq, "Num_harq"))

            End If
        End Get
        Set(ByVal value As String)
            ' An empty string stores NULL instead of being converted. In Visual Basic a Nothing
            ' string also compares equal to String.Empty, so assigning Nothing nulls the column
            ' too. Any other text goes through SetIntegerAsString and then the typed Num_harq
            ' setter.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_harq)
            Else
                Me.Num_harq = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'Identificador_harq'
    ''' </summary>
    Public Overridable Property s_Identificador_harq() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Identificador_harq) Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Identificador_harq, "Identificador_harq"))

            End If
        End Get
        Set(ByVal value As String)
            ' For the text columns this means an empty string can never be stored through an s_
            ' property, because "" becomes NULL. The typed Identificador_harq setter stores the
            ' value exactly as given.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Identificador_harq)
            Else
                Me.Identificador_harq = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'Empresa_harq'
    ''' </summary>
    Public Overridable Property s_Empresa_harq() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_harq) Then
                Return String.Empty
            Else

                ' AddNew(info) and GetInfoData handle NULL explicitly for Empresa_harq alone. This
                ' pair of accessors lets text-based callers read and set that NULL.
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_harq, "Empresa_harq"))

            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_harq)
            Else
                Me.Empresa_harq = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'Acao_harq'
    ''' </summary>
    Public Overridable Property s_Acao_harq() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Acao_harq) Then
                Return String.Empty
            Else

                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Acao_harq, "Acao_harq"))

            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Acao_harq)
            Else
                Me.Acao_harq = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'Caminho_harq'
    ''' </summary>
    Public Overridable Property s_Caminho_harq() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Caminho_harq) Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Caminho_harq, "Caminho_harq"))

            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Caminho_harq)
            Else
                Me.Caminho_harq = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'UsrCad_harq'
    ''' </summary>
    Public Overridable Property s_UsrCad_harq() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_harq) Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_harq, "UsrCad_harq"))

            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_harq)
            Else
                Me.UsrCad_harq = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'DataCad_harq'
    ''' </summary>
    Public Overridable Property s_DataCad_harq() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_harq) Then
                Return String.Empty
            Else

                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_harq, "DataCad_harq"))

            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_harq)
            Else
                ' Parsing the text into a date is left to SetDateTimeAsString. An empty string
                ' yields NULL, not a default date.
                Me.DataCad_harq = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to table field 'Origem_harq'
    ''' </summary>
    Public Overridable Property s_Origem_harq() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Origem_harq) Then
                Return String.Empty
            Else

                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Origem_harq, "Origem_harq"))

            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Origem_harq)
            Else
                Me.Origem_harq = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Conditions added through this object stay on the entity's Query until WhereClauseReset
    ''' flushes them.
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
    ''' Aggregate columns added through this object stay on the Query until AggregateClauseReset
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

#End Region

    ''' <summary>
    ''' Builds an INSERT that lists every column except Num_harq, followed by SELECT ? =
    ''' SCOPE_IDENTITY(). SCOPE_IDENTITY returns the identity SQL Server generated in the same
    ''' scope, and that value comes back through the Num_harq output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        Dim strInsert As New System.Text.StringBuilder
        Dim strValues As New System.Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' The placeholders are positional question marks, so they bind to parameters in collection
        ' order. CreateParameters appends Num_harq last, which lines up the seven value
        ' placeholders with the first seven parameters and the final placeholder with Num_harq.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            If param.Name <> Parameters.Num_harq.Name Then
                strInsert.Append("[")
                ' Parameter names carry an @ prefix, and removing it gives the column name. For
                ' example, @Caminho_harq becomes [Caminho_harq].
                strInsert.Append(param.Name.Replace("@", ""))
                strInsert.Append("],")
                strValues.Append("?,")
            End If
        Next

        Dim p As UAUADODB.Parameter = New UAUADODB.ParameterClass
        ' Num_harq is output-only in this command, so any key value held by the caller is not sent
        ' with the insert.
        p = cmd.Parameters.Item(Parameters.Num_harq.Name)
        p.Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each list. The column list becomes
        ' [Identificador_harq],[Empresa_harq],[Acao_harq],[Caminho_harq],[UsrCad_harq],[DataCad_harq],[Origem_harq]
        ' and the values list becomes seven question marks. Neither list is ever empty, because
        ' CreateParameters always adds those seven parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                        " SELECT {3} = SCOPE_IDENTITY() " & _
                        " ", _
                        New Object() {Me.QuerySource, _
                        strInsert.ToString(0, strInsert.Length - 1), _
                        strValues.ToString(0, strValues.Length - 1), _
                        "?"})

        Return (cmd)
    End Function

    ''' <summary>
    ''' Uses the same eight parameters as the insert. The UPDATE text itself comes from the base
    ''' class's GetSQLUpdate, which receives the collection in the order CreateParameters built it.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sb As New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_harq)

        cmd.CommandText = Facility.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The insert's positional placeholders depend on this order: the seven data columns first and
    ''' Num_harq last. A new column's parameter belongs before Num_harq, and the column also needs
    ''' entries in ColumnNames, MyFields and the properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Identificador_harq)
        cmd.Parameters.Append(Parameters.Empresa_harq)
        cmd.Parameters.Append(Parameters.Acao_harq)
        cmd.Parameters.Append(Parameters.Caminho_harq)
        cmd.Parameters.Append(Parameters.UsrCad_harq)
        cmd.Parameters.Append(Parameters.DataCad_harq)
        cmd.Parameters.Append(Parameters.Origem_harq)
        cmd.Parameters.Append(Parameters.Num_harq)
    End Sub

    ''' <summary>
    ''' Used internally for retrieving AutoIncrement columns. Do not modify.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' Num_harq is both the only key column and the identity column, which matches the
        ' output-parameter handling in GetInsertCommand.
        Return New String() {"Num_harq"}

    End Function

    ''' <summary>
    ''' Used internally for retrieving AutoIncrement columns. Do not modify.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_harq"
    End Function


    ''' <summary>
    ''' Moves the recordset cursor to the row at the given zero-based index by rewinding and then
    ''' stepping forward. Out-of-range indexes are clamped: zero or below lands on the first row,
    ''' and anything at or past RowCount lands on the last.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim I As Integer

        ' Stepping RowCount - 1 times from the start leaves the cursor on the last row instead
        ' of raising an error here.
        If Index >= Me.RowCount Then

            Me.Rewind()

            ' Example: with RowCount 5 and Index 9, the cursor rewinds and steps four times to the
            ' fifth row. With RowCount 0 the loop runs from 0 to -2, so it does nothing and the
            ' cursor stays where Rewind left it.
            For I = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Exit Sub

        ElseIf Index <= 0 Then
            Me.Rewind()

            Exit Sub
        End If

        Me.Rewind()

        ' Stepping Index times from the first row reaches that position. For example, Index 2
        ' calls MoveNext twice and leaves the cursor on the third row.
        For I = 0 To (Index - 1)

            Me.MoveNext()

        Next
    End Sub

#Region "Join Methods"
    ''' <summary>
    ''' Get the joins
    ''' </summary>
    ''' <value>Joins are created once per instance of the object.</value>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is passed to Query.SetJoins only once, when it is first created. Later
            ' reads return the same proxy without registering it again.
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy
                Me.Query.SetJoins(CType(Me._joins, ListJoinsParameter))
            End If

            Return Me._joins
        End Get
    End Property
#End Region

#Region "BLL Methods"

    ''' <summary>
    ''' Only presence checks run here. ValidaDadosNotNull throws ExceptionValoresInvalidos naming
    ''' every failing column, and this method passes that exception on unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistoricoArquivoVinculadoInfo As HistoricoArquivoVinculadoInfo)

        Try
            Me.ValidaDadosNotNull(objHistoricoArquivoVinculadoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_harq As Integer)

    End Sub

    ''' <summary>
    ''' Collects the name of each missing required column, each followed by a comma, and throws once
    ''' at the end. For example, an info object with Identificador_harq and UsrCad_harq left as
    ''' Nothing gives "Identificador_harq,UsrCad_harq," as the second argument. The string checks
    ''' use Is Nothing, so an empty string passes, and Empresa_harq, Acao_harq and Origem_harq are
    ''' not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistoricoArquivoVinculadoInfo As HistoricoArquivoVinculadoInfo)
        Dim strValoresInvalidos As String = ""

        Try
            If objHistoricoArquivoVinculadoInfo.Identificador_harq Is Nothing Then
                strValoresInvalidos &= "Identificador_harq,"
            End If

            If objHistoricoArquivoVinculadoInfo.Caminho_harq Is Nothing Then
                strValoresInvalidos &= "Caminho_harq,"
            End If

            If objHistoricoArquivoVinculadoInfo.UsrCad_harq Is Nothing Then
                strValoresInvalidos &= "UsrCad_harq,"
            End If

            If objHistoricoArquivoVinculadoInfo.DataCad_harq = "#12:00:00 AM#" Then
                strValoresInvalidos &= "DataCad_harq,"
            End If


            If Not strValoresInvalidos = "" Then
                Throw New ExceptionValoresInvalidos("", strValoresInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs first, so invalid input never touches the recordset. With no rows loaded, a
    ''' new row is appended. Otherwise FindByPrimaryKey searches by the info's key, and a new row is
    ''' appended only when that search ends at EOF; if not, the row the search leaves current is
    ''' overwritten in place.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistoricoArquivoVinculadoInfo As HistoricoArquivoVinculadoInfo)
        Try
            Me.ValidaDados(objHistoricoArquivoVinculadoInfo)

            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                Me.FindByPrimaryKey(objHistoricoArquivoVinculadoInfo)

                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            End If


            ' Num_harq is never copied onto the row here; only the seven data columns are
            ' assigned.
            Me.Identificador_harq = objHistoricoArquivoVinculadoInfo.Identificador_harq

            ' Empresa_harq is the only column whose NULL is copied explicitly. The other columns
            ' are assigned through their typed setters whatever the info object holds.
            If objHistoricoArquivoVinculadoInfo.IsColumnNull(objHistoricoArquivoVinculadoInfo.ColumnNames.Empresa_harq) Then
                Me.SetColumnNull(objHistoricoArquivoVinculadoInfo.ColumnNames.Empresa_harq)
            Else
                Me.Empresa_harq = objHistoricoArquivoVinculadoInfo.Empresa_harq
            End If

            Me.Acao_harq = objHistoricoArquivoVinculadoInfo.Acao_harq

            Me.Caminho_harq = objHistoricoArquivoVinculadoInfo.Caminho_harq

            Me.UsrCad_harq = objHistoricoArquivoVinculadoInfo.UsrCad_harq

            Me.DataCad_harq = objHistoricoArquivoVinculadoInfo.DataCad_harq

            Me.Origem_harq = objHistoricoArquivoVinculadoInfo.Origem_harq

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The info object is validated before the base Insert runs. The return value is the info
    ''' object's Num_harq as it stands after MyBase.Insert has finished.
    ''' </summary>
    Public Function Insert(ByVal objHistoricoArquivoVinculadoInfo As HistoricoArquivoVinculadoInfo) As Integer
        Try
            Me.ValidaDados(objHistoricoArquivoVinculadoInfo)
            MyBase.Insert(objHistoricoArquivoVinculadoInfo)
            Return objHistoricoArquivoVinculadoInfo.Num_harq
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same validation as Insert, then hands the info object to the base class's Alter.
    ''' </summary>
    Public Sub Alter(ByVal objHistoricoArquivoVinculadoInfo As HistoricoArquivoVinculadoInfo)
        Try
            Me.ValidaDados(objHistoricoArquivoVinculadoInfo)
            MyBase.Alter(objHistoricoArquivoVinculadoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that holds only the key, so the overload below works from Num_harq
    ''' alone.
    ''' </summary>
    Public Sub Delete(ByVal Num_harq As Integer)
        Try
            Me.ValidaDELETE(Num_harq)
            Dim objHistoricoArquivoVinculadoInfo As New HistoricoArquivoVinculadoInfo
            objHistoricoArquivoVinculadoInfo.Num_harq = Num_harq
            Me.Delete(objHistoricoArquivoVinculadoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base class's Delete, the matching row is also removed from the loaded recordset
    ''' when any rows are loaded. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro are called on
    ''' either side of the search and local delete, which move the cursor.
    ''' </summary>
    Public Sub Delete(ByVal objHistoricoArquivoVinculadoInfo As HistoricoArquivoVinculadoInfo)
        Dim objHistoricoArquivoVinculado As New HistoricoArquivoVinculado

        Try
            Me.ValidaDELETE(objHistoricoArquivoVinculadoInfo.Num_harq)

            MyBase.Delete(objHistoricoArquivoVinculadoInfo)

            If Me.RowCount <> 0 Then

                Me.ArmazenarPosicaoEFiltro()

                Dim objInfo As New HistoricoArquivoVinculadoInfo
                objInfo.Num_harq = objHistoricoArquivoVinculadoInfo.Num_harq
                Me.FindByPrimaryKey(objInfo)

                ' EOF after the search means the key is not among the loaded rows, so nothing is
                ' removed locally. Otherwise the current row is deleted and AcceptChanges is
                ' applied to that same row.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As HistoricoArquivoVinculadoInfo
        Dim objHistoricoArquivoVinculadoInfo As New HistoricoArquivoVinculadoInfo

        ' The block runs unless the recordset is at BOF or EOF, which ADO reports when there
        ' is no current row. Then the info object is returned with its defaults.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then

            objHistoricoArquivoVinculadoInfo.Num_harq = Me.Num_harq

            objHistoricoArquivoVinculadoInfo.Identificador_harq = Me.Identificador_harq

            ' A NULL Empresa_harq leaves the info object's own default for that column instead of
            ' going through GetShort.
            If Not Me.IsColumnNull(ColumnNames.Empresa_harq) Then
                objHistoricoArquivoVinculadoInfo.Empresa_harq = Me.Empresa_harq
            End If

            objHistoricoArquivoVinculadoInfo.Acao_harq = Me.Acao_harq

            objHistoricoArquivoVinculadoInfo.Caminho_harq = Me.Caminho_harq

            objHistoricoArquivoVinculadoInfo.UsrCad_harq = Me.UsrCad_harq

            objHistoricoArquivoVinculadoInfo.DataCad_harq = Me.DataCad_harq

            objHistoricoArquivoVinculadoInfo.Origem_harq = Me.Origem_harq


        End If


        Return objHistoricoArquivoVinculadoInfo
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of returning a stored object.
    ''' Each passes the @-prefixed name, the SQL type and a size. Only the VarChar columns get a
    ''' size (100, 500 and 8), and 0 is passed for the fixed-size types.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_harq() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_harq", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Identificador_harq() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Identificador_harq", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_harq() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_harq", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Acao_harq() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Acao_harq", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Caminho_harq() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Caminho_harq", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_harq() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_harq", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_harq() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_harq", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_harq() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_harq", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Carries the same names as the ColumnNames constants, but as instance properties on a
    ''' ComClass, so COM callers can read them through ColumnNamesCOM.
    ''' </summary>
    <ComClass()> _
    Public Class HistoricoArquivoVinculadoColumnNames

        Public ReadOnly Property Num_harq() As String
            Get
                Return "Num_harq"
            End Get
        End Property

        Public ReadOnly Property Identificador_harq() As String
            Get
                Return "Identificador_harq"
            End Get
        End Property

        Public ReadOnly Property Empresa_harq() As String
            Get
                Return "Empresa_harq"
            End Get
        End Property

        Public ReadOnly Property Acao_harq() As String
            Get
                Return "Acao_harq"
            End Get
        End Property

        Public ReadOnly Property Caminho_harq() As String
            Get
                Return "Caminho_harq"
            End Get
        End Property

        Public ReadOnly Property UsrCad_harq() As String
            Get
                Return "UsrCad_harq"
            End Get
        End Property

        Public ReadOnly Property DataCad_harq() As String
            Get
                Return "DataCad_harq"
            End Get
        End Property

        Public ReadOnly Property Origem_harq() As String
            Get
                Return "Origem_harq"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the keys used by IsColumnNull, SetColumnNull and the where, aggregate
    ''' and join parameters. Each value has to match the table's column name exactly.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_harq As String = "Num_harq"
        Public Const Identificador_harq As String = "Identificador_harq"
        Public Const Empresa_harq As String = "Empresa_harq"
        Public Const Acao_harq As String = "Acao_harq"
        Public Const Caminho_harq As String = "Caminho_harq"
        Public Const UsrCad_harq As String = "UsrCad_harq"
        Public Const DataCad_harq As String = "DataCad_harq"
        Public Const Origem_harq As String = "Origem_harq"

    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' A plain holder for one UAUADODB.Field per column. It does no lookup of its own; the
    ''' properties only store and return what they are given.
    ''' </summary>
    Private Class MyFields
        Private _Num_harq As UAUADODB.Field
        Private _Identificador_harq As UAUADODB.Field
        Private _Empresa_harq As UAUADODB.Field
        Private _Acao_harq As UAUADODB.Field
        Private _Caminho_harq As UAUADODB.Field
        Private _UsrCad_harq As UAUADODB.Field
        Private _DataCad_harq As UAUADODB.Field
        Private _Origem_harq As UAUADODB.Field

        Public Property Num_harq() As UAUADODB.Field
            Get
                Return _Num_harq
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Num_harq = value
            End Set
        End Property

        Public Property Identificador_harq() As UAUADODB.Field
            Get
                Return _Identificador_harq
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Identificador_harq = value
            End Set
        End Property

        Public Property Empresa_harq() As UAUADODB.Field
            Get
                Return _Empresa_harq
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_harq = value
            End Set
        End Property

        Public Property Acao_harq() As UAUADODB.Field
            Get
                Return _Acao_harq
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Acao_harq = value
            End Set
        End Property

        Public Property Caminho_harq() As UAUADODB.Field
            Get
                Return _Caminho_harq
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Caminho_harq = value
            End Set
        End Property

        Public Property UsrCad_harq() As UAUADODB.Field
            Get
                Return _UsrCad_harq
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrCad_harq = value
            End Set
        End Property

        Public Property DataCad_harq() As UAUADODB.Field
            Get
                Return _DataCad_harq
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataCad_harq = value
            End Set
        End Property

        Public Property Origem_harq() As UAUADODB.Field
            Get
                Return _Origem_harq
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Origem_harq = value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Works in two layers. TearOff builds and registers a fresh WhereParameter on every read,
    ''' while the column properties here call it once and cache the result. Reading Where.Num_harq
    ''' twice therefore adds one condition, but reading Where.TearOff.Num_harq twice adds two.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause, and it holds only a reference back to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_harq() As WhereParameter
            Get
                If _Num_harq_W Is Nothing Then
                    _Num_harq_W = TearOff.Num_harq
                End If
                Return _Num_harq_W
            End Get
        End Property

        Public ReadOnly Property Identificador_harq() As WhereParameter
            Get
                If _Identificador_harq_W Is Nothing Then
                    _Identificador_harq_W = TearOff.Identificador_harq
                End If
                Return _Identificador_harq_W
            End Get
        End Property

        Public ReadOnly Property Empresa_harq() As WhereParameter
            Get
                If _Empresa_harq_W Is Nothing Then
                    _Empresa_harq_W = TearOff.Empresa_harq
                End If
                Return _Empresa_harq_W
            End Get
        End Property

        Public ReadOnly Property Acao_harq() As WhereParameter
            Get
                If _Acao_harq_W Is Nothing Then
                    _Acao_harq_W = TearOff.Acao_harq
                End If
                Return _Acao_harq_W
            End Get
        End Property

        Public ReadOnly Property Caminho_harq() As WhereParameter
            Get
                If _Caminho_harq_W Is Nothing Then
                    _Caminho_harq_W = TearOff.Caminho_harq
                End If
                Return _Caminho_harq_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_harq() As WhereParameter
            Get
                If _UsrCad_harq_W Is Nothing Then
                    _UsrCad_harq_W = TearOff.UsrCad_harq
                End If
                Return _UsrCad_harq_W
            End Get
        End Property

        Public ReadOnly Property DataCad_harq() As WhereParameter
            Get
                If _DataCad_harq_W Is Nothing Then
                    _DataCad_harq_W = TearOff.DataCad_harq
                End If
                Return _DataCad_harq_W
            End Get
        End Property

        Public ReadOnly Property Origem_harq() As WhereParameter
            Get
                If _Origem_harq_W Is Nothing Then
                    _Origem_harq_W = TearOff.Origem_harq
                End If
                Return _Origem_harq_W
            End Get
        End Property

        Private _Num_harq_W As WhereParameter = Nothing
        Private _Identificador_harq_W As WhereParameter = Nothing
        Private _Empresa_harq_W As WhereParameter = Nothing
        Private _Acao_harq_W As WhereParameter = Nothing
        Private _Caminho_harq_W As WhereParameter = Nothing
        Private _UsrCad_harq_W As WhereParameter = Nothing
        Private _DataCad_harq_W As WhereParameter = Nothing
        Private _Origem_harq_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and the Query's where list together. Clearing only the
        ''' cache would leave the old conditions in the query. Flushing only the query would leave
        ''' the properties returning parameters that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_harq_W = Nothing
            _Identificador_harq_W = Nothing
            _Empresa_harq_W = Nothing
            _Acao_harq_W = Nothing
            _Caminho_harq_W = Nothing
            _UsrCad_harq_W = Nothing
            _DataCad_harq_W = Nothing
            _Origem_harq_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_harq() As WhereParameter
                Get
                    ' Each condition starts with Operand.Equal and is registered under the
                    ' entity's QuerySource, so it applies to this table's columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_harq, Parameters.Num_harq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Identificador_harq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Identificador_harq, Parameters.Identificador_harq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_harq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_harq, Parameters.Empresa_harq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_harq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Acao_harq, Parameters.Acao_harq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Caminho_harq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Caminho_harq, Parameters.Caminho_harq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_harq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_harq, Parameters.UsrCad_harq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_harq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_harq, Parameters.DataCad_harq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_harq() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_harq, Parameters.Origem_harq, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Uses the same caching as WhereClause. Its parameters go to Query.AddAggregateParameter with
    ''' no table name and no operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_harq() As AggregateParameter
            Get
                If _Num_harq_W Is Nothing Then
                    _Num_harq_W = TearOff.Num_harq
                End If
                Return _Num_harq_W
            End Get
        End Property

        Public ReadOnly Property Identificador_harq() As AggregateParameter
            Get
                If _Identificador_harq_W Is Nothing Then
                    _Identificador_harq_W = TearOff.Identificador_harq
                End If
                Return _Identificador_harq_W
            End Get
        End Property

        Public ReadOnly Property Empresa_harq() As AggregateParameter
            Get
                If _Empresa_harq_W Is Nothing Then
                    _Empresa_harq_W = TearOff.Empresa_harq
                End If
                Return _Empresa_harq_W
            End Get
        End Property

        Public ReadOnly Property Acao_harq() As AggregateParameter
            Get
                If _Acao_harq_W Is Nothing Then
                    _Acao_harq_W = TearOff.Acao_harq
                End If
                Return _Acao_harq_W
            End Get
        End Property

        Public ReadOnly Property Caminho_harq() As AggregateParameter
            Get
                If _Caminho_harq_W Is Nothing Then
                    _Caminho_harq_W = TearOff.Caminho_harq
                End If
                Return _Caminho_harq_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_harq() As AggregateParameter
            Get
                If _UsrCad_harq_W Is Nothing Then
                    _UsrCad_harq_W = TearOff.UsrCad_harq
                End If
                Return _UsrCad_harq_W
            End Get
        End Property

        Public ReadOnly Property DataCad_harq() As AggregateParameter
            Get
                If _DataCad_harq_W Is Nothing Then
                    _DataCad_harq_W = TearOff.DataCad_harq
                End If
                Return _DataCad_harq_W
            End Get
        End Property

        Public ReadOnly Property Origem_harq() As AggregateParameter
            Get
                If _Origem_harq_W Is Nothing Then
                    _Origem_harq_W = TearOff.Origem_harq
                End If
                Return _Origem_harq_W
            End Get
        End Property

        Private _Num_harq_W As AggregateParameter = Nothing
        Private _Identificador_harq_W As AggregateParameter = Nothing
        Private _Empresa_harq_W As AggregateParameter = Nothing
        Private _Acao_harq_W As AggregateParameter = Nothing
        Private _Caminho_harq_W As AggregateParameter = Nothing
        Private _UsrCad_harq_W As AggregateParameter = Nothing
        Private _DataCad_harq_W As AggregateParameter = Nothing
        Private _Origem_harq_W As AggregateParameter = Nothing

        ''' <summary>
        ''' As with WhereClauseReset, the cache and the Query's aggregate list are cleared together
        ''' so they stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_harq_W = Nothing
            _Identificador_harq_W = Nothing
            _Empresa_harq_W = Nothing
            _Acao_harq_W = Nothing
            _Caminho_harq_W = Nothing
            _UsrCad_harq_W = Nothing
            _DataCad_harq_W = Nothing
            _Origem_harq_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_harq() As AggregateParameter
                Get
                    ' The parameter is registered at once, so each read of a TearOff property adds
                    ' one more aggregate entry to the query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_harq, Parameters.Num_harq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Identificador_harq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_harq, Parameters.Identificador_harq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_harq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_harq, Parameters.Empresa_harq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_harq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Acao_harq, Parameters.Acao_harq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Caminho_harq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Caminho_harq, Parameters.Caminho_harq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_harq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_harq, Parameters.UsrCad_harq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_harq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_harq, Parameters.DataCad_harq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_harq() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_harq, Parameters.Origem_harq)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class
#End Region

#Region "JoinClause Clause"
    ''' <summary>
    ''' Wraps one JoinParameter and its condition dictionary, which is keyed by column name. The
    ''' column properties cache whatever condition TearOff returns. TearOff reuses any condition
    ''' already in the dictionary, so the same key always yields the same JoinCondition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Private _Num_harq_J As JoinCondition = Nothing
        Private _Identificador_harq_J As JoinCondition = Nothing
        Private _Empresa_harq_J As JoinCondition = Nothing
        Private _Acao_harq_J As JoinCondition = Nothing
        Private _Caminho_harq_J As JoinCondition = Nothing
        Private _UsrCad_harq_J As JoinCondition = Nothing
        Private _DataCad_harq_J As JoinCondition = Nothing
        Private _Origem_harq_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off shares this clause's JoinParameter. Conditions it adds
                    ' therefore land in the same dictionary that the cached properties and
                    ' AddJoinCondition read.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are passed straight to the JoinParameter, and this class keeps no copy of
        ''' them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The dictionary and the cached fields have to be cleared together. Otherwise the
        ''' properties would keep returning conditions the join no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_harq_J = Nothing
            Me._Identificador_harq_J = Nothing
            Me._Empresa_harq_J = Nothing
            Me._Acao_harq_J = Nothing
            Me._Caminho_harq_J = Nothing
            Me._UsrCad_harq_J = Nothing
            Me._DataCad_harq_J = Nothing
            Me._Origem_harq_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String

            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Lookup and insertion use the same key string, so a qualified and an unqualified
            ' condition on one column are stored separately.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = Me._joinparameter.JoinConditions(columnName)
            Else
                ' Conditions built here pass Nothing in the last argument, where the tear-off
                ' conditions pass the table name.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        Public ReadOnly Property Num_harq() As JoinCondition
            Get
                If _Num_harq_J Is Nothing Then
                    _Num_harq_J = TearOff.Num_harq
                End If
                Return _Num_harq_J
            End Get
        End Property

        Public ReadOnly Property Identificador_harq() As JoinCondition
            Get
                If _Identificador_harq_J Is Nothing Then
                    _Identificador_harq_J = TearOff.Identificador_harq
                End If
                Return _Identificador_harq_J
            End Get
        End Property

        Public ReadOnly Property Empresa_harq() As JoinCondition
            Get
                If _Empresa_harq_J Is Nothing Then
                    _Empresa_harq_J = TearOff.Empresa_harq
                End If
                Return _Empresa_harq_J
            End Get
        End Property

        Public ReadOnly Property Acao_harq() As JoinCondition
            Get
                If _Acao_harq_J Is Nothing Then
                    _Acao_harq_J = TearOff.Acao_harq
                End If
                Return _Acao_harq_J
            End Get
        End Property

        Public ReadOnly Property Caminho_harq() As JoinCondition
            Get
                If _Caminho_harq_J Is Nothing Then
                    _Caminho_harq_J = TearOff.Caminho_harq
                End If
                Return _Caminho_harq_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_harq() As JoinCondition
            Get
                If _UsrCad_harq_J Is Nothing Then
                    _UsrCad_harq_J = TearOff.UsrCad_harq
                End If
                Return _UsrCad_harq_J
            End Get
        End Property

        Public ReadOnly Property DataCad_harq() As JoinCondition
            Get
                If _DataCad_harq_J Is Nothing Then
                    _DataCad_harq_J = TearOff.DataCad_harq
                End If
                Return _DataCad_harq_J
            End Get
        End Property

        Public ReadOnly Property Origem_harq() As JoinCondition
            Get
                If _Origem_harq_J Is Nothing Then
                    _Origem_harq_J = TearOff.Origem_harq
                End If
                Return _Origem_harq_J
            End Get
        End Property

        ''' <summary>
        ''' Keys conditions by the bare column name and tags each new one with the table name
        ''' HistoricoArquivoVinculado. All of them start with Operand.Equal.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Private _clause As JoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_harq() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_harq) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Num_harq)
                    Else
                        condition = New JoinCondition(ColumnNames.Num_harq, Parameters.Num_harq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoArquivoVinculado")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Identificador_harq() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Identificador_harq) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Identificador_harq)
                    Else
                        condition = New JoinCondition(ColumnNames.Identificador_harq, Parameters.Identificador_harq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoArquivoVinculado")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Empresa_harq() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_harq) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Empresa_harq)
                    Else
                        condition = New JoinCondition(ColumnNames.Empresa_harq, Parameters.Empresa_harq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoArquivoVinculado")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Acao_harq() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Acao_harq) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Acao_harq)
                    Else
                        condition = New JoinCondition(ColumnNames.Acao_harq, Parameters.Acao_harq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoArquivoVinculado")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Caminho_harq() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Caminho_harq) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Caminho_harq)
                    Else
                        condition = New JoinCondition(ColumnNames.Caminho_harq, Parameters.Caminho_harq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoArquivoVinculado")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsrCad_harq() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_harq) Then
                        condition = Me._clause.JoinConditions(ColumnNames.UsrCad_harq)
                    Else
                        condition = New JoinCondition(ColumnNames.UsrCad_harq, Parameters.UsrCad_harq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoArquivoVinculado")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataCad_harq() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_harq) Then
                        condition = Me._clause.JoinConditions(ColumnNames.DataCad_harq)
                    Else
                        condition = New JoinCondition(ColumnNames.DataCad_harq, Parameters.DataCad_harq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoArquivoVinculado")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Origem_harq() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_harq) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Origem_harq)
                    Else
                        condition = New JoinCondition(ColumnNames.Origem_harq, Parameters.Origem_harq, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoArquivoVinculado")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' A typed view over ListJoinsParameter. Indexing by alias wraps the stored JoinParameter in a
    ''' new JoinClause on every lookup, so the wrapper's cached properties start empty each time.
    ''' Conditions already in the JoinParameter are still found again by their key.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        '''<summary>
        '''If a join with the interfaced key is found, returns the JoinClause object
        '''otherwise it returns null.
        '''</summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As _HistoricoArquivoVinculado.JoinClause
            Get
                ' An unknown alias returns Nothing instead of raising an error, so callers must
                ' check the result before using it.
                If Me.Contains(JoinedAlias) Then
                    Return New _HistoricoArquivoVinculado.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

End Class
