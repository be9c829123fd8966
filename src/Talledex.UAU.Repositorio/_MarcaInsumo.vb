' Maps the MarcaInsumo table onto an entity built on SqlClientEntity. Typed and string properties
' read and write the current row's columns. Nested clause classes register WHERE, aggregate and
' join conditions with the inherited Query, and the command builders produce INSERT, UPDATE and
' DELETE text from one shared parameter list. Parameters supplies each column's typed ADO
' parameter and ColumnNames its name; the clause, command and join code all reuse both, so the
' three must stay in step. The Info-based methods validate a MarcaInsumoInfo and then pass it to
' base operations or copy it into the loaded rows.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Specialized
Imports System.Data.SqlTypes

Imports System.Data
Imports UAUADODB
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' MustInherit entity whose column members act on whichever row the inherited cursor is on.
''' Loading, cursor movement and persistence come from SqlClientEntity; this class supplies the
''' table name, columns, key and command text.
''' </summary>
Public MustInherit Class _MarcaInsumo
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed property getter and setter passes its
    ''' slot to GetField together with the column name.
    ''' </summary>
    Private Class MyFields
        '>>>'Declaração das Colunas
        Public Property Codigo_Mar() As UAUADODB.Field
        Public Property Descricao_Mar() As UAUADODB.Field
        Public Property UsrAlt_Mar() As UAUADODB.Field
        Public Property DataAlt_Mar() As UAUADODB.Field
        Public Property Anexos_Mar() As UAUADODB.Field
        '<<<
    End Class
    ''' <summary>
    ''' Each entity instance creates its own MyFields, so field slots are never shared between
    ''' entities.
    ''' </summary>
    Private fields As MyFields = New MyFields

    ''' <summary>
    ''' Gives one cached WhereParameter per column. A column property returns the same parameter on
    ''' every read until WhereClauseReset, whereas each read of TearOff's properties adds a fresh
    ''' condition, which lets one column take part in more than one condition.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        '>>>'Definição do Grupo de Abrangência
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is built on first use and then reused; only its properties create
        ''' new parameters.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_Mar() As WhereParameter
                Get
                    ' Each read builds a new parameter with the Equal operand and registers it
                    ' with the entity's Query against QuerySource. Reading this twice therefore
                    ' adds two Codigo_Mar conditions. The four properties below follow the same
                    ' pattern.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_Mar, Parameters.Codigo_Mar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Mar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Mar, Parameters.Descricao_Mar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Mar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Mar, Parameters.UsrAlt_Mar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Mar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Mar, Parameters.DataAlt_Mar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Mar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Mar, Parameters.Anexos_Mar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read goes through TearOff and so registers exactly one condition. Later reads
        ''' return the cached parameter without adding another.
        ''' </summary>
        Public ReadOnly Property Codigo_Mar() As WhereParameter
            Get
                If _Codigo_Mar_W Is Nothing Then
                    _Codigo_Mar_W = TearOff.Codigo_Mar
                End If
                Return _Codigo_Mar_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Mar() As WhereParameter
            Get
                If _Descricao_Mar_W Is Nothing Then
                    _Descricao_Mar_W = TearOff.Descricao_Mar
                End If
                Return _Descricao_Mar_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Mar() As WhereParameter
            Get
                If _UsrAlt_Mar_W Is Nothing Then
                    _UsrAlt_Mar_W = TearOff.UsrAlt_Mar
                End If
                Return _UsrAlt_Mar_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Mar() As WhereParameter
            Get
                If _DataAlt_Mar_W Is Nothing Then
                    _DataAlt_Mar_W = TearOff.DataAlt_Mar
                End If
                Return _DataAlt_Mar_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Mar() As WhereParameter
            Get
                If _Anexos_Mar_W Is Nothing Then
                    _Anexos_Mar_W = TearOff.Anexos_Mar
                End If
                Return _Anexos_Mar_W
            End Get
        End Property

        Private _Codigo_Mar_W As WhereParameter = Nothing
        Private _Descricao_Mar_W As WhereParameter = Nothing
        Private _UsrAlt_Mar_W As WhereParameter = Nothing
        Private _DataAlt_Mar_W As WhereParameter = Nothing
        Private _Anexos_Mar_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the five caches and the Query's where list together. Flushing only the list would
        ''' leave these properties returning parameters no longer in the query, and clearing only
        ''' the caches would leave old conditions in it.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_Mar_W = Nothing
            _Descricao_Mar_W = Nothing
            _UsrAlt_Mar_W = Nothing
            _DataAlt_Mar_W = Nothing
            _Anexos_Mar_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity whose Query receives every condition built here. It is set once, by the
        ''' constructor, from the Where property.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
        '<<<
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregates: parameters go to AddAggregateParameter, with no
    ''' QuerySource and no operand.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        '>>>'Definição do Grupo de Abrangência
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

        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_Mar() As AggregateParameter
                Get
                    ' Each read adds another aggregate parameter to the Query. The cached column
                    ' properties further down add one only on their first read.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_Mar, Parameters.Codigo_Mar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Mar() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Mar, Parameters.Descricao_Mar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Mar() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Mar, Parameters.UsrAlt_Mar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Mar() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Mar, Parameters.DataAlt_Mar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Mar() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Mar, Parameters.Anexos_Mar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Returns the same aggregate parameter until AggregateClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Codigo_Mar() As AggregateParameter
            Get
                If _Codigo_Mar_W Is Nothing Then
                    _Codigo_Mar_W = TearOff.Codigo_Mar
                End If
                Return _Codigo_Mar_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Mar() As AggregateParameter
            Get
                If _Descricao_Mar_W Is Nothing Then
                    _Descricao_Mar_W = TearOff.Descricao_Mar
                End If
                Return _Descricao_Mar_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Mar() As AggregateParameter
            Get
                If _UsrAlt_Mar_W Is Nothing Then
                    _UsrAlt_Mar_W = TearOff.UsrAlt_Mar
                End If
                Return _UsrAlt_Mar_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_Mar() As AggregateParameter
            Get
                If _DataAlt_Mar_W Is Nothing Then
                    _DataAlt_Mar_W = TearOff.DataAlt_Mar
                End If
                Return _DataAlt_Mar_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Mar() As AggregateParameter
            Get
                If _Anexos_Mar_W Is Nothing Then
                    _Anexos_Mar_W = TearOff.Anexos_Mar
                End If
                Return _Anexos_Mar_W
            End Get
        End Property

        Private _Codigo_Mar_W As AggregateParameter = Nothing
        Private _Descricao_Mar_W As AggregateParameter = Nothing
        Private _UsrAlt_Mar_W As AggregateParameter = Nothing
        Private _DataAlt_Mar_W As AggregateParameter = Nothing
        Private _Anexos_Mar_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The caches and the Query's aggregate list are cleared together, for the same reason as
        ''' in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Codigo_Mar_W = Nothing
            _Descricao_Mar_W = Nothing
            _UsrAlt_Mar_W = Nothing
            _DataAlt_Mar_W = Nothing
            _Anexos_Mar_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        '<<<
    End Class

#End Region

    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read. It passes the column name with
    ''' an @ prefix, the SQL type and a size: 30, 100 and 8 for the VarChar columns, 0 for the
    ''' DateTime and TinyInt ones. GetInsertCommand recovers column names by stripping the @, so
    ''' each parameter name must be @ followed by the exact column name.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        '>>>'Instanciação do objeto Colunas
        Public Shared ReadOnly Property Codigo_Mar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_Mar", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_Mar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Mar", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_Mar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Mar", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_Mar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Mar", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Mar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Mar", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ColumnNames is hidden from COM, so this class returns the same names as instance properties.
    ''' ColumnNamesCOM hands out a single cached instance of it.
    ''' </summary>
    <ComClass()>
    Public Class MarcaInsumoColumnNames

        Public ReadOnly Property Codigo_Mar() As String
            Get
                Return "Codigo_Mar"
            End Get
        End Property

        Public ReadOnly Property Descricao_Mar() As String
            Get
                Return "Descricao_Mar"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Mar() As String
            Get
                Return "UsrAlt_Mar"
            End Get
        End Property

        Public ReadOnly Property DataAlt_Mar() As String
            Get
                Return "DataAlt_Mar"
            End Get
        End Property

        Public ReadOnly Property Anexos_Mar() As String
            Get
                Return "Anexos_Mar"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants key GetField, IsColumnNull and SetColumnNull, the where, aggregate and join
    ''' conditions, and the primary key list. Renaming one here renames it everywhere.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Codigo_Mar As String = "Codigo_Mar"
        Public Const Descricao_Mar As String = "Descricao_Mar"
        Public Const UsrAlt_Mar As String = "UsrAlt_Mar"
        Public Const DataAlt_Mar As String = "DataAlt_Mar"
        Public Const Anexos_Mar As String = "Anexos_Mar"
    End Class

#Region "Properties"
    ''' <summary>
    ''' Reads and writes the current row through GetField, which receives this column's MyFields
    ''' slot and its name. The other typed properties follow the same pattern, using the Get/Set
    ''' pair for their type. Null handling is left to those base methods; the s_ properties check
    ''' IsColumnNull first.
    ''' </summary>
    Public Overridable Property Codigo_Mar As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Codigo_Mar, ColumnNames.Codigo_Mar))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Codigo_Mar, ColumnNames.Codigo_Mar), Value)
        End Set
    End Property

    Public Overridable Property Descricao_Mar As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_Mar, ColumnNames.Descricao_Mar))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descricao_Mar, ColumnNames.Descricao_Mar), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_Mar As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_Mar, ColumnNames.UsrAlt_Mar))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_Mar, ColumnNames.UsrAlt_Mar), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataAlt_Mar is read and written as a DateTime through GetDateTime and SetDateTime. Its
    ''' parameter is declared as SqlDbType.DateTime with size 0.
    ''' </summary>
    Public Overridable Property DataAlt_Mar As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_Mar, ColumnNames.DataAlt_Mar))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_Mar, ColumnNames.DataAlt_Mar), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter declared for this column, covering 0 to 255.
    ''' </summary>
    Public Overridable Property Anexos_Mar As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Mar, ColumnNames.Anexos_Mar))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Mar, ColumnNames.Anexos_Mar), Value)
        End Set
    End Property

    '>>>String's
    Public Overridable Property s_Codigo_Mar As String
        Get
            ' A null column reads as String.Empty, and writing String.Empty sets the column to
            ' null, so an empty string cannot be stored through these properties. VB's = treats
            ' Nothing as equal to String.Empty, so assigning Nothing also nulls the column.
            If MyBase.IsColumnNull(ColumnNames.Codigo_Mar) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Codigo_Mar, ColumnNames.Codigo_Mar))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Codigo_Mar)
            Else
                ' Non-empty text is converted by SetStringAsString and stored through the typed
                ' property, so it ends in the same GetField and SetString path.
                Me.Codigo_Mar = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_Mar As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descricao_Mar) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_Mar, ColumnNames.Descricao_Mar))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_Mar)
            Else
                Me.Descricao_Mar = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_Mar As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_Mar) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_Mar, ColumnNames.UsrAlt_Mar))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_Mar)
            Else
                Me.UsrAlt_Mar = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_Mar As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_Mar) Then
                Return String.Empty
            Else
                ' Date text is produced by GetDateTimeAsString and parsed back by
                ' SetDateTimeAsString. The text format is whatever those base methods use.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_Mar, ColumnNames.DataAlt_Mar))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_Mar)
            Else
                Me.DataAlt_Mar = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_Mar As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_Mar) Then
                Return String.Empty
            Else
                ' Same empty-to-null mapping as the other s_ properties, with GetByteAsString and
                ' SetByteAsString converting between the byte and its text.
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_Mar, ColumnNames.Anexos_Mar))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_Mar)
            Else
                Me.Anexos_Mar = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Built once per entity and given Me, so its conditions land in this entity's Query.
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
    ''' Built once per entity and given Me, like Where, so aggregate parameters go to this entity's
    ''' Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

#Region "QuerySource"
    Public Sub New()
        ' The table name used by LoadAll, LoadByPrimaryKey, the three command builders and the
        ' where clause. Changing it redirects all of them.
        Me.QuerySource = "MarcaInsumo"
    End Sub
#End Region

#Region "Insert, Update, Delete e Load Methods"
    ''' <summary>
    ''' This override only defers to the base. The MarcaInsumoInfo overload further down adds
    ''' validation and field copying.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    Public Function LoadAll() As Boolean
        ' Loads every row of the table, with no condition and no parameters.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)
    End Function

    ''' <summary>
    ''' Builds the parameter declarations from the list, then the SELECT, and passes the list to
    ''' LoadFromSql. The key value travels in that list and is never concatenated into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_Mar As String) As Boolean
        Dim list As ListDictionary = New ListDictionary
        Dim sqlWherePrimaryKey As String = ""
        list.Add(Parameters.Codigo_Mar, Codigo_Mar)

        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(list)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWherePrimaryKey
        ' The primary-key condition is obtained here and appended in the return statement. That is
        ' the point where the WHERE clause actually receives its content.
        sqlWherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & sqlWherePrimaryKey, list)
    End Function

    ''' <summary>
    ''' Creates the COM column-name object on first call and returns that same object afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As MarcaInsumoColumnNames

        If act Is Nothing Then
            act = New MarcaInsumoColumnNames
        End If

        Return act
    End Function

    Private act As MarcaInsumoColumnNames

    ''' <summary>
    ''' Builds the INSERT from the parameter list rather than from a fixed column list. Columns and
    ''' placeholders therefore always match whatever CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim strColumns As StringBuilder = New StringBuilder
        Dim strParams As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            ' Turns each parameter name into a column name, for example @Codigo_Mar into
            ' [Codigo_Mar], and adds one positional ? per column. Values therefore bind in
            ' CreateParameters order.
            strColumns.Append("[" & p.Name.Replace("@", "") & "],")
            strParams.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the five parameters the text
        ' becomes INSERT INTO [MarcaInsumo]
        ' ([Codigo_Mar],[Descricao_Mar],[UsrAlt_Mar],[DataAlt_Mar],[Anexos_Mar]) VALUES
        ' (?,?,?,?,?). An empty list would give a length of -1, which cannot happen because
        ' CreateParameters always appends five.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strParams.ToString(0, strParams.Length - 1))

        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The UPDATE text comes from the base GetSQLUpdate, which receives the same five
        ' parameters in the same order as the insert.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlWherePrimaryKey As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, matching GetPrimaryKeyFields. The text is the
        ' parameter declarations followed by DELETE with the base primary-key condition.
        cmd.Parameters.Append(Parameters.Codigo_Mar)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' This order fixes the order of columns and ? placeholders in the insert and of the parameters
    ''' passed to GetSQLUpdate. A new column must be added here, in Parameters and in ColumnNames
    ''' together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Codigo_Mar)
        cmd.Parameters.Append(Parameters.Descricao_Mar)
        cmd.Parameters.Append(Parameters.UsrAlt_Mar)
        cmd.Parameters.Append(Parameters.DataAlt_Mar)
        cmd.Parameters.Append(Parameters.Anexos_Mar)
    End Sub

    ''' <summary>
    ''' The key is a single column. Codigo_Mar is also the only parameter of LoadByPrimaryKey and of
    ''' the delete command.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {ColumnNames.Codigo_Mar}
    End Function

    ''' <summary>
    ''' Positions the cursor by walking from the first row. Index &lt;= 0 rewinds to the first row.
    ''' Index &gt;= RowCount moves to the last row. Otherwise it moves Index steps. For example,
    ''' Index 3 means rewind plus three MoveNext calls, which lands on the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 5 and Index 9, the first branch rewinds and loops i = 0 to 3, making four
        ' moves and ending on the fifth row. With RowCount 0, any Index of 0 or more takes that
        ' branch and the loop does not run, so only Rewind happens.
        Dim i As Integer
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next i
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next i
        End If
    End Sub
#End Region

#Region "Propriedade Join"
    ''' <summary>
    ''' Created on first read of Joins and registered once with Query.SetJoins, so joins added
    ''' through the proxy reach the query. Later reads return the same proxy.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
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
    ''' Wraps one JoinParameter held by the proxy. The column properties cache conditions per
    ''' wrapper, but JoinsProxy builds a new wrapper on each lookup. The lasting state is therefore
    ''' the JoinConditions dictionary inside the JoinParameter, keyed by column name.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the where tear-off, repeated reads add no duplicates. A condition is created only
        ''' when its column name is not yet a key; otherwise the stored condition is returned.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_Mar As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not MyClass._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_Mar) Then
                        ' New conditions use Equal and pass MarcaInsumo as the final constructor
                        ' argument, whereas AddJoinCondition passes Nothing there. The other four
                        ' properties build theirs the same way.
                        where = New JoinCondition(ColumnNames.Codigo_Mar, Parameters.Codigo_Mar, "", WhereParameter.Operand.Equal, False, Nothing, "MarcaInsumo")
                        MyClass._clause.AddJoinCondition(where)
                    Else
                        where = MyClass._clause.JoinConditions(ColumnNames.Codigo_Mar)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Mar As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not MyClass._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_Mar) Then
                        where = New JoinCondition(ColumnNames.Descricao_Mar, Parameters.Descricao_Mar, "", WhereParameter.Operand.Equal, False, Nothing, "MarcaInsumo")
                        MyClass._clause.AddJoinCondition(where)
                    Else
                        where = MyClass._clause.JoinConditions(ColumnNames.Descricao_Mar)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Mar As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not MyClass._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Mar) Then
                        where = New JoinCondition(ColumnNames.UsrAlt_Mar, Parameters.UsrAlt_Mar, "", WhereParameter.Operand.Equal, False, Nothing, "MarcaInsumo")
                        MyClass._clause.AddJoinCondition(where)
                    Else
                        where = MyClass._clause.JoinConditions(ColumnNames.UsrAlt_Mar)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_Mar As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not MyClass._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Mar) Then
                        where = New JoinCondition(ColumnNames.DataAlt_Mar, Parameters.DataAlt_Mar, "", WhereParameter.Operand.Equal, False, Nothing, "MarcaInsumo")
                        MyClass._clause.AddJoinCondition(where)
                    Else
                        where = MyClass._clause.JoinConditions(ColumnNames.DataAlt_Mar)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Mar As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not MyClass._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Mar) Then
                        where = New JoinCondition(ColumnNames.Anexos_Mar, Parameters.Anexos_Mar, "", WhereParameter.Operand.Equal, False, Nothing, "MarcaInsumo")
                        MyClass._clause.AddJoinCondition(where)
                    Else
                        where = MyClass._clause.JoinConditions(ColumnNames.Anexos_Mar)
                    End If

                    Return where
                End Get
            End Property

            Private _clause As JoinParameter = Nothing
        End Class
#End Region

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off works on the same JoinParameter as this wrapper, so both see
                    ' one dictionary.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are stored on the JoinParameter, not on this wrapper, so they survive new
        ''' wrappers for the same alias.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and this wrapper's five caches together. Clearing only the
        ''' dictionary would leave the column properties returning conditions that are no longer in
        ''' it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_Mar_J = Nothing
            Me._Descricao_Mar_J = Nothing
            Me._UsrAlt_Mar_J = Nothing
            Me._DataAlt_Mar_J = Nothing
            Me._Anexos_Mar_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim JoinedColumn As String

            If FromJoinClause Is Nothing Then
                JoinedColumn = ColumnParameter.Name.Replace("@", "")
            Else
                JoinedColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim FromParameter As JoinCondition

            If Not Me._joinparameter.JoinConditions.ContainsKey(JoinedColumn) Then

                ' The final argument is Nothing here, whereas the tear-off properties pass
                ' MarcaInsumo.
                FromParameter = New JoinCondition(JoinedColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(FromParameter)
            Else
                FromParameter = Me._joinparameter.JoinConditions(JoinedColumn)
            End If

            Return FromParameter
        End Function

        ''' <summary>
        ''' Cached on this wrapper only. A later lookup through JoinsProxy gets a fresh wrapper,
        ''' whose tear-off then finds the stored condition by its key.
        ''' </summary>
        Public ReadOnly Property Codigo_Mar As JoinCondition
            Get
                If _Codigo_Mar_J Is Nothing Then
                    _Codigo_Mar_J = TearOff.Codigo_Mar
                End If
                Return _Codigo_Mar_J
            End Get
        End Property

        Public ReadOnly Property Descricao_Mar As JoinCondition
            Get
                If _Descricao_Mar_J Is Nothing Then
                    _Descricao_Mar_J = TearOff.Descricao_Mar
                End If
                Return _Descricao_Mar_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Mar As JoinCondition
            Get
                If _UsrAlt_Mar_J Is Nothing Then
                    _UsrAlt_Mar_J = TearOff.UsrAlt_Mar
                End If
                Return _UsrAlt_Mar_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_Mar As JoinCondition
            Get
                If _DataAlt_Mar_J Is Nothing Then
                    _DataAlt_Mar_J = TearOff.DataAlt_Mar
                End If
                Return _DataAlt_Mar_J
            End Get
        End Property

        Public ReadOnly Property Anexos_Mar As JoinCondition
            Get
                If _Anexos_Mar_J Is Nothing Then
                    _Anexos_Mar_J = TearOff.Anexos_Mar
                End If
                Return _Anexos_Mar_J
            End Get
        End Property

        Private _Codigo_Mar_J As JoinCondition = Nothing
        Private _Descricao_Mar_J As JoinCondition = Nothing
        Private _UsrAlt_Mar_J As JoinCondition = Nothing
        Private _DataAlt_Mar_J As JoinCondition = Nothing
        Private _Anexos_Mar_J As JoinCondition = Nothing

        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As JoinParameter
    End Class



    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer. An unknown alias yields Nothing, so callers must check before
        ''' use; a known alias yields a new JoinClause each time over the same stored JoinParameter.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

#Region "Custom do gerador - Validações"
    ''' <summary>
    ''' The one validation step run by AddNew, Insert and Alter before they touch any row. It runs
    ''' only the not-null check, and Throw rethrows the original exception with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objMarcaInsumoInfo As MarcaInsumoInfo)
        Try
            Me.ValidaDadosNotNull(objMarcaInsumoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_Mar As String)

    End Sub
    ''' <summary>
    ''' Only Nothing fails; an empty string passes. Missing names are collected so that one
    ''' exception reports all of them: with both missing, the second argument is
    ''' "Codigo_Mar,Descricao_Mar," including the trailing comma. Optional columns are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objMarcaInsumoInfo As MarcaInsumoInfo)
        Dim NotNULLFields As String = ""
        Try
            If objMarcaInsumoInfo.Codigo_Mar Is Nothing Then
                NotNULLFields += "Codigo_Mar,"
            End If

            If objMarcaInsumoInfo.Descricao_Mar Is Nothing Then
                NotNULLFields += "Descricao_Mar,"
            End If

            If NotNULLFields <> "" Then
                Throw New ExceptionValoresInvalidos("", NotNULLFields)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Custom do gerador - Métodos Novos"
    ''' <summary>
    ''' Copies an Info into the loaded rows, validated first. A row already holding the key is
    ''' overwritten instead of a second row with that key being added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objMarcaInsumoInfo As MarcaInsumoInfo)
        Try
            ValidaDados(objMarcaInsumoInfo)

            ' With rows loaded, FindByPrimaryKey positions on the row with this key. If it is
            ' found, that row receives the values; at EOF a new row is added. With no rows the
            ' search is skipped and a row is added directly.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objMarcaInsumoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Key and description are copied without a null check because ValidaDados has already
            ' rejected Nothing for both.
            Me.Codigo_Mar = objMarcaInsumoInfo.Codigo_Mar
            Me.Descricao_Mar = objMarcaInsumoInfo.Descricao_Mar

            ' Optional columns copy the Info object's null state. A null in the Info therefore
            ' clears a value an existing row already held, rather than keeping it.
            If objMarcaInsumoInfo.IsColumnNull(objMarcaInsumoInfo.ColumnNames().UsrAlt_Mar) Then
                MyBase.SetColumnNull(objMarcaInsumoInfo.ColumnNames().UsrAlt_Mar)
            Else
                Me.UsrAlt_Mar = objMarcaInsumoInfo.UsrAlt_Mar
            End If
            If objMarcaInsumoInfo.IsColumnNull(objMarcaInsumoInfo.ColumnNames().DataAlt_Mar) Then
                MyBase.SetColumnNull(objMarcaInsumoInfo.ColumnNames().DataAlt_Mar)
            Else
                Me.DataAlt_Mar = objMarcaInsumoInfo.DataAlt_Mar
            End If
            If objMarcaInsumoInfo.IsColumnNull(objMarcaInsumoInfo.ColumnNames().Anexos_Mar) Then
                MyBase.SetColumnNull(objMarcaInsumoInfo.ColumnNames().Anexos_Mar)
            Else
                Me.Anexos_Mar = objMarcaInsumoInfo.Anexos_Mar
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an Info missing a required field throws without
    ''' reaching it.
    ''' </summary>
    Public Sub Insert(ByVal objMarcaInsumoInfo As MarcaInsumoInfo)
        Try
            ValidaDados(objMarcaInsumoInfo)
            MyBase.Insert(objMarcaInsumoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Alter, so an Info missing a required field throws without
    ''' reaching it.
    ''' </summary>
    Public Sub Alter(ByVal objMarcaInsumoInfo As MarcaInsumoInfo)
        Try
            ValidaDados(objMarcaInsumoInfo)
            MyBase.Alter(objMarcaInsumoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletion needs only the key, so a key-only Info is built and passed to the Info overload.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_Mar As String)
        Try
            ValidaDELETE(Codigo_Mar)
            Dim objInfo As New MarcaInsumoInfo
            objInfo.Codigo_Mar = Codigo_Mar
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(ByVal objMarcaInsumoInfo As MarcaInsumoInfo)
        Dim objPesquisa As New MarcaInsumo
        Try
            ValidaDELETE(objMarcaInsumoInfo.Codigo_Mar)
            Dim objInfo As MarcaInsumoInfo
            objInfo = objMarcaInsumoInfo
            ' The base Delete runs first. The loaded rows are adjusted only if it returns without
            ' throwing.
            MyBase.Delete(objInfo)

            ' When rows are loaded, the deleted key's row is also removed from them. Position and
            ' filter are saved because FindByPrimaryKey moves the cursor; the row is deleted and
            ' accepted in the view; then both are restored. If no loaded row has the key (EOF),
            ' that step is skipped.
            If Not Me.RowCount = 0 Then

                Me.ArmazenarPosicaoEFiltro()
                ' A key-only Info is enough for FindByPrimaryKey, which searches on Codigo_Mar.
                Dim objTemp As MarcaInsumoInfo = New MarcaInsumoInfo
                objTemp.Codigo_Mar = objMarcaInsumoInfo.Codigo_Mar

                Me.FindByPrimaryKey(objTemp)
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new MarcaInsumoInfo, so the cursor must already be positioned,
    ''' for example by a load, Item or FindByPrimaryKey. Codigo_Mar and Descricao_Mar are copied
    ''' without a null check.
    ''' </summary>
    Public Function GetInfoData() As MarcaInsumoInfo

        Dim objInfo As New MarcaInsumoInfo
        ' Fields are copied only when there is a current row, that is, when the view is at neither
        ' BOF nor EOF. Otherwise a blank MarcaInsumoInfo is returned. Null optional columns are
        ' left unset on the returned object.
        If Not MyBase.DefaultView.EOF AndAlso Not MyBase.DefaultView.BOF Then
            objInfo.Codigo_Mar = Me.Codigo_Mar
            objInfo.Descricao_Mar = Me.Descricao_Mar
            If Not MyBase.IsColumnNull(ColumnNames.UsrAlt_Mar) Then
                objInfo.UsrAlt_Mar = Me.UsrAlt_Mar
            End If
            If Not MyBase.IsColumnNull(ColumnNames.DataAlt_Mar) Then
                objInfo.DataAlt_Mar = Me.DataAlt_Mar
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Anexos_Mar) Then
                objInfo.Anexos_Mar = Me.Anexos_Mar
            End If
        End If

        Return objInfo
    End Function


#End Region
End Class
