' Maps one database table to a typed entity built on SqlClientEntity. QuerySource names the table,
' the typed properties read and write columns of the current row, and the Get...Command overrides
' give the base class the insert, update and delete commands. Parameters supplies one ADO
' parameter per column, and those same parameters feed the command builders, the WhereClause and
' AggregateClause helpers and the join conditions, so column names and SQL types are kept in one
' place. The info-object methods (AddNew, Insert, Alter, Delete, GetInfoData) validate a
' CapRhAlocacaoConfigInfo and copy it to and from the loaded rows. Num_CapRhAlocC is both key and
' identity, and the insert SQL relies on its parameter being appended last.
Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Declared MustInherit, so it is used through a derived class. Every statement built here targets
''' the table that the constructor puts in QuerySource.
''' </summary>
Public MustInherit Class _CapRhAlocacaoConfig
    Inherits SqlClientEntity

    ''' <summary>
    ''' Sets the table name before anything else runs. LoadAll, LoadByPrimaryKey, the insert and
    ''' delete commands and the where helpers all read QuerySource, so a derived class that changes
    ''' it redirects all of them.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "CapRhAlocacaoConfig"
    End Sub

    ''' <summary>
    ''' Passes straight through to the base AddNew. The overload that takes an info object, further
    ''' down, is the one that fills the new row from caller data.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table without parameters, so the parameter list is passed as Nothing.
    ''' Unlike the other statements, the table name is not wrapped in brackets here.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listParameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose key equals Num_CapRhAlocC and returns whatever LoadFromSql returns. The
    ''' final SQL is built in three parts: the text CriaDeclaracaoParametros makes from
    ''' listParameters, then the SELECT, then the key condition from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_CapRhAlocC As Integer) As Boolean
        Dim listParameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        listParameters.Add(_CapRhAlocacaoConfig.Parameters.Num_CapRhAlocC, Num_CapRhAlocC)

        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)

        ' At this point wherePrimaryKey is still empty, so sql ends in "WHERE ". The key condition
        ' is fetched on the next line and appended inside the LoadFromSql call, so the order of
        ' these two lines must stay as it is.
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        wherePrimaryKey = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql + wherePrimaryKey, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created by ColumnNamesCOM on first call and reused after that, so every COM caller of one
    ''' entity gets the same names object.
    ''' </summary>
    Private fv As CapRhAlocacaoConfigColumnNames

    Public Function ColumnNamesCOM() As CapRhAlocacaoConfigColumnNames
        If (fv Is Nothing) Then fv = New CapRhAlocacaoConfigColumnNames
        Return fv
    End Function

    ''' <summary>
    ''' Each typed property reads or writes its column on the current row through the base Get/Set
    ''' helper for its type, passing its slot in fields together with the column name. The types
    ''' follow the parameters: TinyInt maps to Byte, SmallInt to Short, Int to Integer, DateTime to
    ''' DateTime and VarChar to String.
    ''' </summary>
    Public Overridable Property Anexo_CapRhAlocC() As Byte
        Get
            Return GetByte(GetField(fields.Anexo_CapRhAlocC, "Anexo_CapRhAlocC"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.Anexo_CapRhAlocC, "Anexo_CapRhAlocC"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Key and identity column. GetInsertCommand leaves it out of the inserted column list and
    ''' reads it back through an output parameter.
    ''' </summary>
    Public Overridable Property Num_CapRhAlocC() As Integer
        Get
            Return GetInteger(GetField(fields.Num_CapRhAlocC, "Num_CapRhAlocC"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(fields.Num_CapRhAlocC, "Num_CapRhAlocC"), Value)
        End Set
    End Property

    Public Overridable Property Empresa_CapRhAlocC() As Short
        Get
            Return GetShort(GetField(fields.Empresa_CapRhAlocC, "Empresa_CapRhAlocC"))
        End Get
        Set(ByVal Value As Short)
            SetShort(GetField(fields.Empresa_CapRhAlocC, "Empresa_CapRhAlocC"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Holds a sum of AlocDiasTrabDesc values. As a Byte it can hold any mix of them, because all
    ''' five added together give 4 + 8 + 16 + 64 + 128 = 220, which is below the Byte limit of 255.
    ''' </summary>
    Public Overridable Property AlocacaoDiasTrabDesc_CapRhAlocC() As Byte
        Get
            Return GetByte(GetField(fields.AlocacaoDiasTrabDesc_CapRhAlocC, "AlocacaoDiasTrabDesc_CapRhAlocC"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.AlocacaoDiasTrabDesc_CapRhAlocC, "AlocacaoDiasTrabDesc_CapRhAlocC"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required: ValidaDadosNotNull rejects an info object whose start date still equals the
    ''' midnight value it tests for.
    ''' </summary>
    Public Overridable Property DataInicio_CapRhAlocC() As DateTime
        Get
            Return GetDateTime(GetField(fields.DataInicio_CapRhAlocC, "DataInicio_CapRhAlocC"))
        End Get
        Set(ByVal Value As DateTime)
            SetDateTime(GetField(fields.DataInicio_CapRhAlocC, "DataInicio_CapRhAlocC"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Treated as optional. AddNew and GetInfoData check this column for NULL before copying it,
    ''' and ValidaDadosNotNull does not require it.
    ''' </summary>
    Public Overridable Property DataTermino_CapRhAlocC() As DateTime
        Get
            Return GetDateTime(GetField(fields.DataTermino_CapRhAlocC, "DataTermino_CapRhAlocC"))
        End Get
        Set(ByVal Value As DateTime)
            SetDateTime(GetField(fields.DataTermino_CapRhAlocC, "DataTermino_CapRhAlocC"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required in the same way as DataInicio_CapRhAlocC.
    ''' </summary>
    Public Overridable Property DataCad_CapRhAlocC() As DateTime
        Get
            Return GetDateTime(GetField(fields.DataCad_CapRhAlocC, "DataCad_CapRhAlocC"))
        End Get
        Set(ByVal Value As DateTime)
            SetDateTime(GetField(fields.DataCad_CapRhAlocC, "DataCad_CapRhAlocC"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValidaDadosNotNull rejects only Nothing for this field. The parameter built for it is
    ''' VarChar with a size of 8.
    ''' </summary>
    Public Overridable Property UsrCad_CapRhAlocC() As String
        Get
            Return GetString(GetField(fields.UsrCad_CapRhAlocC, "UsrCad_CapRhAlocC"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.UsrCad_CapRhAlocC, "UsrCad_CapRhAlocC"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties are string views of the typed ones. NULL reads as String.Empty, and
    ''' assigning String.Empty writes NULL instead of converting. Any other text goes through the
    ''' matching Set...AsString converter and then the typed setter.
    ''' </summary>
    Public Overridable Property s_Anexo_CapRhAlocC() As String
        Get
            If Me.IsColumnNull("Anexo_CapRhAlocC") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Anexo_CapRhAlocC, "Anexo_CapRhAlocC"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Anexo_CapRhAlocC")
            Else
                Me.Anexo_CapRhAlocC = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning String.Empty here sets the key column of the current row to NULL. Any other text
    ''' is converted and written through Num_CapRhAlocC.
    ''' </summary>
    Public Overridable Property s_Num_CapRhAlocC() As String
        Get
            If Me.IsColumnNull("Num_CapRhAlocC") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.Num_CapRhAlocC, "Num_CapRhAlocC"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Num_CapRhAlocC")
            Else
                Me.Num_CapRhAlocC = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_CapRhAlocC() As String
        Get
            If Me.IsColumnNull("Empresa_CapRhAlocC") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.Empresa_CapRhAlocC, "Empresa_CapRhAlocC"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_CapRhAlocC")
            Else
                Me.Empresa_CapRhAlocC = SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AlocacaoDiasTrabDesc_CapRhAlocC() As String
        Get
            If Me.IsColumnNull("AlocacaoDiasTrabDesc_CapRhAlocC") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.AlocacaoDiasTrabDesc_CapRhAlocC, "AlocacaoDiasTrabDesc_CapRhAlocC"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("AlocacaoDiasTrabDesc_CapRhAlocC")
            Else
                Me.AlocacaoDiasTrabDesc_CapRhAlocC = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same NULL-to-empty rule applies to dates. The format of the returned text and the text
    ''' that SetDateTimeAsString accepts are both decided by those base helpers.
    ''' </summary>
    Public Overridable Property s_DataInicio_CapRhAlocC() As String
        Get
            If Me.IsColumnNull("DataInicio_CapRhAlocC") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataInicio_CapRhAlocC, "DataInicio_CapRhAlocC"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataInicio_CapRhAlocC")
            Else
                Me.DataInicio_CapRhAlocC = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataTermino_CapRhAlocC() As String
        Get
            If Me.IsColumnNull("DataTermino_CapRhAlocC") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataTermino_CapRhAlocC, "DataTermino_CapRhAlocC"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataTermino_CapRhAlocC")
            Else
                Me.DataTermino_CapRhAlocC = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_CapRhAlocC() As String
        Get
            If Me.IsColumnNull("DataCad_CapRhAlocC") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataCad_CapRhAlocC, "DataCad_CapRhAlocC"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataCad_CapRhAlocC")
            Else
                Me.DataCad_CapRhAlocC = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this text column String.Empty also means NULL, so an empty user name cannot be stored
    ''' through this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_CapRhAlocC() As String
        Get
            If Me.IsColumnNull("UsrCad_CapRhAlocC") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UsrCad_CapRhAlocC, "UsrCad_CapRhAlocC"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrCad_CapRhAlocC")
            Else
                Me.UsrCad_CapRhAlocC = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first use of Where and kept for the life of the entity. Conditions added through
    ''' it build up on the base Query until WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first use of Aggregate and kept afterwards. Aggregate columns build up on the
    ''' base Query until AggregateClauseReset is called.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Builds a parameterised INSERT for every column except the identity key, followed by a SELECT
    ''' that writes SCOPE_IDENTITY() into the key parameter, so the new key comes back in the same
    ''' command. The ? placeholders are positional and bind in the order of cmd.Parameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim fieldNames As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()
        Dim parameter As UAUADODB.Parameter

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters appends the key last and the loop below skips it. As a result the seven
        ' ? in VALUES match the first seven parameters and the final ? in the SELECT matches the
        ' key; changing the append order would bind values to the wrong columns.
        CreateParameters(cmd)

        ' The loop produces "[Anexo_CapRhAlocC],[Empresa_CapRhAlocC],...,[UsrCad_CapRhAlocC]," and
        ' "?,?,?,?,?,?,?," with "@" removed from each parameter name to get the column name.
        ' ToString(0, Length - 1) below cuts the trailing comma off each list.
        For Each parameter In cmd.Parameters
            If parameter.Name <> _CapRhAlocacaoConfig.Parameters.Num_CapRhAlocC.Name Then
                fieldNames.Append("[")
                fieldNames.Append(parameter.Name.Replace("@", ""))
                fieldNames.Append("],")
                values.Append("?,")
            End If
        Next

        Dim AutoKeyLoad As UAUADODB.Parameter
        AutoKeyLoad = New UAUADODB.Parameter
        ' Making the key parameter an output parameter is what lets SELECT ? = SCOPE_IDENTITY()
        ' hand the generated key back to the caller.
        AutoKeyLoad = cmd.Parameters.Item(_CapRhAlocacaoConfig.Parameters.Num_CapRhAlocC.Name)
        AutoKeyLoad.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' {0} is the table, {1} and {2} are the trimmed lists, and {3} is a literal ?. This gives
        ' INSERT INTO [CapRhAlocacaoConfig] ([Anexo_CapRhAlocC],...) VALUES (?,...) followed by
        ' SELECT ? = SCOPE_IDENTITY().
        cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, fieldNames.ToString(0, (fieldNames.Length - 1)), values.ToString(0, (values.Length - 1)), "?"})

        Return cmd

    End Function

    ''' <summary>
    ''' Passes all eight parameters, key included, to the base GetSQLUpdate, which builds the UPDATE
    ''' text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the DELETE is filtered by the key condition from
    ''' GetWherePrimaryKey alone. The text from CriaDeclaracaoParametros is placed before the
    ''' DELETE, as in LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim fieldNames As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_CapRhAlocacaoConfig.Parameters.Num_CapRhAlocC)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Order matters. The positional binding in GetInsertCommand assumes the seven data columns
    ''' come first, in this order, and Num_CapRhAlocC comes last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_CapRhAlocacaoConfig.Parameters.Anexo_CapRhAlocC)
        cmd.Parameters.Append(_CapRhAlocacaoConfig.Parameters.Empresa_CapRhAlocC)
        cmd.Parameters.Append(_CapRhAlocacaoConfig.Parameters.AlocacaoDiasTrabDesc_CapRhAlocC)
        cmd.Parameters.Append(_CapRhAlocacaoConfig.Parameters.DataInicio_CapRhAlocC)
        cmd.Parameters.Append(_CapRhAlocacaoConfig.Parameters.DataTermino_CapRhAlocC)
        cmd.Parameters.Append(_CapRhAlocacaoConfig.Parameters.DataCad_CapRhAlocC)
        cmd.Parameters.Append(_CapRhAlocacaoConfig.Parameters.UsrCad_CapRhAlocC)
        cmd.Parameters.Append(_CapRhAlocacaoConfig.Parameters.Num_CapRhAlocC)
    End Sub

    ''' <summary>
    ''' Both this override and GetIdentityField name Num_CapRhAlocC, the same column
    ''' GetInsertCommand excludes and returns through SCOPE_IDENTITY(). Changing the key here must
    ''' be matched there.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_CapRhAlocC"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_CapRhAlocC"
    End Function

    ''' <summary>
    ''' This moves the cursor to a zero-based row index by rewinding and stepping forward, so
    ''' the cost grows with the index. Index 0 or any negative value stays on the first row.
    ''' Index 3 rewinds and calls MoveNext three times, which lands on the fourth row. An index
    ''' of RowCount or more steps RowCount - 1 times from the start, which moves to the last
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            ' When RowCount is 0 or 1 the upper bound is -2 or -1, so no MoveNext runs and the
            ' cursor stays where Rewind left it.
            For i As Integer = 0 To (MyBase.RowCount - 2)
                MyBase.MoveNext()
            Next
            Exit Sub
        End If

        If Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If

        MyBase.Rewind()
        For i As Integer = 0 To (Index - 1)
            MyBase.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Created on first use of Joins and registered with the base Query through SetJoins only once.
    ''' Aliases added to it later are therefore seen through the same object the Query holds.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Use Joins to add columns of the joined tables into your resultset. The columns will be added to
    '''      your query result set and the data will be available from your typed collection.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property


    ''' <summary>
    ''' One slot per column, passed with the column name to GetField by every typed property.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' The single check used by AddNew, Insert and Alter before any row is touched. It runs
    ''' ValidaDadosNotNull and rethrows its exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCapRhAlocacaoConfigInfo As CapRhAlocacaoConfigInfo)
        Try
            ValidaDadosNotNull(objCapRhAlocacaoConfigInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_CapRhAlocC As Integer)
    End Sub

    ''' <summary>
    ''' Collects the name of every required field that is unset and throws once, so the caller sees
    ''' all missing fields together. Example: an unset DataInicio and a UsrCad of Nothing give
    ''' msgError "DataInicio_CapRhAlocC,UsrCad_CapRhAlocC,", trailing comma included, which is
    ''' passed as the second argument of ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCapRhAlocacaoConfigInfo As CapRhAlocacaoConfigInfo)
        Dim msgError As String = ""
        Try
            ' A date counts as unset when it equals the value CDate makes of the midnight literal
            ' text. Any other date passes this check.
            If objCapRhAlocacaoConfigInfo.DataInicio_CapRhAlocC = CDate("#12:00:00 AM#") Then
                msgError += "DataInicio_CapRhAlocC,"
            End If
            If objCapRhAlocacaoConfigInfo.DataCad_CapRhAlocC = CDate("#12:00:00 AM#") Then
                msgError += "DataCad_CapRhAlocC,"
            End If
            ' Only Nothing is rejected; an empty string passes this check.
            If objCapRhAlocacaoConfigInfo.UsrCad_CapRhAlocC Is Nothing Then
                msgError += "UsrCad_CapRhAlocC,"
            End If
            If msgError <> "" Then
                Throw New Talledex.UAU.DAL.ExceptionValoresInvalidos("", msgError)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Works as an upsert on the loaded rows. When rows are loaded, FindByPrimaryKey positions on
    ''' the row with the info object's key and that row is overwritten. A new row is added only when
    ''' no loaded row matches or when nothing is loaded.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCapRhAlocacaoConfigInfo As CapRhAlocacaoConfigInfo)
        Try
            ValidaDados(objCapRhAlocacaoConfigInfo)
            If (MyBase.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objCapRhAlocacaoConfigInfo)
                ' EOF after the search means no loaded row has that key.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Anexo and DataTermino are the only fields whose NULL state is carried over. All
            ' other fields are assigned as typed values.
            If objCapRhAlocacaoConfigInfo.IsColumnNull(objCapRhAlocacaoConfigInfo.ColumnNames.Anexo_CapRhAlocC) Then
                Me.SetColumnNull(objCapRhAlocacaoConfigInfo.ColumnNames.Anexo_CapRhAlocC)
            Else
                Me.Anexo_CapRhAlocC = objCapRhAlocacaoConfigInfo.Anexo_CapRhAlocC
            End If
            Me.Empresa_CapRhAlocC = objCapRhAlocacaoConfigInfo.Empresa_CapRhAlocC
            Me.AlocacaoDiasTrabDesc_CapRhAlocC = objCapRhAlocacaoConfigInfo.AlocacaoDiasTrabDesc_CapRhAlocC
            Me.DataInicio_CapRhAlocC = objCapRhAlocacaoConfigInfo.DataInicio_CapRhAlocC
            If objCapRhAlocacaoConfigInfo.IsColumnNull(objCapRhAlocacaoConfigInfo.ColumnNames.DataTermino_CapRhAlocC) Then
                Me.SetColumnNull(objCapRhAlocacaoConfigInfo.ColumnNames.DataTermino_CapRhAlocC)
            Else
                Me.DataTermino_CapRhAlocC = objCapRhAlocacaoConfigInfo.DataTermino_CapRhAlocC
            End If
            Me.DataCad_CapRhAlocC = objCapRhAlocacaoConfigInfo.DataCad_CapRhAlocC
            Me.UsrCad_CapRhAlocC = objCapRhAlocacaoConfigInfo.UsrCad_CapRhAlocC
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, lets the base Insert write the row, and then returns the key read from the info
    ''' object. The value returned is therefore whatever key the base call leaves in
    ''' objCapRhAlocacaoConfigInfo.
    ''' </summary>
    Public Function Insert(ByVal objCapRhAlocacaoConfigInfo As CapRhAlocacaoConfigInfo) As Integer
        Try
            ValidaDados(objCapRhAlocacaoConfigInfo)
            MyBase.Insert(objCapRhAlocacaoConfigInfo)
            Return objCapRhAlocacaoConfigInfo.Num_CapRhAlocC
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validation runs first, so the base Alter is never reached with missing required fields.
    ''' </summary>
    Public Sub Alter(ByVal objCapRhAlocacaoConfigInfo As CapRhAlocacaoConfigInfo)
        Try
            ValidaDados(objCapRhAlocacaoConfigInfo)
            MyBase.Alter(objCapRhAlocacaoConfigInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new info object whose other fields keep their defaults, then deletes
    ''' through the info overload so both entry points share the same in-memory cleanup.
    ''' </summary>
    Public Sub Delete(ByVal Num_CapRhAlocC As Integer)
        Try
            ValidaDELETE(Num_CapRhAlocC)
            Dim objCapRhAlocacaoConfigInfo As CapRhAlocacaoConfigInfo = New CapRhAlocacaoConfigInfo
            objCapRhAlocacaoConfigInfo.Num_CapRhAlocC = Num_CapRhAlocC
            Me.Delete(objCapRhAlocacaoConfigInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base call, then removes the same key from the loaded rows, so the
    ''' entity's data matches without a reload.
    ''' </summary>
    Public Sub Delete(ByVal objCapRhAlocacaoConfigInfo As CapRhAlocacaoConfigInfo)
        Dim objCapRhAlocacaoConfig As CapRhAlocacaoConfig = New CapRhAlocacaoConfig()
        Try
            ValidaDELETE(objCapRhAlocacaoConfigInfo.Num_CapRhAlocC)
            MyBase.Delete(objCapRhAlocacaoConfigInfo)
            ' With no rows loaded there is nothing to clean up. Otherwise the current position and
            ' filter are saved, the row is found, deleted from DefaultView and AcceptChanges is
            ' called, and then position and filter are restored whether or not the row was found.
            If (MyBase.RowCount <> 0) Then
                Me.ArmazenarPosicaoEFiltro()
                ' The search uses a new info object that carries only the key, so FindByPrimaryKey
                ' sees none of the caller's other fields.
                Dim NewCapRhAlocacaoConfigInfo As CapRhAlocacaoConfigInfo = New CapRhAlocacaoConfigInfo
                NewCapRhAlocacaoConfigInfo.Num_CapRhAlocC = objCapRhAlocacaoConfigInfo.Num_CapRhAlocC
                MyBase.FindByPrimaryKey(NewCapRhAlocacaoConfigInfo)
                If Not (Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The fields are copied unless the view is at BOF or EOF, which is the state with no
    ''' current row. In that case an unfilled info object is returned. For null Anexo or
    ''' DataTermino columns, the matching info fields are left at their defaults.
    ''' </summary>
    Public Function GetInfoData() As CapRhAlocacaoConfigInfo
        Dim objCapRhAlocacaoConfigInfo As CapRhAlocacaoConfigInfo = New CapRhAlocacaoConfigInfo

        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then
            If Not MyBase.IsColumnNull("Anexo_CapRhAlocC") Then
                objCapRhAlocacaoConfigInfo.Anexo_CapRhAlocC = Me.Anexo_CapRhAlocC
            End If
            ' The key is copied as well, so the returned object can be passed back to Alter or
            ' Delete to act on the same row. With no current row, the returned key is the Integer
            ' default of 0.
            objCapRhAlocacaoConfigInfo.Num_CapRhAlocC = Me.Num_CapRhAlocC
            objCapRhAlocacaoConfigInfo.Empresa_CapRhAlocC = Me.Empresa_CapRhAlocC
            objCapRhAlocacaoConfigInfo.AlocacaoDiasTrabDesc_CapRhAlocC = Me.AlocacaoDiasTrabDesc_CapRhAlocC
            objCapRhAlocacaoConfigInfo.DataInicio_CapRhAlocC = Me.DataInicio_CapRhAlocC
            If Not MyBase.IsColumnNull("DataTermino_CapRhAlocC") Then
                objCapRhAlocacaoConfigInfo.DataTermino_CapRhAlocC = Me.DataTermino_CapRhAlocC
            End If
            objCapRhAlocacaoConfigInfo.DataCad_CapRhAlocC = Me.DataCad_CapRhAlocC
            objCapRhAlocacaoConfigInfo.UsrCad_CapRhAlocC = Me.UsrCad_CapRhAlocC
        End If
        Return objCapRhAlocacaoConfigInfo
    End Function


    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access with the @-prefixed column name, the
    ''' SQL type and the size. The size is 0 for fixed-size types and 8 for the VarChar user column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property Anexo_CapRhAlocC() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexo_CapRhAlocC", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_CapRhAlocC() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_CapRhAlocC", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_CapRhAlocC() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_CapRhAlocC", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AlocacaoDiasTrabDesc_CapRhAlocC() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AlocacaoDiasTrabDesc_CapRhAlocC", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_CapRhAlocC() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_CapRhAlocC", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataTermino_CapRhAlocC() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_CapRhAlocC", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_CapRhAlocC() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_CapRhAlocC", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_CapRhAlocC() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_CapRhAlocC", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names as instance properties for COM clients; ColumnNamesCOM returns one of these.
    ''' The constants in ColumnNames hold the same strings for .NET code.
    ''' </summary>
    <ComClass()> _
    Public Class CapRhAlocacaoConfigColumnNames

        Public ReadOnly Property Anexo_CapRhAlocC() As String
            Get
                Return "Anexo_CapRhAlocC"
            End Get
        End Property

        Public ReadOnly Property Num_CapRhAlocC() As String
            Get
                Return "Num_CapRhAlocC"
            End Get
        End Property

        Public ReadOnly Property Empresa_CapRhAlocC() As String
            Get
                Return "Empresa_CapRhAlocC"
            End Get
        End Property

        Public ReadOnly Property AlocacaoDiasTrabDesc_CapRhAlocC() As String
            Get
                Return "AlocacaoDiasTrabDesc_CapRhAlocC"
            End Get
        End Property

        Public ReadOnly Property DataInicio_CapRhAlocC() As String
            Get
                Return "DataInicio_CapRhAlocC"
            End Get
        End Property

        Public ReadOnly Property DataTermino_CapRhAlocC() As String
            Get
                Return "DataTermino_CapRhAlocC"
            End Get
        End Property

        Public ReadOnly Property DataCad_CapRhAlocC() As String
            Get
                Return "DataCad_CapRhAlocC"
            End Get
        End Property

        Public ReadOnly Property UsrCad_CapRhAlocC() As String
            Get
                Return "UsrCad_CapRhAlocC"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants equal the parameter names without "@". The where, aggregate and join helpers
    ''' use them so that condition columns and parameters line up.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Anexo_CapRhAlocC As String = "Anexo_CapRhAlocC"
        Public Const Num_CapRhAlocC As String = "Num_CapRhAlocC"
        Public Const Empresa_CapRhAlocC As String = "Empresa_CapRhAlocC"
        Public Const AlocacaoDiasTrabDesc_CapRhAlocC As String = "AlocacaoDiasTrabDesc_CapRhAlocC"
        Public Const DataInicio_CapRhAlocC As String = "DataInicio_CapRhAlocC"
        Public Const DataTermino_CapRhAlocC As String = "DataTermino_CapRhAlocC"
        Public Const DataCad_CapRhAlocC As String = "DataCad_CapRhAlocC"
        Public Const UsrCad_CapRhAlocC As String = "UsrCad_CapRhAlocC"
    End Class

    ''' <summary>
    ''' The flags AlocacaoDiasTrabDesc_CapRhAlocC sums, as the payroll's unworked-day count reads
    ''' them: 4 absences, 8 vacation, 16 company-paid leave, 64 medical certificates, 128 leave
    ''' paid by the social security.
    ''' </summary>
    Public Enum AlocDiasTrabDesc As Short
        ''' <summary>
        ''' The values are distinct powers of two, so they combine with Or and are tested with And.
        ''' For example, Ferias Or Atestado is 8 + 64 = 72, and 72 And Salarial is 0, so that value
        ''' is not set. The enum is Short while the column property is Byte, so storing one needs an
        ''' explicit conversion under Option Strict.
        ''' </summary>
        Abonados = 4
        Ferias = 8
        Salarial = 16
        Atestado = 64
        AcidenteDoencaLei = 128
    End Enum
    ''' <summary>
    ''' One UAUADODB.Field slot per column. Which slot GetField fills or reads is decided by the
    ''' base class.
    ''' </summary>
    Private Class MyFields
        Public Property Anexo_CapRhAlocC() As UAUADODB.Field
        Public Property Num_CapRhAlocC() As UAUADODB.Field
        Public Property Empresa_CapRhAlocC() As UAUADODB.Field
        Public Property AlocacaoDiasTrabDesc_CapRhAlocC() As UAUADODB.Field
        Public Property DataInicio_CapRhAlocC() As UAUADODB.Field
        Public Property DataTermino_CapRhAlocC() As UAUADODB.Field
        Public Property DataCad_CapRhAlocC() As UAUADODB.Field
        Public Property UsrCad_CapRhAlocC() As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds filter conditions on the entity's Query. TearOff returns a new, already registered
    ''' WhereParameter on every access, so it can put several conditions on one column, such as both
    ''' ends of a range. The plain properties below cache the first one, so repeated use edits the
    ''' same condition.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Private _clause As WhereClause

            Public ReadOnly Property Anexo_CapRhAlocC() As WhereParameter
                Get
                    Dim parameter As WhereParameter = New WhereParameter(ColumnNames.Anexo_CapRhAlocC, Parameters.Anexo_CapRhAlocC, WhereParameter.Operand.None)
                    ' The parameter is registered with the table name from QuerySource right away,
                    ' before the caller sets a value or operator on the returned object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property Num_CapRhAlocC() As WhereParameter
                Get
                    Dim parameter As WhereParameter = New WhereParameter(ColumnNames.Num_CapRhAlocC, Parameters.Num_CapRhAlocC, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property Empresa_CapRhAlocC() As WhereParameter
                Get
                    Dim parameter As WhereParameter = New WhereParameter(ColumnNames.Empresa_CapRhAlocC, Parameters.Empresa_CapRhAlocC, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property AlocacaoDiasTrabDesc_CapRhAlocC() As WhereParameter
                Get
                    Dim parameter As WhereParameter = New WhereParameter(ColumnNames.AlocacaoDiasTrabDesc_CapRhAlocC, Parameters.AlocacaoDiasTrabDesc_CapRhAlocC, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property DataInicio_CapRhAlocC() As WhereParameter
                Get
                    Dim parameter As WhereParameter = New WhereParameter(ColumnNames.DataInicio_CapRhAlocC, Parameters.DataInicio_CapRhAlocC, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property DataTermino_CapRhAlocC() As WhereParameter
                Get
                    Dim parameter As WhereParameter = New WhereParameter(ColumnNames.DataTermino_CapRhAlocC, Parameters.DataTermino_CapRhAlocC, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property DataCad_CapRhAlocC() As WhereParameter
                Get
                    Dim parameter As WhereParameter = New WhereParameter(ColumnNames.DataCad_CapRhAlocC, Parameters.DataCad_CapRhAlocC, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property UsrCad_CapRhAlocC() As WhereParameter
                Get
                    Dim parameter As WhereParameter = New WhereParameter(ColumnNames.UsrCad_CapRhAlocC, Parameters.UsrCad_CapRhAlocC, WhereParameter.Operand.None)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parameter)
                    Return parameter
                End Get
            End Property

        End Class


        ''' <summary>
        ''' Cached on first access, so two reads return the same object and add only one condition.
        ''' </summary>
        Public ReadOnly Property Anexo_CapRhAlocC() As WhereParameter
            Get
                If _Anexo_CapRhAlocC_W Is Nothing Then
                    _Anexo_CapRhAlocC_W = TearOff.Anexo_CapRhAlocC
                End If
                Return _Anexo_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property Num_CapRhAlocC() As WhereParameter
            Get
                If _Num_CapRhAlocC_W Is Nothing Then
                    _Num_CapRhAlocC_W = TearOff.Num_CapRhAlocC
                End If
                Return _Num_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property Empresa_CapRhAlocC() As WhereParameter
            Get
                If _Empresa_CapRhAlocC_W Is Nothing Then
                    _Empresa_CapRhAlocC_W = TearOff.Empresa_CapRhAlocC
                End If
                Return _Empresa_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property AlocacaoDiasTrabDesc_CapRhAlocC() As WhereParameter
            Get
                If _AlocacaoDiasTrabDesc_CapRhAlocC_W Is Nothing Then
                    _AlocacaoDiasTrabDesc_CapRhAlocC_W = TearOff.AlocacaoDiasTrabDesc_CapRhAlocC
                End If
                Return _AlocacaoDiasTrabDesc_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_CapRhAlocC() As WhereParameter
            Get
                If _DataInicio_CapRhAlocC_W Is Nothing Then
                    _DataInicio_CapRhAlocC_W = TearOff.DataInicio_CapRhAlocC
                End If
                Return _DataInicio_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_CapRhAlocC() As WhereParameter
            Get
                If _DataTermino_CapRhAlocC_W Is Nothing Then
                    _DataTermino_CapRhAlocC_W = TearOff.DataTermino_CapRhAlocC
                End If
                Return _DataTermino_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property DataCad_CapRhAlocC() As WhereParameter
            Get
                If _DataCad_CapRhAlocC_W Is Nothing Then
                    _DataCad_CapRhAlocC_W = TearOff.DataCad_CapRhAlocC
                End If
                Return _DataCad_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_CapRhAlocC() As WhereParameter
            Get
                If _UsrCad_CapRhAlocC_W Is Nothing Then
                    _UsrCad_CapRhAlocC_W = TearOff.UsrCad_CapRhAlocC
                End If
                Return _UsrCad_CapRhAlocC_W
            End Get
        End Property

        Private _Anexo_CapRhAlocC_W As WhereParameter = Nothing
        Private _Num_CapRhAlocC_W As WhereParameter = Nothing
        Private _Empresa_CapRhAlocC_W As WhereParameter = Nothing
        Private _AlocacaoDiasTrabDesc_CapRhAlocC_W As WhereParameter = Nothing
        Private _DataInicio_CapRhAlocC_W As WhereParameter = Nothing
        Private _DataTermino_CapRhAlocC_W As WhereParameter = Nothing
        Private _DataCad_CapRhAlocC_W As WhereParameter = Nothing
        Private _UsrCad_CapRhAlocC_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the conditions held by the Query. Clearing only
        ''' the cache would leave old conditions in the query. Flushing only the query would leave
        ''' cached parameters that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Anexo_CapRhAlocC_W = Nothing
        _Num_CapRhAlocC_W = Nothing
        _Empresa_CapRhAlocC_W = Nothing
        _AlocacaoDiasTrabDesc_CapRhAlocC_W = Nothing
        _DataInicio_CapRhAlocC_W = Nothing
        _DataTermino_CapRhAlocC_W = Nothing
        _DataCad_CapRhAlocC_W = Nothing
        _UsrCad_CapRhAlocC_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class
    ''' <summary>
    ''' Follows the WhereClause pattern for aggregate columns. TearOff registers a new
    ''' AggregateParameter through AddAggregateParameter on each access, without a table name, while
    ''' the plain properties cache one per column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Private _clause As AggregateClause

            Public ReadOnly Property Anexo_CapRhAlocC() As AggregateParameter
                Get
                    Dim parameter As AggregateParameter = New AggregateParameter(ColumnNames.Anexo_CapRhAlocC, Parameters.Anexo_CapRhAlocC)
                    Me._clause._entity.Query.AddAggregateParameter(parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property Num_CapRhAlocC() As AggregateParameter
                Get
                    Dim parameter As AggregateParameter = New AggregateParameter(ColumnNames.Num_CapRhAlocC, Parameters.Num_CapRhAlocC)
                    Me._clause._entity.Query.AddAggregateParameter(parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property Empresa_CapRhAlocC() As AggregateParameter
                Get
                    Dim parameter As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_CapRhAlocC, Parameters.Empresa_CapRhAlocC)
                    Me._clause._entity.Query.AddAggregateParameter(parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property AlocacaoDiasTrabDesc_CapRhAlocC() As AggregateParameter
                Get
                    Dim parameter As AggregateParameter = New AggregateParameter(ColumnNames.AlocacaoDiasTrabDesc_CapRhAlocC, Parameters.AlocacaoDiasTrabDesc_CapRhAlocC)
                    Me._clause._entity.Query.AddAggregateParameter(parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property DataInicio_CapRhAlocC() As AggregateParameter
                Get
                    Dim parameter As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_CapRhAlocC, Parameters.DataInicio_CapRhAlocC)
                    Me._clause._entity.Query.AddAggregateParameter(parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property DataTermino_CapRhAlocC() As AggregateParameter
                Get
                    Dim parameter As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_CapRhAlocC, Parameters.DataTermino_CapRhAlocC)
                    Me._clause._entity.Query.AddAggregateParameter(parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property DataCad_CapRhAlocC() As AggregateParameter
                Get
                    Dim parameter As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_CapRhAlocC, Parameters.DataCad_CapRhAlocC)
                    Me._clause._entity.Query.AddAggregateParameter(parameter)
                    Return parameter
                End Get
            End Property

            Public ReadOnly Property UsrCad_CapRhAlocC() As AggregateParameter
                Get
                    Dim parameter As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_CapRhAlocC, Parameters.UsrCad_CapRhAlocC)
                    Me._clause._entity.Query.AddAggregateParameter(parameter)
                    Return parameter
                End Get
            End Property

        End Class


        Public ReadOnly Property Anexo_CapRhAlocC() As AggregateParameter
            Get
                If _Anexo_CapRhAlocC_W Is Nothing Then
                    _Anexo_CapRhAlocC_W = TearOff.Anexo_CapRhAlocC
                End If
                Return _Anexo_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property Num_CapRhAlocC() As AggregateParameter
            Get
                If _Num_CapRhAlocC_W Is Nothing Then
                    _Num_CapRhAlocC_W = TearOff.Num_CapRhAlocC
                End If
                Return _Num_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property Empresa_CapRhAlocC() As AggregateParameter
            Get
                If _Empresa_CapRhAlocC_W Is Nothing Then
                    _Empresa_CapRhAlocC_W = TearOff.Empresa_CapRhAlocC
                End If
                Return _Empresa_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property AlocacaoDiasTrabDesc_CapRhAlocC() As AggregateParameter
            Get
                If _AlocacaoDiasTrabDesc_CapRhAlocC_W Is Nothing Then
                    _AlocacaoDiasTrabDesc_CapRhAlocC_W = TearOff.AlocacaoDiasTrabDesc_CapRhAlocC
                End If
                Return _AlocacaoDiasTrabDesc_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_CapRhAlocC() As AggregateParameter
            Get
                If _DataInicio_CapRhAlocC_W Is Nothing Then
                    _DataInicio_CapRhAlocC_W = TearOff.DataInicio_CapRhAlocC
                End If
                Return _DataInicio_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_CapRhAlocC() As AggregateParameter
            Get
                If _DataTermino_CapRhAlocC_W Is Nothing Then
                    _DataTermino_CapRhAlocC_W = TearOff.DataTermino_CapRhAlocC
                End If
                Return _DataTermino_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property DataCad_CapRhAlocC() As AggregateParameter
            Get
                If _DataCad_CapRhAlocC_W Is Nothing Then
                    _DataCad_CapRhAlocC_W = TearOff.DataCad_CapRhAlocC
                End If
                Return _DataCad_CapRhAlocC_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_CapRhAlocC() As AggregateParameter
            Get
                If _UsrCad_CapRhAlocC_W Is Nothing Then
                    _UsrCad_CapRhAlocC_W = TearOff.UsrCad_CapRhAlocC
                End If
                Return _UsrCad_CapRhAlocC_W
            End Get
        End Property

        Private _Anexo_CapRhAlocC_W As AggregateParameter = Nothing
        Private _Num_CapRhAlocC_W As AggregateParameter = Nothing
        Private _Empresa_CapRhAlocC_W As AggregateParameter = Nothing
        Private _AlocacaoDiasTrabDesc_CapRhAlocC_W As AggregateParameter = Nothing
        Private _DataInicio_CapRhAlocC_W As AggregateParameter = Nothing
        Private _DataTermino_CapRhAlocC_W As AggregateParameter = Nothing
        Private _DataCad_CapRhAlocC_W As AggregateParameter = Nothing
        Private _UsrCad_CapRhAlocC_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears both the cached aggregate parameters and those held by the Query, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Anexo_CapRhAlocC_W = Nothing
        _Num_CapRhAlocC_W = Nothing
        _Empresa_CapRhAlocC_W = Nothing
        _AlocacaoDiasTrabDesc_CapRhAlocC_W = Nothing
        _DataInicio_CapRhAlocC_W = Nothing
        _DataTermino_CapRhAlocC_W = Nothing
        _DataCad_CapRhAlocC_W = Nothing
        _UsrCad_CapRhAlocC_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the JoinsProxy list and adds join conditions and result columns
    ''' to it. Conditions live in the JoinParameter's JoinConditions dictionary, keyed by column
    ''' text, so asking twice for the same key returns the stored condition instead of adding a
    ''' duplicate.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause around the same JoinParameter, so its lookups share that
        ''' parameter's dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Adds a column of the joined table to the result set; ClearResultColumn empties that list
        ''' again.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached conditions together. Otherwise a cached property
        ''' would keep returning a condition that is no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Anexo_CapRhAlocC_J = Nothing
            Me._Num_CapRhAlocC_J = Nothing
            Me._Empresa_CapRhAlocC_J = Nothing
            Me._AlocacaoDiasTrabDesc_CapRhAlocC_J = Nothing
            Me._DataInicio_CapRhAlocC_J = Nothing
            Me._DataTermino_CapRhAlocC_J = Nothing
            Me._DataCad_CapRhAlocC_J = Nothing
            Me._UsrCad_CapRhAlocC_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.None) As JoinCondition

            Dim join As JoinCondition
            Dim fromwhom As String

            If FromJoinClause Is Nothing Then
                fromwhom = ColumnParameter.Name.Replace("@", "")
            Else
                fromwhom = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(fromwhom) Then
                join = Me._joinparameter.JoinConditions(fromwhom)
            Else
                join = New JoinCondition(fromwhom, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join
        End Function


        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy returns a new JoinClause on each lookup, so
        ''' this cache starts empty each time, but TearOff still finds the condition already stored
        ''' in JoinConditions.
        ''' </summary>
        Public ReadOnly Property Anexo_CapRhAlocC() As JoinCondition
            Get
                If _Anexo_CapRhAlocC_J Is Nothing Then
                    _Anexo_CapRhAlocC_J = TearOff.Anexo_CapRhAlocC
                End If
                Return _Anexo_CapRhAlocC_J
            End Get
        End Property

        Public ReadOnly Property Num_CapRhAlocC() As JoinCondition
            Get
                If _Num_CapRhAlocC_J Is Nothing Then
                    _Num_CapRhAlocC_J = TearOff.Num_CapRhAlocC
                End If
                Return _Num_CapRhAlocC_J
            End Get
        End Property

        Public ReadOnly Property Empresa_CapRhAlocC() As JoinCondition
            Get
                If _Empresa_CapRhAlocC_J Is Nothing Then
                    _Empresa_CapRhAlocC_J = TearOff.Empresa_CapRhAlocC
                End If
                Return _Empresa_CapRhAlocC_J
            End Get
        End Property

        Public ReadOnly Property AlocacaoDiasTrabDesc_CapRhAlocC() As JoinCondition
            Get
                If _AlocacaoDiasTrabDesc_CapRhAlocC_J Is Nothing Then
                    _AlocacaoDiasTrabDesc_CapRhAlocC_J = TearOff.AlocacaoDiasTrabDesc_CapRhAlocC
                End If
                Return _AlocacaoDiasTrabDesc_CapRhAlocC_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_CapRhAlocC() As JoinCondition
            Get
                If _DataInicio_CapRhAlocC_J Is Nothing Then
                    _DataInicio_CapRhAlocC_J = TearOff.DataInicio_CapRhAlocC
                End If
                Return _DataInicio_CapRhAlocC_J
            End Get
        End Property

        Public ReadOnly Property DataTermino_CapRhAlocC() As JoinCondition
            Get
                If _DataTermino_CapRhAlocC_J Is Nothing Then
                    _DataTermino_CapRhAlocC_J = TearOff.DataTermino_CapRhAlocC
                End If
                Return _DataTermino_CapRhAlocC_J
            End Get
        End Property

        Public ReadOnly Property DataCad_CapRhAlocC() As JoinCondition
            Get
                If _DataCad_CapRhAlocC_J Is Nothing Then
                    _DataCad_CapRhAlocC_J = TearOff.DataCad_CapRhAlocC
                End If
                Return _DataCad_CapRhAlocC_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_CapRhAlocC() As JoinCondition
            Get
                If _UsrCad_CapRhAlocC_J Is Nothing Then
                    _UsrCad_CapRhAlocC_J = TearOff.UsrCad_CapRhAlocC
                End If
                Return _UsrCad_CapRhAlocC_J
            End Get
        End Property

        Private _Anexo_CapRhAlocC_J As JoinCondition = Nothing
        Private _Num_CapRhAlocC_J As JoinCondition = Nothing
        Private _Empresa_CapRhAlocC_J As JoinCondition = Nothing
        Private _AlocacaoDiasTrabDesc_CapRhAlocC_J As JoinCondition = Nothing
        Private _DataInicio_CapRhAlocC_J As JoinCondition = Nothing
        Private _DataTermino_CapRhAlocC_J As JoinCondition = Nothing
        Private _DataCad_CapRhAlocC_J As JoinCondition = Nothing
        Private _UsrCad_CapRhAlocC_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Looks up or creates the condition for a column of this table, keyed by the bare column
        ''' name and tagged with the table name "CapRhAlocacaoConfig". The bare-name key is the same
        ''' one AddJoinCondition uses when FromJoinClause is Nothing, so both routes share one
        ''' condition per column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Private _clause As JoinParameter
            Public ReadOnly Property Anexo_CapRhAlocC() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' The lookup comes first, so repeated access never adds a second dictionary
                    ' entry for the same column.
                    If Me._clause.JoinConditions.ContainsKey("Anexo_CapRhAlocC") Then
                        condition = Me._clause.JoinConditions("Anexo_CapRhAlocC")
                    Else
                        condition = New JoinCondition("Anexo_CapRhAlocC", _CapRhAlocacaoConfig.Parameters.Anexo_CapRhAlocC, "", WhereParameter.Operand.None, False, Nothing, "CapRhAlocacaoConfig")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Num_CapRhAlocC() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Num_CapRhAlocC") Then
                        condition = Me._clause.JoinConditions("Num_CapRhAlocC")
                    Else
                        condition = New JoinCondition("Num_CapRhAlocC", _CapRhAlocacaoConfig.Parameters.Num_CapRhAlocC, "", WhereParameter.Operand.None, False, Nothing, "CapRhAlocacaoConfig")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Empresa_CapRhAlocC() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Empresa_CapRhAlocC") Then
                        condition = Me._clause.JoinConditions("Empresa_CapRhAlocC")
                    Else
                        condition = New JoinCondition("Empresa_CapRhAlocC", _CapRhAlocacaoConfig.Parameters.Empresa_CapRhAlocC, "", WhereParameter.Operand.None, False, Nothing, "CapRhAlocacaoConfig")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property AlocacaoDiasTrabDesc_CapRhAlocC() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("AlocacaoDiasTrabDesc_CapRhAlocC") Then
                        condition = Me._clause.JoinConditions("AlocacaoDiasTrabDesc_CapRhAlocC")
                    Else
                        condition = New JoinCondition("AlocacaoDiasTrabDesc_CapRhAlocC", _CapRhAlocacaoConfig.Parameters.AlocacaoDiasTrabDesc_CapRhAlocC, "", WhereParameter.Operand.None, False, Nothing, "CapRhAlocacaoConfig")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataInicio_CapRhAlocC() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataInicio_CapRhAlocC") Then
                        condition = Me._clause.JoinConditions("DataInicio_CapRhAlocC")
                    Else
                        condition = New JoinCondition("DataInicio_CapRhAlocC", _CapRhAlocacaoConfig.Parameters.DataInicio_CapRhAlocC, "", WhereParameter.Operand.None, False, Nothing, "CapRhAlocacaoConfig")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataTermino_CapRhAlocC() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataTermino_CapRhAlocC") Then
                        condition = Me._clause.JoinConditions("DataTermino_CapRhAlocC")
                    Else
                        condition = New JoinCondition("DataTermino_CapRhAlocC", _CapRhAlocacaoConfig.Parameters.DataTermino_CapRhAlocC, "", WhereParameter.Operand.None, False, Nothing, "CapRhAlocacaoConfig")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DataCad_CapRhAlocC() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_CapRhAlocC") Then
                        condition = Me._clause.JoinConditions("DataCad_CapRhAlocC")
                    Else
                        condition = New JoinCondition("DataCad_CapRhAlocC", _CapRhAlocacaoConfig.Parameters.DataCad_CapRhAlocC, "", WhereParameter.Operand.None, False, Nothing, "CapRhAlocacaoConfig")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property UsrCad_CapRhAlocC() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_CapRhAlocC") Then
                        condition = Me._clause.JoinConditions("UsrCad_CapRhAlocC")
                    Else
                        condition = New JoinCondition("UsrCad_CapRhAlocC", _CapRhAlocacaoConfig.Parameters.UsrCad_CapRhAlocC, "", WhereParameter.Operand.None, False, Nothing, "CapRhAlocacaoConfig")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

       End Class
    End Class

    ''' <summary>
    ''' List of joins keyed by alias. The Joins property registers it with the Query once.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new JoinClause around the stored JoinParameter for a known alias and Nothing
        ''' for an unknown one, so callers must check for Nothing before use.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
