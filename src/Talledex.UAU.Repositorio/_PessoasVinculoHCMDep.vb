' Maps the PessoasVinculoHCMDep table onto an entity built on SqlClientEntity. Typed properties
' read and write the four integer columns of the current row, the load methods fill the entity
' through LoadFromSql, and the overridden command builders give the base class the INSERT, UPDATE
' and DELETE text it runs. Nested Where, Aggregate and Join clause classes register conditions on
' the entity's shared Query object, caching one condition per column until a reset. The member
' methods copy a PessoasVinculoHCMDepInfo into or out of the current row and keep the loaded rows
' in step after a delete. The key is the pair NumPvh_pvhd and Num_pvhd, and the database fills
' Num_pvhd as the identity.
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so only a derived class such as PessoasVinculoHCMDep is instantiated;
''' every SQL string and query condition built here names the table held in QuerySource.
''' </summary>
Public MustInherit Class _PessoasVinculoHCMDep
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column; each typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Every SELECT, INSERT and DELETE below, and every Where tear-off, reads this table name,
        ' so it must be set before any of them run.
        Me.QuerySource = "PessoasVinculoHCMDep"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every row of the table with no filter, passing Nothing as the parameter list because
    ''' the text has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As System.Collections.Specialized.ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most the rows matching the composite key; the arguments come in key order
    ''' NumPvh_pvhd then Num_pvhd, matching GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumPvh_pvhd As Integer, ByVal Num_pvhd As Integer) As Boolean
        Dim params As New System.Collections.Specialized.ListDictionary()
        Dim sWhere As String = ""

        ' The values go into the dictionary keyed by the parameter objects;
        ' CriaDeclaracaoParametros turns this list into the declaration text that starts the
        ' command.
        params.Add(Parameters.Num_pvhd, Num_pvhd)
        params.Add(Parameters.NumPvh_pvhd, NumPvh_pvhd)

        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' sWhere is still empty here, so the text ends with the WHERE keyword and the key
        ' predicate is added only when the final string is built in the LoadFromSql call.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
        ' The base class builds the predicate from the key fields; it is appended after the WHERE
        ' keyword, so this assignment must stay before the LoadFromSql call.
        sWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & sWhere, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#Region "Parameters"
    ''' <summary>
    ''' ComVisible(False) keeps this helper class out of the COM type library; COM callers use the
    ''' entity's own members instead.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each property calls the parameter factory on every access with an Int type and size 0,
        ''' so callers that append a parameter to a command get the factory's result at that moment.
        ''' </summary>
        Public Shared ReadOnly Property Num_pvhd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_pvhd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPvh_pvhd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPvh_pvhd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_pvhd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_pvhd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodDepHCM_pvhd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDepHCM_pvhd", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "COM Column Names"
    ''' <summary>
    ''' ComClass exposes the column names to COM as instance properties, because COM clients cannot
    ''' read the Shared constants in ColumnNames.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class PessoasVinculoHCMDepColumnNames

        Public ReadOnly Property Num_pvhd() As String
            Get
                Return ColumnNames.Num_pvhd
            End Get
        End Property

        Public ReadOnly Property NumPvh_pvhd() As String
            Get
                Return ColumnNames.NumPvh_pvhd
            End Get
        End Property

        Public ReadOnly Property CodPes_pvhd() As String
            Get
                Return ColumnNames.CodPes_pvhd
            End Get
        End Property

        Public ReadOnly Property CodDepHCM_pvhd() As String
            Get
                Return ColumnNames.CodDepHCM_pvhd
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Creates the COM column-name object on the first call and returns that same instance on every
    ''' later call for this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As PessoasVinculoHCMDepColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New PessoasVinculoHCMDepColumnNames()
        End If
        Return _columnNamesCOM
    End Function
    Private _columnNamesCOM As PessoasVinculoHCMDepColumnNames

#Region "ColumnNames"
    ''' <summary>
    ''' The constants here are the exact column names in the table; the typed properties, where
    ''' tear-offs and join conditions all pass them to the base class.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_pvhd As String = "Num_pvhd"
        Public Const NumPvh_pvhd As String = "NumPvh_pvhd"
        Public Const CodPes_pvhd As String = "CodPes_pvhd"
        Public Const CodDepHCM_pvhd As String = "CodDepHCM_pvhd"
    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Private holder for the cached Field references, one per column; only the property methods of
    ''' the outer class reach it through the fields variable.
    ''' </summary>
    Private Class MyFields

        Public Property Num_pvhd() As UAUADODB.Field
            Get
                Return Me._Num_pvhd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Num_pvhd = value
            End Set
        End Property

        Public Property NumPvh_pvhd() As UAUADODB.Field
            Get
                Return Me._NumPvh_pvhd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumPvh_pvhd = value
            End Set
        End Property

        Public Property CodPes_pvhd() As UAUADODB.Field
            Get
                Return Me._CodPes_pvhd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodPes_pvhd = value
            End Set
        End Property

        Public Property CodDepHCM_pvhd() As UAUADODB.Field
            Get
                Return Me._CodDepHCM_pvhd
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodDepHCM_pvhd = value
            End Set
        End Property


        Private _Num_pvhd As UAUADODB.Field
        Private _NumPvh_pvhd As UAUADODB.Field
        Private _CodPes_pvhd As UAUADODB.Field
        Private _CodDepHCM_pvhd As UAUADODB.Field
    End Class
#End Region

#Region "Property Methods"

    ''' <summary>
    ''' Reads and writes the Num_pvhd column of the current row through the base integer helpers;
    ''' Num_pvhd is the identity column, so inserts get its value from the database.
    ''' </summary>
    Public Overridable Property Num_pvhd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_pvhd, ColumnNames.Num_pvhd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_pvhd, ColumnNames.Num_pvhd), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumPvh_pvhd is the first part of the composite key, so changing it on a loaded row changes
    ''' which key the row matches in the later update and delete commands.
    ''' </summary>
    Public Overridable Property NumPvh_pvhd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPvh_pvhd, ColumnNames.NumPvh_pvhd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPvh_pvhd, ColumnNames.NumPvh_pvhd), Value)
        End Set
    End Property

    ''' <summary>
    ''' Plain integer column accessor for CodPes_pvhd on the current row.
    ''' </summary>
    Public Overridable Property CodPes_pvhd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_pvhd, ColumnNames.CodPes_pvhd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_pvhd, ColumnNames.CodPes_pvhd), Value)
        End Set
    End Property

    ''' <summary>
    ''' Plain integer column accessor for CodDepHCM_pvhd on the current row.
    ''' </summary>
    Public Overridable Property CodDepHCM_pvhd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodDepHCM_pvhd, ColumnNames.CodDepHCM_pvhd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodDepHCM_pvhd, ColumnNames.CodDepHCM_pvhd), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Num_pvhd: a null column reads as an empty string, and assigning an empty
    ''' string sets the column to null instead of parsing it.
    ''' </summary>
    Public Overridable Property s_Num_pvhd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_pvhd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_pvhd, ColumnNames.Num_pvhd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_pvhd)
            Else
                ' A non-empty value such as "42" goes through SetIntegerAsString and then the
                ' Integer setter, so parsing rules and failures come from the base helper.
                Me.Num_pvhd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty mapping as s_Num_pvhd, applied to NumPvh_pvhd.
    ''' </summary>
    Public Overridable Property s_NumPvh_pvhd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPvh_pvhd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPvh_pvhd, ColumnNames.NumPvh_pvhd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPvh_pvhd)
            Else
                Me.NumPvh_pvhd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty mapping as s_Num_pvhd, applied to CodPes_pvhd.
    ''' </summary>
    Public Overridable Property s_CodPes_pvhd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodPes_pvhd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_pvhd, ColumnNames.CodPes_pvhd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodPes_pvhd)
            Else
                Me.CodPes_pvhd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty mapping as s_Num_pvhd, applied to CodDepHCM_pvhd.
    ''' </summary>
    Public Overridable Property s_CodDepHCM_pvhd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodDepHCM_pvhd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodDepHCM_pvhd, ColumnNames.CodDepHCM_pvhd))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodDepHCM_pvhd)
            Else
                Me.CodDepHCM_pvhd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the entity's next query; each condition is registered on the
    ''' entity's Query object against QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_pvhd() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Each condition starts with the Equal operand and the matching Int parameter;
                    ' the caller sets its value or changes the operand on the returned object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pvhd, Parameters.Num_pvhd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPvh_pvhd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPvh_pvhd, Parameters.NumPvh_pvhd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_pvhd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_pvhd, Parameters.CodPes_pvhd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDepHCM_pvhd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDepHCM_pvhd, Parameters.CodDepHCM_pvhd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Returns the same WhereParameter on every read until WhereClauseReset, so repeated use of
        ''' Where.Num_pvhd edits one condition instead of adding more.
        ''' </summary>
        Public ReadOnly Property Num_pvhd() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._Num_pvhd_W Is Nothing Then
                    Me._Num_pvhd_W = TearOff.Num_pvhd
                End If
                Return Me._Num_pvhd_W
            End Get
        End Property

        Public ReadOnly Property NumPvh_pvhd() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._NumPvh_pvhd_W Is Nothing Then
                    Me._NumPvh_pvhd_W = TearOff.NumPvh_pvhd
                End If
                Return Me._NumPvh_pvhd_W
            End Get
        End Property

        Public ReadOnly Property CodPes_pvhd() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._CodPes_pvhd_W Is Nothing Then
                    Me._CodPes_pvhd_W = TearOff.CodPes_pvhd
                End If
                Return Me._CodPes_pvhd_W
            End Get
        End Property

        Public ReadOnly Property CodDepHCM_pvhd() As Talledex.UAU.DAL.WhereParameter
            Get
                If Me._CodDepHCM_pvhd_W Is Nothing Then
                    Me._CodDepHCM_pvhd_W = TearOff.CodDepHCM_pvhd
                End If
                Return Me._CodDepHCM_pvhd_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both the cached per-column conditions and the Query's where list; clearing only
        ''' one side would let a new Where property read return a condition the Query no longer
        ''' holds, or keep stale filters in the Query.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Num_pvhd_W = Nothing
            Me._NumPvh_pvhd_W = Nothing
            Me._CodPes_pvhd_W = Nothing
            Me._CodDepHCM_pvhd_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Num_pvhd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumPvh_pvhd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodPes_pvhd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodDepHCM_pvhd_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Takes the owning entity so that every tear-off can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Created on first use and kept for the life of this clause, so all cached properties go
        ''' through one tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Created lazily, one per entity, so the cached conditions in it persist across queries until
    ''' WhereClauseReset is called.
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

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause, but registers AggregateParameter objects through
    ''' AddAggregateParameter and takes no table name or operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_pvhd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pvhd, Parameters.Num_pvhd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPvh_pvhd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPvh_pvhd, Parameters.NumPvh_pvhd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_pvhd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_pvhd, Parameters.CodPes_pvhd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDepHCM_pvhd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDepHCM_pvhd, Parameters.CodDepHCM_pvhd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached per column until AggregateClauseReset, so repeated reads return one aggregate
        ''' object registered once.
        ''' </summary>
        Public ReadOnly Property Num_pvhd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._Num_pvhd_W Is Nothing Then
                    Me._Num_pvhd_W = TearOff.Num_pvhd
                End If
                Return Me._Num_pvhd_W
            End Get
        End Property

        Public ReadOnly Property NumPvh_pvhd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._NumPvh_pvhd_W Is Nothing Then
                    Me._NumPvh_pvhd_W = TearOff.NumPvh_pvhd
                End If
                Return Me._NumPvh_pvhd_W
            End Get
        End Property

        Public ReadOnly Property CodPes_pvhd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._CodPes_pvhd_W Is Nothing Then
                    Me._CodPes_pvhd_W = TearOff.CodPes_pvhd
                End If
                Return Me._CodPes_pvhd_W
            End Get
        End Property

        Public ReadOnly Property CodDepHCM_pvhd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If Me._CodDepHCM_pvhd_W Is Nothing Then
                    Me._CodDepHCM_pvhd_W = TearOff.CodDepHCM_pvhd
                End If
                Return Me._CodDepHCM_pvhd_W
            End Get
        End Property

        ''' <summary>
        ''' Resets the cached aggregates and flushes the Query's aggregate list together, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Num_pvhd_W = Nothing
            Me._NumPvh_pvhd_W = Nothing
            Me._CodPes_pvhd_W = Nothing
            Me._CodDepHCM_pvhd_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_pvhd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumPvh_pvhd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CodPes_pvhd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CodDepHCM_pvhd_W As Talledex.UAU.DAL.AggregateParameter = Nothing


        Private _entity As Talledex.UAU.DAL.BusinessEntity

        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Lazily created once per entity; its cached aggregates survive until AggregateClauseReset.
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

#Region "Commands"
    ''' <summary>
    ''' Builds a parameterised INSERT that also returns the new identity in the same command text.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sbColumns As New System.Text.StringBuilder()
        Dim sbValues As New System.Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters appends Num_pvhd last, and the positional ? markers bind in append
        ' order, so the three value markers take NumPvh_pvhd, CodPes_pvhd and CodDepHCM_pvhd and
        ' the final marker takes Num_pvhd.
        CreateParameters(cmd)

        For Each param As UAUADODB.Parameter In cmd.Parameters
            ' Num_pvhd is left out of the column and value lists because the database generates
            ' it.
            If param.Name <> Parameters.Num_pvhd.Name Then
                sbColumns.Append("[")
                sbColumns.Append(param.Name.Replace("@", ""))
                sbColumns.Append("],")
                sbValues.Append("?,")
            End If
        Next

        Dim identityParam As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        ' Num_pvhd becomes an output parameter, so the trailing SELECT ? = SCOPE_IDENTITY() writes
        ' the generated key back into it after the insert.
        cmd.Parameters(Parameters.Num_pvhd.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' With the three columns this gives INSERT INTO [PessoasVinculoHCMDep]
        ' ([NumPvh_pvhd],[CodPes_pvhd],[CodDepHCM_pvhd]) VALUES (?,?,?) SELECT ? =
        ' SCOPE_IDENTITY(); ToString(0, Length - 1) trims the trailing comma from each list.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sbColumns.ToString(0, sbColumns.Length - 1), sbValues.ToString(0, sbValues.Length - 1), "?")

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same four parameters as the insert; the base GetSQLUpdate builds the text from the
    ''' parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Appends only the two key parameters, declares them at the start of the text, then deletes by
    ''' the base key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_pvhd)
        cmd.Parameters.Append(Parameters.NumPvh_pvhd)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The append order is part of the insert contract: Num_pvhd must stay last to line up with the
    ''' final ? in GetInsertCommand.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumPvh_pvhd)
        cmd.Parameters.Append(Parameters.CodPes_pvhd)
        cmd.Parameters.Append(Parameters.CodDepHCM_pvhd)
        cmd.Parameters.Append(Parameters.Num_pvhd)
    End Sub

    ''' <summary>
    ''' Composite key in the order NumPvh_pvhd then Num_pvhd; the base key lookups and WHERE
    ''' predicates take the fields from this array.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.NumPvh_pvhd, ColumnNames.Num_pvhd}
    End Function

    ''' <summary>
    ''' Names the column the database fills, which the insert command leaves out and reads back as
    ''' output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_pvhd
    End Function

    ''' <summary>
    ''' With RowCount 0 any Index of 0 or more takes the first branch and only rewinds, since the
    ''' loop from 0 to -2 never runs.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' Index is zero-based and clamped. An Index at or past RowCount leaves the cursor on the
        ' last row. For example, with RowCount 3 and Index 5 this is a Rewind plus 2 MoveNext
        ' calls. An Index of 0 or less stays on the first row, and Index 2 moves twice, to the
        ' third row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Query's join list and gives typed access to join conditions
    ''' on this table's columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

#Region "JoinParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_pvhd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_pvhd) Then
                        where = _clause.JoinConditions(ColumnNames.Num_pvhd)
                    Else
                        ' New conditions use an empty string and Nothing for two of the
                        ' constructor arguments, the Equal operand and the table name
                        ' PessoasVinculoHCMDep as the last argument.
                        where = New JoinCondition(ColumnNames.Num_pvhd, Parameters.Num_pvhd, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasVinculoHCMDep")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPvh_pvhd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumPvh_pvhd) Then
                        where = _clause.JoinConditions(ColumnNames.NumPvh_pvhd)
                    Else
                        where = New JoinCondition(ColumnNames.NumPvh_pvhd, Parameters.NumPvh_pvhd, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasVinculoHCMDep")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_pvhd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_pvhd) Then
                        where = _clause.JoinConditions(ColumnNames.CodPes_pvhd)
                    Else
                        where = New JoinCondition(ColumnNames.CodPes_pvhd, Parameters.CodPes_pvhd, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasVinculoHCMDep")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDepHCM_pvhd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodDepHCM_pvhd) Then
                        where = _clause.JoinConditions(ColumnNames.CodDepHCM_pvhd)
                    Else
                        where = New JoinCondition(ColumnNames.CodDepHCM_pvhd, Parameters.CodDepHCM_pvhd, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasVinculoHCMDep")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
#End Region

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Built from the wrapped JoinParameter on first use and reused afterwards.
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
        ''' Passes the column to the JoinParameter so it appears in the query result from the joined
        ''' table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the join's condition dictionary and the cached properties together, so a later
        ''' property read creates and registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_pvhd_J = Nothing
            _NumPvh_pvhd_J = Nothing
            _CodPes_pvhd_J = Nothing
            _CodDepHCM_pvhd_J = Nothing
        End Sub

        ''' <summary>
        ''' Joins one of this table's columns to a column from another join or from the base query,
        ''' reusing any condition already stored under the same key.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim key As String

            If FromJoinClause Is Nothing Then
                ' Without another join the key is the bare column name, for example @CodPes_pvhd
                ' becomes CodPes_pvhd.
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' With another join whose alias is pf1 the key becomes [pf1].[CodPes_pvhd], so the
                ' same column from two different joins gives two separate conditions.
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim where As JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(key) Then
                where = _joinparameter.JoinConditions(key)
            Else
                'Ajusta o JoinedTable com o Alias que foi atribuido ao Join ex: pesfuncionario as pf1
                where = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(where)
            End If

            Return where

        End Function

#Region "JoinParameter Properties"
        ''' <summary>
        ''' Cached per column until ClearJoinConditions; the first read goes through the tear-off,
        ''' which itself reuses a condition already in the join.
        ''' </summary>
        Public ReadOnly Property Num_pvhd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Num_pvhd_J Is Nothing Then
                    _Num_pvhd_J = TearOff.Num_pvhd
                End If
                Return _Num_pvhd_J
            End Get
        End Property

        Public ReadOnly Property NumPvh_pvhd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumPvh_pvhd_J Is Nothing Then
                    _NumPvh_pvhd_J = TearOff.NumPvh_pvhd
                End If
                Return _NumPvh_pvhd_J
            End Get
        End Property

        Public ReadOnly Property CodPes_pvhd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodPes_pvhd_J Is Nothing Then
                    _CodPes_pvhd_J = TearOff.CodPes_pvhd
                End If
                Return _CodPes_pvhd_J
            End Get
        End Property

        Public ReadOnly Property CodDepHCM_pvhd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodDepHCM_pvhd_J Is Nothing Then
                    _CodDepHCM_pvhd_J = TearOff.CodDepHCM_pvhd
                End If
                Return _CodDepHCM_pvhd_J
            End Get
        End Property
#End Region

        Private _Num_pvhd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumPvh_pvhd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodPes_pvhd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodDepHCM_pvhd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

    End Class

    ''' <summary>
    ''' Indexes the Query's join list by alias and wraps each hit in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every lookup, so its cached properties are not
                    ' shared between two lookups of the same alias; the conditions themselves live
                    ' in the JoinParameter and are shared.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias yields Nothing rather than an exception, so callers must
                    ' check before use.
                    Return Nothing
                End If
            End Get
        End Property


    End Class

    ''' <summary>
    ''' On first access the proxy is created and handed to the Query through SetJoins; later
    ''' accesses return that same proxy.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Members Methods"

    ''' <summary>
    ''' Runs the not-null checks; Throw without an argument rethrows the original exception with its
    ''' stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPessoasVinculoHCMDepInfo As PessoasVinculoHCMDepInfo)

        Try

            ValidaDadosNotNull(objPessoasVinculoHCMDepInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal NumPvh_pvhd As Integer, ByVal Num_pvhd As Integer)


    End Sub

    ''' <summary>
    ''' Collects failing field names in sTabelaErro and throws ExceptionValoresInvalidos only when
    ''' that text is not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPessoasVinculoHCMDepInfo As PessoasVinculoHCMDepInfo)

        Dim sTabelaErro As String
        sTabelaErro = ""

        Try


            If sTabelaErro <> "" Then
                Throw New ExceptionValoresInvalidos("", sTabelaErro)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Writes the info into the loaded rows: if a row with the same key is already loaded it is
    ''' overwritten in place, otherwise a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPessoasVinculoHCMDepInfo As PessoasVinculoHCMDepInfo)

        Try

            ValidaDados(objPessoasVinculoHCMDepInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount = 0 Then

                MyBase.AddNew()

            Else
                ' FindByPrimaryKey moves the cursor; EOF afterwards means no loaded row matched
                ' the key, so a new row is added; otherwise the found row stays current and is
                ' overwritten.
                MyBase.FindByPrimaryKey(objPessoasVinculoHCMDepInfo)

                If Me.DefaultView.EOF Then

                    MyBase.AddNew()

                End If

            End If

            ' Num_pvhd is not copied because it is the identity column; a new row gets its value
            ' from the database on insert.
            Me.NumPvh_pvhd = objPessoasVinculoHCMDepInfo.NumPvh_pvhd
            Me.CodPes_pvhd = objPessoasVinculoHCMDepInfo.CodPes_pvhd
            Me.CodDepHCM_pvhd = objPessoasVinculoHCMDepInfo.CodDepHCM_pvhd
        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validates, lets the base class run the insert, then returns the Num_pvhd value held in the
    ''' info once the base Insert returns.
    ''' </summary>
    Public Overloads Function Insert(ByVal objPessoasVinculoHCMDepInfo As PessoasVinculoHCMDepInfo) As Integer

        Try

            ValidaDados(objPessoasVinculoHCMDepInfo)

            MyBase.Insert(objPessoasVinculoHCMDepInfo)

            Return objPessoasVinculoHCMDepInfo.Num_pvhd
        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Validates the info and lets the base class apply it as an update.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPessoasVinculoHCMDepInfo As PessoasVinculoHCMDepInfo)

        Try

            ValidaDados(objPessoasVinculoHCMDepInfo)

            MyBase.Alter(objPessoasVinculoHCMDepInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the two key columns and sends it to the info overload, so both
    ''' delete paths share one body.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumPvh_pvhd As Integer, ByVal Num_pvhd As Integer)

        Try

            ValidaDELETE(NumPvh_pvhd, Num_pvhd)

            Dim objInfo As New PessoasVinculoHCMDepInfo()

            objInfo.Num_pvhd = Num_pvhd
            objInfo.NumPvh_pvhd = NumPvh_pvhd
            Me.Delete(objInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base class, then removes the matching row from
    ''' the loaded rows so the in-memory data stays in step.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPessoasVinculoHCMDepInfo As PessoasVinculoHCMDepInfo)

        Dim PessoasVinculoHCMDep As New PessoasVinculoHCMDep

        Try

            ValidaDELETE(objPessoasVinculoHCMDepInfo.NumPvh_pvhd, objPessoasVinculoHCMDepInfo.Num_pvhd)

            MyBase.Delete(objPessoasVinculoHCMDepInfo)

            ' With no rows loaded there is nothing to keep in step, so the search is skipped.
            If Me.RowCount <> 0 Then

                ' The position and filter are stored before FindByPrimaryKey moves the cursor and
                ' restored afterwards, so the caller's current row and filter are kept.
                Me.ArmazenarPosicaoEFiltro()

                Dim linfo As New PessoasVinculoHCMDepInfo()

                linfo.Num_pvhd = objPessoasVinculoHCMDepInfo.Num_pvhd
                linfo.NumPvh_pvhd = objPessoasVinculoHCMDepInfo.NumPvh_pvhd

                MyBase.FindByPrimaryKey(linfo)

                If Not Me.DefaultView.EOF Then

                    ' Removes only the current row found by the key search and accepts the change
                    ' at once, so the removal is not later sent to the database as a second
                    ' delete.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Copies the four columns of the current row into a new info object through the typed
    ''' properties.
    ''' </summary>
    Public Function GetInfoData() As PessoasVinculoHCMDepInfo
        Dim objPessoasVinculoHCMDepInfo As New PessoasVinculoHCMDepInfo()

        ' The info keeps its default values when the view is at BOF or EOF, that is, when there
        ' is no current row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objPessoasVinculoHCMDepInfo.Num_pvhd = Num_pvhd
            objPessoasVinculoHCMDepInfo.NumPvh_pvhd = NumPvh_pvhd
            objPessoasVinculoHCMDepInfo.CodPes_pvhd = CodPes_pvhd
            objPessoasVinculoHCMDepInfo.CodDepHCM_pvhd = CodDepHCM_pvhd
        End If

        Return objPessoasVinculoHCMDepInfo

    End Function

#End Region

End Class
