' Maps the CategoriaStatusUnidadePer table onto an ADO-style recordset entity built on
' SqlClientEntity. The typed properties read and write the current row, and the s_ properties wrap
' them in text where an empty string means a null column. The Where, Aggregate and Joins builders
' add parameters to the base Query, which the base class turns into SQL. The Get*Command overrides
' build parameterized INSERT, UPDATE and DELETE commands from the five Parameters definitions. The
' Info-based methods check required values and then hand the Info object to the base class,
' keeping the loaded rows in step with the table.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB

Imports Talledex.UAU.DAL

Public MustInherit Class _CategoriaStatusUnidadePer
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column; each typed property passes its slot to the base GetField
    ''' together with the column name, so all column access goes through this one instance.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region " Where Clause "
    ''' <summary>
    ''' Builds equality filters for the entity's Query. Each column property here gives back one
    ''' cached WhereParameter, while TearOff creates a new one on every access.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Each property creates a new Equal WhereParameter for its column and registers it in the
        ''' owning entity's Query right away. Reading the same property twice adds two conditions on
        ''' that column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_csup() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The parameter is added to the query under QuerySource before it is returned,
                    ' so a caller only has to set its value and not register it.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_csup, Parameters.Num_csup, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_csup() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Desc_csup, Parameters.Desc_csup, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusVendidoUnid_csup() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.StatusVendidoUnid_csup, Parameters.StatusVendidoUnid_csup, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_csup() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_csup, Parameters.AtInat_csup, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_csup() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_csup, Parameters.DataCad_csup, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Created on first use and then kept, so every cached column property below goes through
        ''' the same tear-off object.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read calls TearOff once and stores the result, so later reads of
        ''' Where.Num_csup give back that same parameter and add nothing new to the query. Use
        ''' TearOff.Num_csup when a second condition on the column is needed.
        ''' </summary>
        Public ReadOnly Property Num_csup() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Num_csup_W Is Nothing Then
                    _Num_csup_W = TearOff.Num_csup
                End If
                Return _Num_csup_W
            End Get
        End Property

        Public ReadOnly Property Desc_csup() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Desc_csup_W Is Nothing Then
                    _Desc_csup_W = TearOff.Desc_csup
                End If
                Return _Desc_csup_W
            End Get
        End Property

        Public ReadOnly Property StatusVendidoUnid_csup() As Talledex.UAU.DAL.WhereParameter
            Get
                If _StatusVendidoUnid_csup_W Is Nothing Then
                    _StatusVendidoUnid_csup_W = TearOff.StatusVendidoUnid_csup
                End If
                Return _StatusVendidoUnid_csup_W
            End Get
        End Property

        Public ReadOnly Property AtInat_csup() As Talledex.UAU.DAL.WhereParameter
            Get
                If _AtInat_csup_W Is Nothing Then
                    _AtInat_csup_W = TearOff.AtInat_csup
                End If
                Return _AtInat_csup_W
            End Get
        End Property

        Public ReadOnly Property DataCad_csup() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataCad_csup_W Is Nothing Then
                    _DataCad_csup_W = TearOff.DataCad_csup
                End If
                Return _DataCad_csup_W
            End Get
        End Property

        ''' <summary>
        ''' Caches for the column properties above; Nothing means the column has no condition yet
        ''' through the cached path.
        ''' </summary>
        Private _Num_csup_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Desc_csup_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _StatusVendidoUnid_csup_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _AtInat_csup_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataCad_csup_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the query would leave these caches pointing at
        ''' parameters the query no longer holds, so a later Where.Num_csup would hand back an
        ''' object that has no effect on the SQL.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_csup_W = Nothing
            _Desc_csup_W = Nothing
            _StatusVendidoUnid_csup_W = Nothing
            _AtInat_csup_W = Nothing
            _DataCad_csup_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access and bound to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region " Aggregate Clause "
    ''' <summary>
    ''' Works like WhereClause but adds AggregateParameter objects through AddAggregateParameter.
    ''' The cached properties add one parameter per column, and TearOff adds a new one on each read.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Every property creates a new AggregateParameter for its column and adds it to the owning
        ''' entity's Query before returning it.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_csup() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_csup, Parameters.Num_csup)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_csup() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Desc_csup, Parameters.Desc_csup)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusVendidoUnid_csup() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.StatusVendidoUnid_csup, Parameters.StatusVendidoUnid_csup)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_csup() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AtInat_csup, Parameters.AtInat_csup)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_csup() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_csup, Parameters.DataCad_csup)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read goes through TearOff and caches the result, so repeated reads of
        ''' Aggregate.Num_csup register only one aggregate for the column.
        ''' </summary>
        Public ReadOnly Property Num_csup() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Num_csup_W Is Nothing Then
                    _Num_csup_W = TearOff.Num_csup
                End If
                Return _Num_csup_W
            End Get
        End Property

        Public ReadOnly Property Desc_csup() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Desc_csup_W Is Nothing Then
                    _Desc_csup_W = TearOff.Desc_csup
                End If
                Return _Desc_csup_W
            End Get
        End Property

        Public ReadOnly Property StatusVendidoUnid_csup() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _StatusVendidoUnid_csup_W Is Nothing Then
                    _StatusVendidoUnid_csup_W = TearOff.StatusVendidoUnid_csup
                End If
                Return _StatusVendidoUnid_csup_W
            End Get
        End Property

        Public ReadOnly Property AtInat_csup() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _AtInat_csup_W Is Nothing Then
                    _AtInat_csup_W = TearOff.AtInat_csup
                End If
                Return _AtInat_csup_W
            End Get
        End Property

        Public ReadOnly Property DataCad_csup() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DataCad_csup_W Is Nothing Then
                    _DataCad_csup_W = TearOff.DataCad_csup
                End If
                Return _DataCad_csup_W
            End Get
        End Property

        Private _Num_csup_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Desc_csup_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _StatusVendidoUnid_csup_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _AtInat_csup_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataCad_csup_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        ''' <summary>
        ''' Drops the cached parameters and flushes the query's aggregate list together, so the next
        ''' property read creates and registers a new parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_csup_W = Nothing
            _Desc_csup_W = Nothing
            _StatusVendidoUnid_csup_W = Nothing
            _AtInat_csup_W = Nothing
            _DataCad_csup_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first access and kept for the life of the entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the command builders and the
    ''' join conditions all use.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "CategoriaStatusUnidadePer"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row and column of the table. The result is whatever the base LoadFromSql
    ''' returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the row or rows matching one key value, using a parameter rather than putting the
    ''' value into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Num_csup As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim sqlClause As String = String.Empty

        parameters.Add(_CategoriaStatusUnidadePer.Parameters.Num_csup, Num_csup)

        ' Whatever text CriaDeclaracaoParametros builds from the parameter list goes ahead of the
        ' SELECT in the final command.
        Dim strSql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' sqlClause is still empty here, so strSql ends in "WHERE ". The key condition from
        ' GetWherePrimaryKey is joined on at the LoadFromSql call below.
        strSql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlClause
        sqlClause = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSql + sqlClause, parameters)
    End Function

    ''' <summary>
    ''' Filled lazily by ColumnNamesCOM; stays Nothing until that method is first called.
    ''' </summary>
    Private sqlColumnNames As CategoriaStatusUnidadePerColumnNames = Nothing

    ''' <summary>
    ''' Exposes the column names as instance properties for COM callers. ColumnNames holds the same
    ''' strings as constants but is marked not COM-visible.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class CategoriaStatusUnidadePerColumnNames

        Public ReadOnly Property Num_csup() As String
            Get
                Return "Num_csup"
            End Get
        End Property

        Public ReadOnly Property Desc_csup() As String
            Get
                Return "Desc_csup"
            End Get
        End Property

        Public ReadOnly Property StatusVendidoUnid_csup() As String
            Get
                Return "StatusVendidoUnid_csup"
            End Get
        End Property

        Public ReadOnly Property AtInat_csup() As String
            Get
                Return "AtInat_csup"
            End Get
        End Property

        Public ReadOnly Property DataCad_csup() As String
            Get
                Return "DataCad_csup"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Creates the names object on the first call and gives back the same instance on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As CategoriaStatusUnidadePerColumnNames
        If sqlColumnNames Is Nothing Then
            sqlColumnNames = New CategoriaStatusUnidadePerColumnNames()
        End If
        Return sqlColumnNames
    End Function

#Region " Propriedades "
    ''' <summary>
    ''' Reads and writes the current row through the base typed accessors. Which row is current
    ''' depends on the cursor, for example after Item or FindByPrimaryKey.
    ''' </summary>
    Public Overridable Property Num_csup() As Integer
        Get
            ' Both the cached Field slot and the column name go to GetField, and the result goes
            ' to GetInteger.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_csup, ColumnNames.Num_csup))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_csup, ColumnNames.Num_csup), Value)
        End Set
    End Property

    ''' <summary>
    ''' Desc_csup is sent as a VarChar of size 50, as set in Parameters.
    ''' </summary>
    Public Overridable Property Desc_csup() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Desc_csup, ColumnNames.Desc_csup))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Desc_csup, ColumnNames.Desc_csup), Value)
        End Set
    End Property

    Public Overridable Property StatusVendidoUnid_csup() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.StatusVendidoUnid_csup, ColumnNames.StatusVendidoUnid_csup))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.StatusVendidoUnid_csup, ColumnNames.StatusVendidoUnid_csup), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as a Bit column, as set in Parameters.AtInat_csup.
    ''' </summary>
    Public Overridable Property AtInat_csup() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AtInat_csup, ColumnNames.AtInat_csup))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AtInat_csup, ColumnNames.AtInat_csup), Value)
        End Set
    End Property

    Public Overridable Property DataCad_csup() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_csup, ColumnNames.DataCad_csup))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_csup, ColumnNames.DataCad_csup), Value)
        End Set
    End Property
#End Region

#Region " Propriedades String "
    ''' <summary>
    ''' Text form of Num_csup. A null column reads as an empty string instead of going through the
    ''' integer conversion.
    ''' </summary>
    Public Overridable Property s_Num_csup() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_csup) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_csup, ColumnNames.Num_csup))
            End If
        End Get
        Set(ByVal Value As String)
            ' In VB, comparing a String with = treats Nothing as equal to String.Empty, so both ""
            ' and Nothing set the column to null.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_csup)
            Else
                ' Any other text is converted by SetIntegerAsString and stored through the typed
                ' Num_csup property. Writing "" and then reading s_Num_csup gives "" again.
                Num_csup = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null rules as s_Num_csup: a null column reads as "", and writing "" or Nothing sets the
    ''' column to null.
    ''' </summary>
    Public Overridable Property s_Desc_csup() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Desc_csup) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_csup, ColumnNames.Desc_csup))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Desc_csup)
            Else
                Desc_csup = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the integer status column: "" means null, and other text goes through
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_StatusVendidoUnid_csup() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.StatusVendidoUnid_csup) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.StatusVendidoUnid_csup, ColumnNames.StatusVendidoUnid_csup))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.StatusVendidoUnid_csup)
            Else
                StatusVendidoUnid_csup = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the Bit column. Non-empty text is converted by SetBooleanAsString before it
    ''' is stored.
    ''' </summary>
    Public Overridable Property s_AtInat_csup() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_csup) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AtInat_csup, ColumnNames.AtInat_csup))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_csup)
            Else
                AtInat_csup = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the date column. Non-empty text is converted by SetDateTimeAsString before
    ''' it is stored.
    ''' </summary>
    Public Overridable Property s_DataCad_csup() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_csup) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_csup, ColumnNames.DataCad_csup))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_csup)
            Else
                DataCad_csup = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region " Comandos "
    ''' <summary>
    ''' Builds the INSERT from the same parameter list that CreateParameters fills, so the columns
    ''' and the placeholders are always in the same order and of the same count.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sbColumns As New StringBuilder()
        Dim sbValues As New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' The column name is the parameter name with "@" removed, so each name in Parameters must
        ' match its column name, for example "@Desc_csup" gives [Desc_csup].
        For Each param As UAUADODB.Parameter In cmd.Parameters
            sbColumns.Append("[")
            sbColumns.Append(param.Name.Replace("@", ""))
            sbColumns.Append("],")
            sbValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the five parameters this gives
        ' ([Num_csup],[Desc_csup],[StatusVendidoUnid_csup],[AtInat_csup],[DataCad_csup]) and
        ' VALUES (?,?,?,?,?). CreateParameters always adds five, so the length is never zero here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColumns.ToString(0, sbColumns.Length - 1), sbValues.ToString(0, sbValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE text comes from the base GetSQLUpdate, built from the full parameter list that
    ''' CreateParameters adds.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is added, because the DELETE filters on the primary key alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sql As New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_CategoriaStatusUnidadePer.Parameters.Num_csup)
        ' The text built from the parameters comes first, and the DELETE with the base class's
        ' primary-key condition is appended after it.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order of these appends sets the column order of the INSERT and the parameter order
    ''' passed to GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_CategoriaStatusUnidadePer.Parameters.Num_csup)
        cmd.Parameters.Append(_CategoriaStatusUnidadePer.Parameters.Desc_csup)
        cmd.Parameters.Append(_CategoriaStatusUnidadePer.Parameters.StatusVendidoUnid_csup)
        cmd.Parameters.Append(_CategoriaStatusUnidadePer.Parameters.AtInat_csup)
        cmd.Parameters.Append(_CategoriaStatusUnidadePer.Parameters.DataCad_csup)
    End Sub

    ''' <summary>
    ''' The key list the base class receives through this override. It must match the Num_csup
    ''' column name used elsewhere in this class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_csup"}
    End Function
#End Region

    ''' <summary>
    ''' Moves the cursor to a zero-based row position by rewinding and then stepping forward. The
    ''' index is clamped to the first and last rows.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An Index of RowCount or more calls MoveNext RowCount - 1 times from the first row,
        ' which leaves the cursor on the last row. With 3 rows and Index 5 that is two moves,
        ' and the cursor ends on the last row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With no rows loaded the loop runs from 0 to -2, so it never runs and only the Rewind
            ' happens.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative indexes both leave the cursor on the first row.
            MyBase.Rewind()
        Else
            ' Index 2 makes two MoveNext calls from the first row, which leaves the cursor on the
            ' third row.
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Compile-time column names, used as keys by the typed properties, the Where and Aggregate
    ''' builders and the join conditions.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const Num_csup As String = "Num_csup"
        Public Const Desc_csup As String = "Desc_csup"
        Public Const StatusVendidoUnid_csup As String = "StatusVendidoUnid_csup"
        Public Const AtInat_csup As String = "AtInat_csup"
        Public Const DataCad_csup As String = "DataCad_csup"
    End Class

    ''' <summary>
    ''' Every property calls CriaADODBAParameter again on each read instead of keeping a stored
    ''' instance. The "@" name prefix is what GetInsertCommand and AddJoinCondition strip off to get
    ''' the column name.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Num_csup As UAUADODB.Parameter
            Get
                ' A size of 0 is passed for the fixed-size Int, Bit and DateTime types; only the
                ' VarChar parameter sets a length.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_csup", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_csup As UAUADODB.Parameter
            Get
                ' The 50 here is the length Desc_csup is sent with.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Desc_csup", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property StatusVendidoUnid_csup As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@StatusVendidoUnid_csup", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_csup As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_csup", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_csup As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_csup", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Plain holder for the five Field references that the base GetField receives from the typed
    ''' properties.
    ''' </summary>
    Private Class MyFields
        Private _Num_csup As UAUADODB.Field
        Private _Desc_csup As UAUADODB.Field
        Private _StatusVendidoUnid_csup As UAUADODB.Field
        Private _AtInat_csup As UAUADODB.Field
        Private _DataCad_csup As UAUADODB.Field

        Public Property Num_csup() As UAUADODB.Field
            Get
                Return _Num_csup
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_csup = Value
            End Set
        End Property

        Public Property Desc_csup() As UAUADODB.Field
            Get
                Return _Desc_csup
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Desc_csup = Value
            End Set
        End Property

        Public Property StatusVendidoUnid_csup() As UAUADODB.Field
            Get
                Return _StatusVendidoUnid_csup
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _StatusVendidoUnid_csup = Value
            End Set
        End Property

        Public Property AtInat_csup() As UAUADODB.Field
            Get
                Return _AtInat_csup
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _AtInat_csup = Value
            End Set
        End Property

        Public Property DataCad_csup() As UAUADODB.Field
            Get
                Return _DataCad_csup
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_csup = Value
            End Set
        End Property
    End Class

#Region "JoinClause"

    ''' <summary>
    ''' Adds join conditions to one JoinParameter. It works on the JoinParameter's JoinConditions
    ''' dictionary, keyed by column name, rather than on the Query.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

#Region "JoinParameter TearOff's"

        ''' <summary>
        ''' Unlike the Where tear-off, each property first looks up its column in JoinConditions and
        ''' hands back the existing condition, so repeated reads never add a second condition for
        ''' the same column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_csup() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_csup) Then
                        Return _clause.JoinConditions(ColumnNames.Num_csup)
                    Else
                        ' A new condition uses Equal, the column's parameter and the table name
                        ' CategoriaStatusUnidadePer, and it is stored under the bare column name
                        ' that the lookup above checks.
                        Dim join As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_csup, Parameters.Num_csup, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CategoriaStatusUnidadePer")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property Desc_csup() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Desc_csup) Then
                        Return _clause.JoinConditions(ColumnNames.Desc_csup)
                    Else
                        Dim join As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Desc_csup, Parameters.Desc_csup, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CategoriaStatusUnidadePer")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property StatusVendidoUnid_csup() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.StatusVendidoUnid_csup) Then
                        Return _clause.JoinConditions(ColumnNames.StatusVendidoUnid_csup)
                    Else
                        Dim join As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.StatusVendidoUnid_csup, Parameters.StatusVendidoUnid_csup, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CategoriaStatusUnidadePer")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property AtInat_csup() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_csup) Then
                        Return _clause.JoinConditions(ColumnNames.AtInat_csup)
                    Else
                        Dim join As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_csup, Parameters.AtInat_csup, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CategoriaStatusUnidadePer")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_csup() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_csup) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_csup)
                    Else
                        Dim join As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_csup, Parameters.DataCad_csup, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CategoriaStatusUnidadePer")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property


            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Wraps the JoinParameter given to it; all conditions and result columns are read from and
        ''' written to that object.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use and bound to the same JoinParameter as this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name to the wrapped JoinParameter's result-column list for the joined
        ''' table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached properties together, so a later read of Num_csup
        ''' and the others creates new conditions instead of handing back removed ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_csup_J = Nothing
            _Desc_csup_J = Nothing
            _StatusVendidoUnid_csup_J = Nothing
            _AtInat_csup_J = Nothing
            _DataCad_csup_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a join condition for any parameter, optionally qualified by another
        ''' join's alias. Operand applies only when a new condition is created; an existing one is
        ''' returned unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim joincondition As Talledex.UAU.DAL.JoinCondition
            Dim colParameter As String

            ' Without a source clause the key is the bare column name, for example "@Num_csup"
            ' becomes Num_csup, the same key the tear-off properties use.
            If FromJoinClause Is Nothing Then
                colParameter = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key is qualified by that clause's alias. An alias t1
                ' and the parameter "@Num_csup" give [t1].[Num_csup], so conditions from different
                ' joined tables are stored under different keys.
                colParameter = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A second call with the same key returns the first condition, whatever Operand is
            ' passed this time.
            If _joinparameter.JoinConditions.ContainsKey(colParameter) Then
                joincondition = _joinparameter.JoinConditions(colParameter)
            Else
                joincondition = New Talledex.UAU.DAL.JoinCondition(colParameter, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joincondition)
            End If

            Return joincondition
        End Function

        ''' <summary>
        ''' Cached on the first read. The tear-off already reuses conditions stored in the
        ''' dictionary, so the cache only saves the lookup.
        ''' </summary>
        Public ReadOnly Property Num_csup() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Num_csup_J Is Nothing Then
                    _Num_csup_J = TearOff.Num_csup
                End If

                Return _Num_csup_J
            End Get
        End Property

        Public ReadOnly Property Desc_csup() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Desc_csup_J Is Nothing Then
                    _Desc_csup_J = TearOff.Desc_csup
                End If

                Return _Desc_csup_J
            End Get
        End Property

        Public ReadOnly Property StatusVendidoUnid_csup() As Talledex.UAU.DAL.JoinCondition
            Get
                If _StatusVendidoUnid_csup_J Is Nothing Then
                    _StatusVendidoUnid_csup_J = TearOff.StatusVendidoUnid_csup
                End If

                Return _StatusVendidoUnid_csup_J
            End Get
        End Property

        Public ReadOnly Property AtInat_csup() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AtInat_csup_J Is Nothing Then
                    _AtInat_csup_J = TearOff.AtInat_csup
                End If

                Return _AtInat_csup_J
            End Get
        End Property

        Public ReadOnly Property DataCad_csup() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_csup_J Is Nothing Then
                    _DataCad_csup_J = TearOff.DataCad_csup
                End If

                Return _DataCad_csup_J
            End Get
        End Property


        Private _Num_csup_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Desc_csup_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _StatusVendidoUnid_csup_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AtInat_csup_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_csup_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Indexes the joins by alias. The default property creates a new JoinClause on each access, so
    ''' the per-column caches are not shared between two reads of Joins(alias); they only share the
    ''' JoinParameter's dictionary.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An alias that is not in the list gives Nothing instead of an exception.
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created once and given to the Query through SetJoins on that first access;
    ''' later reads return the same instance.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(CType(_joins, Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property

#End Region

#Region " Métodos de Leitura de Dados "
    ''' <summary>
    ''' Runs the required-value checks before the Info-based AddNew, Insert and Alter. Throw
    ''' rethrows the exception without changing its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCategoriaStatusUnidadePerInfo As CategoriaStatusUnidadePerInfo)
        Try
            'Campos Obrigatórios 
            ValidaDadosNotNull(objCategoriaStatusUnidadePerInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_csup As Integer)
    End Sub

    ''' <summary>
    ''' Collects the name of every required column that is missing and then throws once with the
    ''' whole list.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCategoriaStatusUnidadePerInfo As CategoriaStatusUnidadePerInfo)
        Dim errorMessage As String = ""
        Try
            If objCategoriaStatusUnidadePerInfo.Desc_csup Is Nothing Then
                errorMessage += "Desc_csup,"
            End If
            ' A DataCad_csup equal to the value CDate makes from this fixed text is counted as
            ' missing.
            If objCategoriaStatusUnidadePerInfo.DataCad_csup = CDate("#12:00:00 AM#") Then
                errorMessage += "DataCad_csup,"
            End If
            ' The list keeps a trailing comma. With both checks failing the message text is
            ' "Desc_csup,DataCad_csup,", passed as the second argument.
            If errorMessage <> "" Then Throw New ExceptionValoresInvalidos("", errorMessage)
        Catch ex As Exception
            Throw
        End Try
    End Sub



    ''' <summary>
    ''' Writes an Info object into the loaded rows. It updates the row with the same key if one is
    ''' loaded, and otherwise adds a new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCategoriaStatusUnidadePerInfo As CategoriaStatusUnidadePerInfo)
        Try
            ValidaDados(objCategoriaStatusUnidadePerInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objCategoriaStatusUnidadePerInfo)
                ' When FindByPrimaryKey leaves the view at EOF no row has this key, so a new row
                ' is added. Otherwise the assignments below overwrite the row it found.
                If (Me.DefaultView.EOF) Then
                    'Insert
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Values are copied into whichever row is current after the branch above.
            Num_csup = objCategoriaStatusUnidadePerInfo.Num_csup
            Desc_csup = objCategoriaStatusUnidadePerInfo.Desc_csup
            ' Only StatusVendidoUnid_csup is checked for null in the Info object; a null there
            ' gives a null column instead of the Info object's integer value.
            If objCategoriaStatusUnidadePerInfo.IsColumnNull(objCategoriaStatusUnidadePerInfo.ColumnNames().StatusVendidoUnid_csup) Then
                MyBase.SetColumnNull(objCategoriaStatusUnidadePerInfo.ColumnNames().StatusVendidoUnid_csup)
            Else
                StatusVendidoUnid_csup = objCategoriaStatusUnidadePerInfo.StatusVendidoUnid_csup
            End If
            AtInat_csup = objCategoriaStatusUnidadePerInfo.AtInat_csup
            DataCad_csup = objCategoriaStatusUnidadePerInfo.DataCad_csup
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Checks the required values and then hands the Info object to the base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objCategoriaStatusUnidadePerInfo As CategoriaStatusUnidadePerInfo)
        Try
            ValidaDados(objCategoriaStatusUnidadePerInfo)
            MyBase.Insert(objCategoriaStatusUnidadePerInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks the required values and then hands the Info object to the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objCategoriaStatusUnidadePerInfo As CategoriaStatusUnidadePerInfo)
        Try
            ValidaDados(objCategoriaStatusUnidadePerInfo)
            MyBase.Alter(objCategoriaStatusUnidadePerInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object holding only the key and passes it to the Info-based Delete; no other
    ''' field needs to be filled.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_csup As Integer)
        Try
            ValidaDELETE(Num_csup)
            Dim objCategoriaStatusUnidadePerInfo As New CategoriaStatusUnidadePerInfo

            objCategoriaStatusUnidadePerInfo.Num_csup = Num_csup

            Delete(objCategoriaStatusUnidadePerInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row through the base class and then removes the matching row from the loaded
    ''' rows, if rows are loaded.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objCategoriaStatusUnidadePerInfo As CategoriaStatusUnidadePerInfo)
        Dim objCategoriaStatusUnidadePer As New CategoriaStatusUnidadePer()
        Try
            ValidaDELETE(objCategoriaStatusUnidadePerInfo.Num_csup)
            ' The base Delete runs first; the loaded rows are only touched after it returns
            ' without an exception.
            MyBase.Delete(objCategoriaStatusUnidadePerInfo)
            If MyBase.RowCount <> 0 Then
                ' Saves the cursor position and filter before the search moves the cursor, and
                ' RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim infoFindByPrimaryKey As New CategoriaStatusUnidadePerInfo
                infoFindByPrimaryKey.Num_csup = objCategoriaStatusUnidadePerInfo.Num_csup
                MyBase.FindByPrimaryKey(infoFindByPrimaryKey)
                If (Not Me.DefaultView.EOF) Then
                    ' Deletes only the current row, which is the one FindByPrimaryKey positioned
                    ' on, and then accepts that change.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a matching row was found, so the saved position and filter
                ' are always restored once they have been saved.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info object, the reverse of what the Info-based AddNew
    ''' does.
    ''' </summary>
    Public Function GetInfoData() As CategoriaStatusUnidadePerInfo
        Dim objCategoriaStatusUnidadePerInfo As New CategoriaStatusUnidadePerInfo
        ' The only case that skips the copy is EOF or BOF being true, which means there is no
        ' current row. That case gives back an info object with default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objCategoriaStatusUnidadePerInfo.Num_csup = Num_csup
            objCategoriaStatusUnidadePerInfo.Desc_csup = Desc_csup
            ' A null status column is not copied, so the Info object keeps its own default value
            ' for that field.
            If Not IsColumnNull("StatusVendidoUnid_csup") Then
                objCategoriaStatusUnidadePerInfo.StatusVendidoUnid_csup = StatusVendidoUnid_csup
            End If
            objCategoriaStatusUnidadePerInfo.AtInat_csup = AtInat_csup
            objCategoriaStatusUnidadePerInfo.DataCad_csup = DataCad_csup
        End If
        Return objCategoriaStatusUnidadePerInfo
    End Function
#End Region

End Class
