' Maps one database table, whose name the constructor stores in QuerySource, to an entity built on
' SqlClientEntity. Typed and string properties read and write the current row's columns, and the
' load, insert, update and delete commands are all built from one set of ADO parameters. The
' Where, Aggregate and Joins properties hand out lazily created clause objects that register
' conditions on the base Query, so reading a column property is what adds it to the next query.
' The info-object overloads of AddNew, Insert and Alter validate first. When rows are loaded,
' Delete also removes the matching row from the loaded recordset. Parameter names, ColumnNames
' constants and the COM column-name class must spell each column the same way, because SQL text is
' built by stripping "@" from parameter names.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

''' <summary>
''' MustInherit, so it is only used through a derived type; every SQL statement built here targets
''' the table name held in QuerySource.
''' </summary>
Public MustInherit Class _EmpresaProcContabilProUAU
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' QuerySource is set first so that LoadAll, LoadByPrimaryKey, the command builders and the
        ' clause objects all target this table; changing it redirects every one of them.
        Me.QuerySource = "EmpresaProcContabilProUAU"
    End Sub
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    Public Function LoadAll() As Boolean

        ' No parameters are needed because the statement has none; unlike the other statements
        ' here, the table name is concatenated without brackets.
        Dim listParameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
    ''' <summary>
    ''' Loads the row whose key column equals Empresa_epcpu and returns the base LoadFromSql result.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_epcpu As Short) As Boolean

        Dim listParameters As ListDictionary
        Dim strWhere As String = ""
        listParameters = New ListDictionary
        ' The ListDictionary key is the ADO parameter that Parameters.Empresa_epcpu builds for
        ' this call, paired with the caller's value.
        listParameters.Add(_EmpresaProcContabilProUAU.Parameters.Empresa_epcpu, Empresa_epcpu)

        ' The declaration prefix comes from the same list that is passed to LoadFromSql, so the
        ' parameter and its value stay paired between the text and the call.
        Dim sqlCmd As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        ' strWhere is still empty here, so this line ends at "WHERE "; the key condition is only
        ' attached when sqlCmd and the reassigned strWhere are joined in the LoadFromSql call
        ' below.
        sqlCmd &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlCmd & strWhere, listParameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function
    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused afterwards.
    ''' </summary>
    Private m_colNames As EmpresaProcContabilProUAUColumnNames
    ''' <summary>
    ''' Returns the ComClass column-name object, which exposes the same names as the ColumnNames
    ''' constants as instance properties.
    ''' </summary>
    Public Function ColumnNamesCOM() As EmpresaProcContabilProUAUColumnNames
        If m_colNames Is Nothing Then m_colNames = New EmpresaProcContabilProUAUColumnNames()
        Return m_colNames
    End Function
    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot together with
    ''' the column name to GetField, so a slot and its name must always refer to the same column.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_epcpu As UAUADODB.Field
        Private _Ano_epcpu As UAUADODB.Field
        Private _MesInicial_epcpu As UAUADODB.Field
        Private _MesFinal_epcpu As UAUADODB.Field
        Private _DataCad_epcpu As UAUADODB.Field
        Private _UsrCad_epcpu As UAUADODB.Field
        Private _Status_hpcp As UAUADODB.Field

        Public Property Empresa_epcpu() As UAUADODB.Field
            Get
                Return _Empresa_epcpu
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Empresa_epcpu = value
            End Set
        End Property
        Public Property Ano_epcpu() As UAUADODB.Field
            Get
                Return _Ano_epcpu
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Ano_epcpu = value
            End Set
        End Property
        Public Property MesInicial_epcpu() As UAUADODB.Field
            Get
                Return _MesInicial_epcpu
            End Get
            Set(ByVal value As UAUADODB.Field)
                _MesInicial_epcpu = value
            End Set
        End Property
        Public Property MesFinal_epcpu() As UAUADODB.Field
            Get
                Return _MesFinal_epcpu
            End Get
            Set(ByVal value As UAUADODB.Field)
                _MesFinal_epcpu = value
            End Set
        End Property
        Public Property DataCad_epcpu() As UAUADODB.Field
            Get
                Return _DataCad_epcpu
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataCad_epcpu = value
            End Set
        End Property
        Public Property UsrCad_epcpu() As UAUADODB.Field
            Get
                Return _UsrCad_epcpu
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrCad_epcpu = value
            End Set
        End Property
        Public Property Status_hpcp() As UAUADODB.Field
            Get
                Return _Status_hpcp
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Status_hpcp = value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' One MyFields per entity instance, shared by the typed and s_ properties below.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Typed column properties read and write the current row through GetField plus a type-specific
    ''' base getter or setter. Int16 here matches the SmallInt declared in Parameters.Empresa_epcpu,
    ''' so a change to the column type must change both places.
    ''' </summary>
    Public Overridable Property Empresa_epcpu() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_epcpu, "Empresa_epcpu"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_epcpu, "Empresa_epcpu"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Int32, matching the Int parameter declared for this column.
    ''' </summary>
    Public Overridable Property Ano_epcpu() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Ano_epcpu, "Ano_epcpu"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Ano_epcpu, "Ano_epcpu"), Value)
        End Set
    End Property
    Public Overridable Property MesInicial_epcpu() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.MesInicial_epcpu, "MesInicial_epcpu"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.MesInicial_epcpu, "MesInicial_epcpu"), Value)
        End Set
    End Property
    Public Overridable Property MesFinal_epcpu() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.MesFinal_epcpu, "MesFinal_epcpu"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.MesFinal_epcpu, "MesFinal_epcpu"), Value)
        End Set
    End Property
    ''' <summary>
    ''' A DateTime column; when it comes from an info object, ValidaDadosNotNull reports the
    ''' midnight value as missing.
    ''' </summary>
    Public Overridable Property DataCad_epcpu() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_epcpu, "DataCad_epcpu"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_epcpu, "DataCad_epcpu"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The Parameters entry declares this column as VarChar with size 8.
    ''' </summary>
    Public Overridable Property UsrCad_epcpu() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_epcpu, "UsrCad_epcpu"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_epcpu, "UsrCad_epcpu"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Byte matches the TinyInt parameter declared for this column.
    ''' </summary>
    Public Overridable Property Status_hpcp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_hpcp, "Status_hpcp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_hpcp, "Status_hpcp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' String view of the column: a null column reads as String.Empty without calling the typed
    ''' getter. Assigning String.Empty stores a database null. Any other text is converted by
    ''' SetShortAsString and written through the typed Empresa_epcpu property, so "" nulls the
    ''' column while "12" is converted and stored.
    ''' </summary>
    Public Overridable Property s_Empresa_epcpu() As String
        Get
            If MyBase.IsColumnNull("Empresa_epcpu") Then Return String.Empty
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_epcpu, "Empresa_epcpu"))
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as empty, so assigning Nothing also nulls the
            ' column; a string of spaces is not empty and goes to the converter.
            If String.Empty = value Then
                MyBase.SetColumnNull("Empresa_epcpu")
            Else
                Empresa_epcpu = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null-as-empty convention, converted with the Int32 helpers.
    ''' </summary>
    Public Overridable Property s_Ano_epcpu() As String
        Get
            If MyBase.IsColumnNull("Ano_epcpu") Then Return String.Empty
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Ano_epcpu, "Ano_epcpu"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Ano_epcpu")
            Else
                Ano_epcpu = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_MesInicial_epcpu() As String
        Get
            If MyBase.IsColumnNull("MesInicial_epcpu") Then Return String.Empty
            Return MyBase.GetShortAsString(MyBase.GetField(fields.MesInicial_epcpu, "MesInicial_epcpu"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("MesInicial_epcpu")
            Else
                MesInicial_epcpu = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_MesFinal_epcpu() As String
        Get
            If MyBase.IsColumnNull("MesFinal_epcpu") Then Return String.Empty
            Return MyBase.GetShortAsString(MyBase.GetField(fields.MesFinal_epcpu, "MesFinal_epcpu"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("MesFinal_epcpu")
            Else
                MesFinal_epcpu = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' An empty string nulls the date column; other text goes through SetDateTimeAsString, so that
    ''' helper decides which date formats are accepted.
    ''' </summary>
    Public Overridable Property s_DataCad_epcpu() As String
        Get
            If MyBase.IsColumnNull("DataCad_epcpu") Then Return String.Empty
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_epcpu, "DataCad_epcpu"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataCad_epcpu")
            Else
                DataCad_epcpu = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Only an exactly empty string, or Nothing, becomes null here, so an empty user value cannot
    ''' be stored through this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_epcpu() As String
        Get
            If MyBase.IsColumnNull("UsrCad_epcpu") Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_epcpu, "UsrCad_epcpu"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCad_epcpu")
            Else
                UsrCad_epcpu = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Status_hpcp() As String
        Get
            If MyBase.IsColumnNull("Status_hpcp") Then Return String.Empty
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_hpcp, "Status_hpcp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Status_hpcp")
            Else
                Status_hpcp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

#Region "Where Clause"
    ''' <summary>
    ''' Collects equality conditions for the entity's next query. On first access, each column
    ''' property creates its WhereParameter through TearOff, which also registers it on the entity's
    ''' Query. The property then caches it, so later reads return the same registered object instead
    ''' of adding another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Unlike the cached column properties, every read of a TearOff property builds and
        ''' registers a fresh WhereParameter, so reading TearOff.Ano_epcpu twice adds two conditions
        ''' on that column.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an Equal condition on Empresa_epcpu; the same object is
        ''' returned until WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Empresa_epcpu() As WhereParameter
            Get
                If _Empresa_epcpu_W Is Nothing Then
                    _Empresa_epcpu_W = TearOff.Empresa_epcpu
                End If
                Return _Empresa_epcpu_W
            End Get
        End Property
        Public ReadOnly Property Ano_epcpu() As WhereParameter
            Get
                If _Ano_epcpu_W Is Nothing Then
                    _Ano_epcpu_W = TearOff.Ano_epcpu
                End If
                Return _Ano_epcpu_W
            End Get
        End Property
        Public ReadOnly Property MesInicial_epcpu() As WhereParameter
            Get
                If _MesInicial_epcpu_W Is Nothing Then
                    _MesInicial_epcpu_W = TearOff.MesInicial_epcpu
                End If
                Return _MesInicial_epcpu_W
            End Get
        End Property
        Public ReadOnly Property MesFinal_epcpu() As WhereParameter
            Get
                If _MesFinal_epcpu_W Is Nothing Then
                    _MesFinal_epcpu_W = TearOff.MesFinal_epcpu
                End If
                Return _MesFinal_epcpu_W
            End Get
        End Property
        Public ReadOnly Property DataCad_epcpu() As WhereParameter
            Get
                If _DataCad_epcpu_W Is Nothing Then
                    _DataCad_epcpu_W = TearOff.DataCad_epcpu
                End If
                Return _DataCad_epcpu_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_epcpu() As WhereParameter
            Get
                If _UsrCad_epcpu_W Is Nothing Then
                    _UsrCad_epcpu_W = TearOff.UsrCad_epcpu
                End If
                Return _UsrCad_epcpu_W
            End Get
        End Property
        Public ReadOnly Property Status_hpcp() As WhereParameter
            Get
                If _Status_hpcp_W Is Nothing Then
                    _Status_hpcp_W = TearOff.Status_hpcp
                End If
                Return _Status_hpcp_W
            End Get
        End Property

        ''' <summary>
        ''' Drops every cached condition and flushes the Query's where list. Both steps are needed:
        ''' clearing only the caches would leave old conditions in the query, and flushing only the
        ''' query would let the caches return objects that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_epcpu_W = Nothing
            _Ano_epcpu_W = Nothing
            _MesInicial_epcpu_W = Nothing
            _MesFinal_epcpu_W = Nothing
            _DataCad_epcpu_W = Nothing
            _UsrCad_epcpu_W = Nothing
            _Status_hpcp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Per-column caches, Nothing until first access and again after WhereClauseReset.
        ''' </summary>
        Private _Empresa_epcpu_W As WhereParameter = Nothing
        Private _Ano_epcpu_W As WhereParameter = Nothing
        Private _MesInicial_epcpu_W As WhereParameter = Nothing
        Private _MesFinal_epcpu_W As WhereParameter = Nothing
        Private _DataCad_epcpu_W As WhereParameter = Nothing
        Private _UsrCad_epcpu_W As WhereParameter = Nothing
        Private _Status_hpcp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Builds WhereParameters from the ColumnNames constant and the matching Parameters entry,
        ''' always with Operand.Equal, and registers each one under the entity's QuerySource.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_epcpu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_epcpu, Parameters.Empresa_epcpu, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading this property
                    ' changes the query.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Ano_epcpu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ano_epcpu, Parameters.Ano_epcpu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property MesInicial_epcpu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesInicial_epcpu, Parameters.MesInicial_epcpu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property MesFinal_epcpu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesFinal_epcpu, Parameters.MesFinal_epcpu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_epcpu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_epcpu, Parameters.DataCad_epcpu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_epcpu() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_epcpu, Parameters.UsrCad_epcpu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Status_hpcp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_hpcp, Parameters.Status_hpcp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
    ''' <summary>
    ''' Created once per entity with a reference to it, so every condition goes to this entity's
    ''' Query.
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
    ''' Follows the same lazy, cached pattern as WhereClause, but conditions are registered through
    ''' AddAggregateParameter, which takes no table name, and are cleared with
    ''' FlushAggregateParameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Each read of a TearOff property registers a new AggregateParameter; the column
        ''' properties below cache the first one.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached after the first access; AggregateClauseReset empties this cache.
        ''' </summary>
        Public ReadOnly Property Empresa_epcpu() As AggregateParameter
            Get
                If _Empresa_epcpu_W Is Nothing Then
                    _Empresa_epcpu_W = TearOff.Empresa_epcpu
                End If
                Return _Empresa_epcpu_W
            End Get
        End Property
        Public ReadOnly Property Ano_epcpu() As AggregateParameter
            Get
                If _Ano_epcpu_W Is Nothing Then
                    _Ano_epcpu_W = TearOff.Ano_epcpu
                End If
                Return _Ano_epcpu_W
            End Get
        End Property
        Public ReadOnly Property MesInicial_epcpu() As AggregateParameter
            Get
                If _MesInicial_epcpu_W Is Nothing Then
                    _MesInicial_epcpu_W = TearOff.MesInicial_epcpu
                End If
                Return _MesInicial_epcpu_W
            End Get
        End Property
        Public ReadOnly Property MesFinal_epcpu() As AggregateParameter
            Get
                If _MesFinal_epcpu_W Is Nothing Then
                    _MesFinal_epcpu_W = TearOff.MesFinal_epcpu
                End If
                Return _MesFinal_epcpu_W
            End Get
        End Property
        Public ReadOnly Property DataCad_epcpu() As AggregateParameter
            Get
                If _DataCad_epcpu_W Is Nothing Then
                    _DataCad_epcpu_W = TearOff.DataCad_epcpu
                End If
                Return _DataCad_epcpu_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_epcpu() As AggregateParameter
            Get
                If _UsrCad_epcpu_W Is Nothing Then
                    _UsrCad_epcpu_W = TearOff.UsrCad_epcpu
                End If
                Return _UsrCad_epcpu_W
            End Get
        End Property
        Public ReadOnly Property Status_hpcp() As AggregateParameter
            Get
                If _Status_hpcp_W Is Nothing Then
                    _Status_hpcp_W = TearOff.Status_hpcp
                End If
                Return _Status_hpcp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the caches and the Query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_epcpu_W = Nothing
            _Ano_epcpu_W = Nothing
            _MesInicial_epcpu_W = Nothing
            _MesFinal_epcpu_W = Nothing
            _DataCad_epcpu_W = Nothing
            _UsrCad_epcpu_W = Nothing
            _Status_hpcp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Empresa_epcpu_W As AggregateParameter = Nothing
        Private _Ano_epcpu_W As AggregateParameter = Nothing
        Private _MesInicial_epcpu_W As AggregateParameter = Nothing
        Private _MesFinal_epcpu_W As AggregateParameter = Nothing
        Private _DataCad_epcpu_W As AggregateParameter = Nothing
        Private _UsrCad_epcpu_W As AggregateParameter = Nothing
        Private _Status_hpcp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Creates AggregateParameters from the column name and its ADO parameter; unlike where
        ''' conditions, no operand is given.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_epcpu() As AggregateParameter
                Get
                    ' The parameter is added to the Query as soon as this getter runs.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_epcpu, Parameters.Empresa_epcpu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Ano_epcpu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ano_epcpu, Parameters.Ano_epcpu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property MesInicial_epcpu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesInicial_epcpu, Parameters.MesInicial_epcpu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property MesFinal_epcpu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesFinal_epcpu, Parameters.MesFinal_epcpu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_epcpu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_epcpu, Parameters.DataCad_epcpu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_epcpu() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_epcpu, Parameters.UsrCad_epcpu)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Status_hpcp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_hpcp, Parameters.Status_hpcp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created lazily and kept for the entity's lifetime.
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
    ''' Builds a positional INSERT from the parameter list. For the seven parameters from
    ''' CreateParameters, the column list becomes "[Empresa_epcpu],[Ano_epcpu],...,[Status_hpcp]"
    ''' and the values list becomes "?,?,?,?,?,?,?"; ToString(0, Length - 1) cuts each trailing
    ''' comma. The column text and the placeholders come from the same loop over cmd.Parameters, so
    ''' positions stay aligned.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strFields As New System.Text.StringBuilder
        Dim strParam As New System.Text.StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends seven parameters, so both builders are non-empty and Length - 1
        ' does not go negative.
        CreateParameters(cmd)
        For Each param As UAUADODB.Parameter In cmd.Parameters
            strFields.Append("[")
            ' Column names are parameter names minus "@", so each parameter name must be "@"
            ' followed by the exact column name.
            strFields.Append(param.Name.Replace("@", ""))
            strFields.Append("],")
            strParam.Append("?,")
        Next

        Dim sqlCmd As String = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strParam.ToString(0, strParam.Length - 1))
        cmd.CommandText = sqlCmd
        Return cmd

    End Function
    ''' <summary>
    ''' Leaves the SQL text to the base GetSQLUpdate, which receives all seven parameters, including
    ''' the key.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function
    ''' <summary>
    ''' Mirrors LoadByPrimaryKey: the declaration prefix from CriaDeclaracaoParametros comes first,
    ''' then a DELETE filtered by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strWhere As Text.StringBuilder = new text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the key parameter is appended, matching GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.Empresa_epcpu)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd

    End Function
    ''' <summary>
    ''' Appends one parameter per column in a fixed order, and that order sets the column order of
    ''' the INSERT. Adding a column means adding it here and in Parameters together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_epcpu)
        cmd.Parameters.Append(Parameters.Ano_epcpu)
        cmd.Parameters.Append(Parameters.MesInicial_epcpu)
        cmd.Parameters.Append(Parameters.MesFinal_epcpu)
        cmd.Parameters.Append(Parameters.DataCad_epcpu)
        cmd.Parameters.Append(Parameters.UsrCad_epcpu)
        cmd.Parameters.Append(Parameters.Status_hpcp)

    End Sub
    ''' <summary>
    ''' The key is Empresa_epcpu alone. LoadByPrimaryKey, GetDeleteCommand and both Delete overloads
    ''' also take or fill just that column, so they must change with this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_epcpu"}
    End Function

    ''' <summary>
    ''' The validation entry for AddNew, Insert and Alter. It only runs the required-field check,
    ''' and its Catch rethrows the exception unchanged, so callers see ExceptionValoresInvalidos as
    ''' thrown.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEmpresaProcContabilProUAUInfo As EmpresaProcContabilProUAUInfo)
        Try
            ValidaDadosNotNull(objEmpresaProcContabilProUAUInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Empresa_epcpu As Short)
    End Sub
    ''' <summary>
    ''' Collects the names of missing required fields into one comma-terminated list and throws
    ''' once, so every missing field is reported together. If both fields are missing, strCampos is
    ''' "DataCad_epcpu,UsrCad_epcpu," and ExceptionValoresInvalidos receives an empty first argument
    ''' and that list.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEmpresaProcContabilProUAUInfo As EmpresaProcContabilProUAUInfo)
        Dim strCampos As String = ""
        Try
            ' A DataCad_epcpu equal to the CDate of the midnight literal is reported as missing.
            If objEmpresaProcContabilProUAUInfo.DataCad_epcpu = CDate("#12:00:00 AM#") Then
                strCampos &= "DataCad_epcpu,"
            End If
            ' Only Nothing is reported; an empty UsrCad_epcpu string passes this check.
            If objEmpresaProcContabilProUAUInfo.UsrCad_epcpu Is Nothing Then
                strCampos &= "UsrCad_epcpu,"
            End If
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Writes the info object into the loaded recordset as an upsert. When rows are loaded and the
    ''' view is not at EOF after FindByPrimaryKey, the current row is overwritten; only at EOF is a
    ''' new row added. For example, with key 5 already loaded, an info carrying 5 overwrites that
    ''' row, while key 7, not loaded, gets a new row. An empty recordset always gets a new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEmpresaProcContabilProUAUInfo As EmpresaProcContabilProUAUInfo)
        Try
            ValidaDados(objEmpresaProcContabilProUAUInfo)
            ' RowCount is checked first, so the search never runs on an empty recordset.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objEmpresaProcContabilProUAUInfo)
                ' DefaultView is cast to RecordsetClass to read EOF; a view of another type makes
                ' CType throw.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' These assignments go to whichever row is current: the new one, or the one
            ' FindByPrimaryKey left the view on.
            Empresa_epcpu = objEmpresaProcContabilProUAUInfo.Empresa_epcpu
            Ano_epcpu = objEmpresaProcContabilProUAUInfo.Ano_epcpu
            MesInicial_epcpu = objEmpresaProcContabilProUAUInfo.MesInicial_epcpu
            MesFinal_epcpu = objEmpresaProcContabilProUAUInfo.MesFinal_epcpu
            DataCad_epcpu = objEmpresaProcContabilProUAUInfo.DataCad_epcpu
            UsrCad_epcpu = objEmpresaProcContabilProUAUInfo.UsrCad_epcpu
            Status_hpcp = objEmpresaProcContabilProUAUInfo.Status_hpcp
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validates first, so an info object that fails ValidaDadosNotNull never reaches the base
    ''' Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objEmpresaProcContabilProUAUInfo As EmpresaProcContabilProUAUInfo)
        Try
            ValidaDados(objEmpresaProcContabilProUAUInfo)
            MyBase.Insert(objEmpresaProcContabilProUAUInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same validation as Insert before the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objEmpresaProcContabilProUAUInfo As EmpresaProcContabilProUAUInfo)
        Try
            ValidaDados(objEmpresaProcContabilProUAUInfo)
            MyBase.Alter(objEmpresaProcContabilProUAUInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Wraps the key in an otherwise default info object; only Empresa_epcpu matters, because the
    ''' other overload and the delete command use the key alone.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_epcpu As Short)
        Try
            ValidaDELETE(Empresa_epcpu)
            Dim objInfo As New EmpresaProcContabilProUAUInfo()
            objInfo.Empresa_epcpu = Empresa_epcpu
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes through the base class and then, if rows are loaded, removes the same key from the
    ''' loaded recordset so the in-memory data matches. The position and filter are saved before the
    ''' search and restored afterwards, whether or not a row was found, so the caller's cursor is
    ''' not left where FindByPrimaryKey moved it.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objEmpresaProcContabilProUAUInfo As EmpresaProcContabilProUAUInfo)
        Dim objEntidade As New EmpresaProcContabilProUAU()
        Try
            ValidaDELETE(objEmpresaProcContabilProUAUInfo.Empresa_epcpu)
            MyBase.Delete(objEmpresaProcContabilProUAUInfo)
            ' A RowCount of zero means nothing is loaded, so the in-memory cleanup is skipped.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As New EmpresaProcContabilProUAUInfo()
                objInfo.Empresa_epcpu = objEmpresaProcContabilProUAUInfo.Empresa_epcpu
                MyBase.FindByPrimaryKey(objInfo)
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Both the Delete and AcceptChanges use adAffectCurrent, so other rows and
                    ' their pending edits are left alone.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Copies the current row's seven columns into a new info object, the reverse of the
    ''' assignments in AddNew(info).
    ''' </summary>
    Public Function GetInfoData() As EmpresaProcContabilProUAUInfo
        Dim objInfo As New EmpresaProcContabilProUAUInfo()
        ' The fields are copied unless the view is at EOF or BOF, where there is no current row.
        ' In that case a new info object with default values is returned, never Nothing.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            objInfo.Empresa_epcpu = Empresa_epcpu
            objInfo.Ano_epcpu = Ano_epcpu
            objInfo.MesInicial_epcpu = MesInicial_epcpu
            objInfo.MesFinal_epcpu = MesFinal_epcpu
            objInfo.DataCad_epcpu = DataCad_epcpu
            objInfo.UsrCad_epcpu = UsrCad_epcpu
            objInfo.Status_hpcp = Status_hpcp
        End If
        Return objInfo
    End Function
#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter again on every read rather than returning a stored
	''' object. Each name is "@" plus the column name, which GetInsertCommand and AddJoinCondition
	''' rely on when they strip "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> public class Parameters 

		Public Shared ReadOnly Property Empresa_epcpu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_epcpu", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Ano_epcpu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ano_epcpu", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property MesInicial_epcpu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@MesInicial_epcpu", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property MesFinal_epcpu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@MesFinal_epcpu", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_epcpu() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_epcpu", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_epcpu() As UAUADODB.Parameter
			Get
				' Size 8 bounds UsrCad_epcpu; the other parameters pass 0 for their fixed-width
				' types.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_epcpu", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property Status_hpcp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_hpcp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region	

	''' <summary>
	''' Instance version of the ColumnNames constants for COM callers, reached through
	''' ColumnNamesCOM; its strings must match ColumnNames and the parameter names.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class EmpresaProcContabilProUAUColumnNames

        Public ReadOnly Property Empresa_epcpu() As String
            Get
                Return "Empresa_epcpu"
            End Get
        End Property
        Public ReadOnly Property Ano_epcpu() As String
            Get
                Return "Ano_epcpu"
            End Get
        End Property
        Public ReadOnly Property MesInicial_epcpu() As String
            Get
                Return "MesInicial_epcpu"
            End Get
        End Property
        Public ReadOnly Property MesFinal_epcpu() As String
            Get
                Return "MesFinal_epcpu"
            End Get
        End Property
        Public ReadOnly Property DataCad_epcpu() As String
            Get
                Return "DataCad_epcpu"
            End Get
        End Property
        Public ReadOnly Property UsrCad_epcpu() As String
            Get
                Return "UsrCad_epcpu"
            End Get
        End Property
        Public ReadOnly Property Status_hpcp() As String
            Get
                Return "Status_hpcp"
            End Get
        End Property

	End Class

	''' <summary>
	''' Constants used as column keys by the where, aggregate and join tear-offs;
	''' TearOffJoinParameter also looks up existing join conditions by these strings.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class ColumnNames
		
        Public Const Empresa_epcpu As String = "Empresa_epcpu"
        Public Const Ano_epcpu As String = "Ano_epcpu"
        Public Const MesInicial_epcpu As String = "MesInicial_epcpu"
        Public Const MesFinal_epcpu As String = "MesFinal_epcpu"
        Public Const DataCad_epcpu As String = "DataCad_epcpu"
        Public Const UsrCad_epcpu As String = "UsrCad_epcpu"
        Public Const Status_hpcp As String = "Status_hpcp"

	End Class
	
	''' <summary>
	''' Moves the cursor to zero-based row Index by rewinding and stepping forward, so the cost
	''' grows with Index. For example, Index 3 takes three MoveNext calls and lands on the fourth
	''' row. An Index at or past RowCount steps RowCount - 1 times and leaves the cursor on the
	''' last row. Zero or a negative Index stays on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With no rows, RowCount is 0, so any Index of zero or more lands here; the loop from 0 to
		' -2 runs no times and leaves the view just rewound.
		If index >= Me.RowCount Then
			MyBase.Rewind
			Dim i as Integer
			for i = 0 to Me.RowCount-2
				MyBase.MoveNext()
			next i
		else
			if Index <= 0 then
				MyBase.Rewind()
			Else
				Dim i as Integer
				MyBase.Rewind()
				for i = 0 to Index - 1
					MyBase.moveNext()
				next i
			end if
		End If
	End Sub
	
    ''' <summary>
    ''' Created on the first read of Joins and handed to the Query once, so later reads reuse the
    ''' same registered proxy.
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
    ''' A thin wrapper over one JoinParameter. Every method and column property acts on that
    ''' parameter's JoinConditions, so separate wrappers over the same parameter see the same
    ''' conditions even though each keeps its own caches.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use and bound to the same JoinParameter as this wrapper.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the shared conditions and this wrapper's caches together; otherwise the cached
        ''' properties would keep returning conditions that are no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_epcpu_J = Nothing
            Me._Ano_epcpu_J = Nothing
            Me._MesInicial_epcpu_J = Nothing
            Me._MesFinal_epcpu_J = Nothing
            Me._DataCad_epcpu_J = Nothing
            Me._UsrCad_epcpu_J = Nothing
            Me._Status_hpcp_J = Nothing
        End Sub
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JCon As JoinCondition
            Dim ColName As String
            If FromJoinClause Is Nothing Then
                ' The bare name is the same key TearOffJoinParameter uses, so this path and the
                ' column properties share one entry.
                ColName = ColumnParameter.Name.Replace("@", "")
            Else
                ColName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(ColName) Then
                JCon = CType(Me._joinparameter.JoinConditions(ColName), JoinCondition)
            Else
                JCon = New JoinCondition(ColName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JCon)
            End If
            Return JCon
        End Function
        ''' <summary>
        ''' Cached after first access; ClearJoinConditions resets it to Nothing.
        ''' </summary>
        Public ReadOnly Property Empresa_epcpu() As JoinCondition
            Get
                If _Empresa_epcpu_J Is Nothing Then
                    _Empresa_epcpu_J = TearOff.Empresa_epcpu
                End If
                Return _Empresa_epcpu_J
            End Get
        End Property
        Public ReadOnly Property Ano_epcpu() As JoinCondition
            Get
                If _Ano_epcpu_J Is Nothing Then
                    _Ano_epcpu_J = TearOff.Ano_epcpu
                End If
                Return _Ano_epcpu_J
            End Get
        End Property
        Public ReadOnly Property MesInicial_epcpu() As JoinCondition
            Get
                If _MesInicial_epcpu_J Is Nothing Then
                    _MesInicial_epcpu_J = TearOff.MesInicial_epcpu
                End If
                Return _MesInicial_epcpu_J
            End Get
        End Property
        Public ReadOnly Property MesFinal_epcpu() As JoinCondition
            Get
                If _MesFinal_epcpu_J Is Nothing Then
                    _MesFinal_epcpu_J = TearOff.MesFinal_epcpu
                End If
                Return _MesFinal_epcpu_J
            End Get
        End Property
        Public ReadOnly Property DataCad_epcpu() As JoinCondition
            Get
                If _DataCad_epcpu_J Is Nothing Then
                    _DataCad_epcpu_J = TearOff.DataCad_epcpu
                End If
                Return _DataCad_epcpu_J
            End Get
        End Property
        Public ReadOnly Property UsrCad_epcpu() As JoinCondition
            Get
                If _UsrCad_epcpu_J Is Nothing Then
                    _UsrCad_epcpu_J = TearOff.UsrCad_epcpu
                End If
                Return _UsrCad_epcpu_J
            End Get
        End Property
        Public ReadOnly Property Status_hpcp() As JoinCondition
            Get
                If _Status_hpcp_J Is Nothing Then
                    _Status_hpcp_J = TearOff.Status_hpcp
                End If
                Return _Status_hpcp_J
            End Get
        End Property

        Private _Empresa_epcpu_J As JoinCondition = Nothing
        Private _Ano_epcpu_J As JoinCondition = Nothing
        Private _MesInicial_epcpu_J As JoinCondition = Nothing
        Private _MesFinal_epcpu_J As JoinCondition = Nothing
        Private _DataCad_epcpu_J As JoinCondition = Nothing
        Private _UsrCad_epcpu_J As JoinCondition = Nothing
        Private _Status_hpcp_J As JoinCondition = Nothing


        ''' <summary>
        ''' Finds or creates the Equal condition for each column in the JoinParameter's dictionary,
        ''' keyed by the ColumnNames constant. Unlike the where and aggregate tear-offs, repeated
        ''' reads add no duplicates. New conditions pass the table name "EmpresaProcContabilProUAU"
        ''' as their last constructor argument.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_epcpu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_epcpu) Then
                        where = CType(Me._clause.JoinConditions(ColumnNames.Empresa_epcpu), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_epcpu, Parameters.Empresa_epcpu, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaProcContabilProUAU")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Ano_epcpu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ano_epcpu) Then
                        where = CType(Me._clause.JoinConditions(ColumnNames.Ano_epcpu), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.Ano_epcpu, Parameters.Ano_epcpu, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaProcContabilProUAU")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property MesInicial_epcpu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.MesInicial_epcpu) Then
                        where = CType(Me._clause.JoinConditions(ColumnNames.MesInicial_epcpu), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.MesInicial_epcpu, Parameters.MesInicial_epcpu, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaProcContabilProUAU")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property MesFinal_epcpu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.MesFinal_epcpu) Then
                        where = CType(Me._clause.JoinConditions(ColumnNames.MesFinal_epcpu), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.MesFinal_epcpu, Parameters.MesFinal_epcpu, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaProcContabilProUAU")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_epcpu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_epcpu) Then
                        where = CType(Me._clause.JoinConditions(ColumnNames.DataCad_epcpu), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_epcpu, Parameters.DataCad_epcpu, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaProcContabilProUAU")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_epcpu() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_epcpu) Then
                        where = CType(Me._clause.JoinConditions(ColumnNames.UsrCad_epcpu), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_epcpu, Parameters.UsrCad_epcpu, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaProcContabilProUAU")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Status_hpcp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_hpcp) Then
                        where = CType(Me._clause.JoinConditions(ColumnNames.Status_hpcp), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.Status_hpcp, Parameters.Status_hpcp, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaProcContabilProUAU")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' Indexes the registered joins by alias. Each lookup wraps the stored JoinParameter in a new
    ''' JoinClause, and an unknown alias gives Nothing, so callers must check the result before
    ''' using it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    ' Because each lookup builds a new wrapper, JoinClause caches do not survive
                    ' between lookups, but the conditions live in the JoinParameter and persist.
                    return new JoinClause(CType(MyBase.Item(JoinedAlias), JoinParameter))
                Else
                    return nothing
                End If
            End Get
        End Property
    End Class

End Class
