''' <summary>
''' Base entity for the AprovEmpresa table, keyed by Empresa_ApEmp plus Num_ApEmp.
''' </summary>
Partial Public MustInherit Class _AprovEmpresa
    Inherits SqlClientEntity

    ''' <summary>
    ''' One slot per column, which every typed property passes to GetField together with the
    ''' column's name; the slots start empty.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert and delete commands
    ''' and each where filter use for the table they address.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "AprovEmpresa"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The overload taking an AprovEmpresaInfo is the one that copies
    ''' values into the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' A filter builder bound to one entity. Its properties cache one WhereParameter per column,
    ''' while TearOff creates a fresh one on every read. Either way, each parameter created is also
    ''' registered on the entity's Query, so reading a property is what adds the filter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Every property read builds a new WhereParameter with the Equal operand and adds it to
        ''' the owner's query under the owner's QuerySource. Nothing is cached here, so reading the
        ''' same property twice adds two filters on that column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The returned object is the same one just added to the query, so changes made to it
            ''' afterwards are seen by the query.
            ''' </summary>
            Public ReadOnly Property Empresa_ApEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ApEmp, Parameters.Empresa_ApEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_ApEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ApEmp, Parameters.Tipo_ApEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ControlarSeq_ApEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ControlarSeq_ApEmp, Parameters.ControlarSeq_ApEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ApEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ApEmp, Parameters.UsrAlt_ApEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ApEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_ApEmp, Parameters.DataAlt_ApEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_ApEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ApEmp, Parameters.Anexos_ApEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEstruturaAprovacao_ApEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEstruturaAprovacao_ApEmp, Parameters.NumEstruturaAprovacao_ApEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Num_ApEmp is only one of the two key columns, so filtering on it alone can match
            ''' rows under several Empresa_ApEmp values.
            ''' </summary>
            Public ReadOnly Property Num_ApEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ApEmp, Parameters.Num_ApEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ApEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ApEmp, Parameters.Obra_ApEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GerarProcUltAprovacao_ApEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.GerarProcUltAprovacao_ApEmp, Parameters.GerarProcUltAprovacao_ApEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read takes a new parameter from TearOff, which adds it to the query, and
        ''' caches it. Later reads return that same one, so these properties add only one filter per
        ''' column. A second filter on the same column needs TearOff directly.
        ''' </summary>
        Public ReadOnly Property Empresa_ApEmp() As WhereParameter
            Get
                If _Empresa_ApEmp_W Is Nothing Then
                    _Empresa_ApEmp_W = TearOff.Empresa_ApEmp
                End If
                Return _Empresa_ApEmp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_ApEmp() As WhereParameter
            Get
                If _Tipo_ApEmp_W Is Nothing Then
                    _Tipo_ApEmp_W = TearOff.Tipo_ApEmp
                End If
                Return _Tipo_ApEmp_W
            End Get
        End Property

        Public ReadOnly Property ControlarSeq_ApEmp() As WhereParameter
            Get
                If _ControlarSeq_ApEmp_W Is Nothing Then
                    _ControlarSeq_ApEmp_W = TearOff.ControlarSeq_ApEmp
                End If
                Return _ControlarSeq_ApEmp_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ApEmp() As WhereParameter
            Get
                If _UsrAlt_ApEmp_W Is Nothing Then
                    _UsrAlt_ApEmp_W = TearOff.UsrAlt_ApEmp
                End If
                Return _UsrAlt_ApEmp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ApEmp() As WhereParameter
            Get
                If _DataAlt_ApEmp_W Is Nothing Then
                    _DataAlt_ApEmp_W = TearOff.DataAlt_ApEmp
                End If
                Return _DataAlt_ApEmp_W
            End Get
        End Property

        Public ReadOnly Property Anexos_ApEmp() As WhereParameter
            Get
                If _Anexos_ApEmp_W Is Nothing Then
                    _Anexos_ApEmp_W = TearOff.Anexos_ApEmp
                End If
                Return _Anexos_ApEmp_W
            End Get
        End Property

        Public ReadOnly Property NumEstruturaAprovacao_ApEmp() As WhereParameter
            Get
                If _NumEstruturaAprovacao_ApEmp_W Is Nothing Then
                    _NumEstruturaAprovacao_ApEmp_W = TearOff.NumEstruturaAprovacao_ApEmp
                End If
                Return _NumEstruturaAprovacao_ApEmp_W
            End Get
        End Property

        Public ReadOnly Property Num_ApEmp() As WhereParameter
            Get
                If _Num_ApEmp_W Is Nothing Then
                    _Num_ApEmp_W = TearOff.Num_ApEmp
                End If
                Return _Num_ApEmp_W
            End Get
        End Property

        Public ReadOnly Property Obra_ApEmp() As WhereParameter
            Get
                If _Obra_ApEmp_W Is Nothing Then
                    _Obra_ApEmp_W = TearOff.Obra_ApEmp
                End If
                Return _Obra_ApEmp_W
            End Get
        End Property

        Public ReadOnly Property GerarProcUltAprovacao_ApEmp() As WhereParameter
            Get
                If _GerarProcUltAprovacao_ApEmp_W Is Nothing Then
                    _GerarProcUltAprovacao_ApEmp_W = TearOff.GerarProcUltAprovacao_ApEmp
                End If
                Return _GerarProcUltAprovacao_ApEmp_W
            End Get
        End Property

        ''' <summary>
        ''' Caches for the properties above. They are Nothing until first read, and again after
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_ApEmp_W As WhereParameter = Nothing
        Private _Tipo_ApEmp_W As WhereParameter = Nothing
        Private _ControlarSeq_ApEmp_W As WhereParameter = Nothing
        Private _UsrAlt_ApEmp_W As WhereParameter = Nothing
        Private _DataAlt_ApEmp_W As WhereParameter = Nothing
        Private _Anexos_ApEmp_W As WhereParameter = Nothing
        Private _NumEstruturaAprovacao_ApEmp_W As WhereParameter = Nothing
        Private _Num_ApEmp_W As WhereParameter = Nothing
        Private _Obra_ApEmp_W As WhereParameter = Nothing
        Private _GerarProcUltAprovacao_ApEmp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the query's filters together. Flushing alone would leave
        ''' cached parameters that are no longer in the query, and later reads would return them
        ''' without adding them again. Clearing alone would leave the old filters active.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Empresa_ApEmp_W = Nothing
            _Tipo_ApEmp_W = Nothing
            _ControlarSeq_ApEmp_W = Nothing
            _UsrAlt_ApEmp_W = Nothing
            _DataAlt_ApEmp_W = Nothing
            _Anexos_ApEmp_W = Nothing
            _NumEstruturaAprovacao_ApEmp_W = Nothing
            _Num_ApEmp_W = Nothing
            _Obra_ApEmp_W = Nothing
            _GerarProcUltAprovacao_ApEmp_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity whose Query and QuerySource TearOffWhereParameter reaches through
        ''' _clause._entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built on first read, one per WhereClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
        Private _entity As BusinessEntity
    End Class
#End Region

    ''' <summary>
    ''' Loads every row and column of the table with no filter; the result is whatever LoadFromSql
    ''' returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' The key values are bound through named parameters and are not written into the SQL text.
    ''' CriaDeclaracaoParametros builds a prefix from the dictionary, and the SELECT with the
    ''' GetWherePrimaryKey condition is appended after it. The combined text is run with the same
    ''' dictionary.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ApEmp As Short, ByVal Num_ApEmp As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        ' The dictionary keys are parameter objects from Parameters and the values are the
        ' arguments. Empresa_ApEmp is added before Num_ApEmp, the same order GetPrimaryKeyFields
        ' lists.
        parameters.Add(_AprovEmpresa.Parameters.Empresa_ApEmp, Empresa_ApEmp)
        parameters.Add(_AprovEmpresa.Parameters.Num_ApEmp, Num_ApEmp)
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The table name is bracketed here, while LoadAll uses QuerySource bare.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As AprovEmpresaColumnNames = Nothing
    ''' <summary>
    ''' Builds the COM-visible column-name object on the first call and returns the same instance
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As AprovEmpresaColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New AprovEmpresaColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Typed properties read and write through GetField with this column's slot and name. Each .NET
    ''' type matches the SQL type its parameter declares: Short for SmallInt, Byte for TinyInt,
    ''' Boolean for Bit, String for VarChar, Integer for Int and DateTime for DateTime. To tell a
    ''' null column apart, use IsColumnNull or the matching s_ property.
    ''' </summary>
    Public Overridable Property Empresa_ApEmp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Empresa_ApEmp, ColumnNames.Empresa_ApEmp))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Empresa_ApEmp, ColumnNames.Empresa_ApEmp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Tipo_ApEmp, Anexos_ApEmp and GerarProcUltAprovacao_ApEmp are the Byte columns, declared
    ''' TinyInt in Parameters.
    ''' </summary>
    Public Overridable Property Tipo_ApEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Tipo_ApEmp, ColumnNames.Tipo_ApEmp))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Tipo_ApEmp, ColumnNames.Tipo_ApEmp), Value)
        End Set
    End Property

    Public Overridable Property ControlarSeq_ApEmp As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields._ControlarSeq_ApEmp, ColumnNames.ControlarSeq_ApEmp))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields._ControlarSeq_ApEmp, ColumnNames.ControlarSeq_ApEmp), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_ApEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrAlt_ApEmp, ColumnNames.UsrAlt_ApEmp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrAlt_ApEmp, ColumnNames.UsrAlt_ApEmp), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_ApEmp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataAlt_ApEmp, ColumnNames.DataAlt_ApEmp))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataAlt_ApEmp, ColumnNames.DataAlt_ApEmp), Value)
        End Set
    End Property

    Public Overridable Property Anexos_ApEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Anexos_ApEmp, ColumnNames.Anexos_ApEmp))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Anexos_ApEmp, ColumnNames.Anexos_ApEmp), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumEstruturaAprovacao_ApEmp is also offered as a join condition by JoinClause, alongside the
    ''' two key columns.
    ''' </summary>
    Public Overridable Property NumEstruturaAprovacao_ApEmp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumEstruturaAprovacao_ApEmp, ColumnNames.NumEstruturaAprovacao_ApEmp))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumEstruturaAprovacao_ApEmp, ColumnNames.NumEstruturaAprovacao_ApEmp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Num_ApEmp is the second half of the primary key, after Empresa_ApEmp.
    ''' </summary>
    Public Overridable Property Num_ApEmp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Num_ApEmp, ColumnNames.Num_ApEmp))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Num_ApEmp, ColumnNames.Num_ApEmp), Value)
        End Set
    End Property

    Public Overridable Property Obra_ApEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Obra_ApEmp, ColumnNames.Obra_ApEmp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Obra_ApEmp, ColumnNames.Obra_ApEmp), Value)
        End Set
    End Property

    Public Overridable Property GerarProcUltAprovacao_ApEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._GerarProcUltAprovacao_ApEmp, ColumnNames.GerarProcUltAprovacao_ApEmp))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._GerarProcUltAprovacao_ApEmp, ColumnNames.GerarProcUltAprovacao_ApEmp), Value)
        End Set
    End Property

    ''' <summary>
    ''' A string view of the column. Reading gives String.Empty for a null column and otherwise the
    ''' value converted by GetShortAsString. Writing String.Empty sets the column null; any other
    ''' text goes through SetShortAsString and is stored through Empresa_ApEmp.
    ''' </summary>
    Public Overridable Property s_Empresa_ApEmp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_ApEmp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Empresa_ApEmp, ColumnNames.Empresa_ApEmp))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also sets the column null.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_ApEmp)
            Else
                Me.Empresa_ApEmp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_Empresa_ApEmp, through the Byte conversions.
    ''' </summary>
    Public Overridable Property s_Tipo_ApEmp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_ApEmp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._Tipo_ApEmp, ColumnNames.Tipo_ApEmp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_ApEmp)
            Else
                Me.Tipo_ApEmp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading gives String.Empty for null and otherwise the text GetBooleanAsString makes of the
    ''' Bit value. Writing any non-empty text goes through SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_ControlarSeq_ApEmp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ControlarSeq_ApEmp) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields._ControlarSeq_ApEmp, ColumnNames.ControlarSeq_ApEmp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ControlarSeq_ApEmp)
            Else
                Me.ControlarSeq_ApEmp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this VarChar column, an empty string is never stored as a value. Writing "" makes the
    ''' column null, and reading a null returns "", so through this property the two states look the
    ''' same.
    ''' </summary>
    Public Overridable Property s_UsrAlt_ApEmp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_ApEmp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrAlt_ApEmp, ColumnNames.UsrAlt_ApEmp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_ApEmp)
            Else
                Me.UsrAlt_ApEmp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both directions use the base's DateTimeAsString helpers, and the empty-string rule is the
    ''' same as for the other s_ properties.
    ''' </summary>
    Public Overridable Property s_DataAlt_ApEmp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_ApEmp) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataAlt_ApEmp, ColumnNames.DataAlt_ApEmp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_ApEmp)
            Else
                Me.DataAlt_ApEmp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_ApEmp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_ApEmp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._Anexos_ApEmp, ColumnNames.Anexos_ApEmp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_ApEmp)
            Else
                Me.Anexos_ApEmp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumEstruturaAprovacao_ApEmp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumEstruturaAprovacao_ApEmp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumEstruturaAprovacao_ApEmp, ColumnNames.NumEstruturaAprovacao_ApEmp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumEstruturaAprovacao_ApEmp)
            Else
                Me.NumEstruturaAprovacao_ApEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same rule applies to the key column Num_ApEmp: writing "" sets it null.
    ''' </summary>
    Public Overridable Property s_Num_ApEmp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_ApEmp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Num_ApEmp, ColumnNames.Num_ApEmp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_ApEmp)
            Else
                Me.Num_ApEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with s_UsrAlt_ApEmp, an empty Obra_ApEmp cannot be written as a value through this
    ''' property; it becomes null.
    ''' </summary>
    Public Overridable Property s_Obra_ApEmp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_ApEmp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Obra_ApEmp, ColumnNames.Obra_ApEmp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_ApEmp)
            Else
                Me.Obra_ApEmp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_GerarProcUltAprovacao_ApEmp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.GerarProcUltAprovacao_ApEmp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._GerarProcUltAprovacao_ApEmp, ColumnNames.GerarProcUltAprovacao_ApEmp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.GerarProcUltAprovacao_ApEmp)
            Else
                Me.GerarProcUltAprovacao_ApEmp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first read and bound to this entity, so every filter added through it goes to
    ''' this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter on every read, with the name "@" plus the
    ''' column name, the column's SQL type and size 0. Removing the "@" gives back the column name,
    ''' which GetInsertCommand and JoinClause.AddJoinCondition rely on.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_ApEmp As UAUADODB.Parameter
            Get
                ' SmallInt, matching the Short property and the Short argument of
                ' LoadByPrimaryKey.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ApEmp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_ApEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ApEmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ControlarSeq_ApEmp As UAUADODB.Parameter
            Get
                ' ControlarSeq_ApEmp is the only Bit column, and its property is Boolean.
                Return UAUADODBUtil.CriaADODBAParameter("@ControlarSeq_ApEmp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_ApEmp As UAUADODB.Parameter
            Get
                ' UsrAlt_ApEmp and Obra_ApEmp are the two VarChar parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ApEmp", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_ApEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_ApEmp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_ApEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ApEmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEstruturaAprovacao_ApEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEstruturaAprovacao_ApEmp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int, matching the Integer property Num_ApEmp and the Integer argument of
        ''' LoadByPrimaryKey.
        ''' </summary>
        Public Shared ReadOnly Property Num_ApEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ApEmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ApEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_ApEmp", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GerarProcUltAprovacao_ApEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarProcUltAprovacao_ApEmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A COM-visible copy of ColumnNames, reached through ColumnNamesCOM. It has one property per
    ''' column, each returning the constant.
    ''' </summary>
    <ComClass()> _
    Public Class AprovEmpresaColumnNames

        Public ReadOnly Property Empresa_ApEmp As String
            Get
                Return ColumnNames.Empresa_ApEmp
            End Get
        End Property

        Public ReadOnly Property Tipo_ApEmp As String
            Get
                Return ColumnNames.Tipo_ApEmp
            End Get
        End Property

        Public ReadOnly Property ControlarSeq_ApEmp As String
            Get
                Return ColumnNames.ControlarSeq_ApEmp
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ApEmp As String
            Get
                Return ColumnNames.UsrAlt_ApEmp
            End Get
        End Property

        Public ReadOnly Property DataAlt_ApEmp As String
            Get
                Return ColumnNames.DataAlt_ApEmp
            End Get
        End Property

        Public ReadOnly Property Anexos_ApEmp As String
            Get
                Return ColumnNames.Anexos_ApEmp
            End Get
        End Property

        Public ReadOnly Property NumEstruturaAprovacao_ApEmp As String
            Get
                Return ColumnNames.NumEstruturaAprovacao_ApEmp
            End Get
        End Property

        Public ReadOnly Property Num_ApEmp As String
            Get
                Return ColumnNames.Num_ApEmp
            End Get
        End Property

        Public ReadOnly Property Obra_ApEmp As String
            Get
                Return ColumnNames.Obra_ApEmp
            End Get
        End Property

        Public ReadOnly Property GerarProcUltAprovacao_ApEmp As String
            Get
                Return ColumnNames.GerarProcUltAprovacao_ApEmp
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The literal column names of the table. _AprovEmpDepartamento.ColumnNames takes Empresa_ApEmp
    ''' and Tipo_ApEmp from here, so renaming either one changes that class too.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Empresa_ApEmp As String = "Empresa_ApEmp"
        Public Const Tipo_ApEmp As String = "Tipo_ApEmp"
        Public Const ControlarSeq_ApEmp As String = "ControlarSeq_ApEmp"
        Public Const UsrAlt_ApEmp As String = "UsrAlt_ApEmp"
        Public Const DataAlt_ApEmp As String = "DataAlt_ApEmp"
        Public Const Anexos_ApEmp As String = "Anexos_ApEmp"
        Public Const NumEstruturaAprovacao_ApEmp As String = "NumEstruturaAprovacao_ApEmp"
        Public Const Num_ApEmp As String = "Num_ApEmp"
        Public Const Obra_ApEmp As String = "Obra_ApEmp"
        Public Const GerarProcUltAprovacao_ApEmp As String = "GerarProcUltAprovacao_ApEmp"
    End Class

    ''' <summary>
    ''' Holds one Field reference per column for the typed properties. It is private and lives in
    ''' the fields member.
    ''' </summary>
    Private Class MyFields
        Public _Empresa_ApEmp As UAUADODB.Field
        Public _Tipo_ApEmp As UAUADODB.Field
        Public _ControlarSeq_ApEmp As UAUADODB.Field
        Public _UsrAlt_ApEmp As UAUADODB.Field
        Public _DataAlt_ApEmp As UAUADODB.Field
        Public _Anexos_ApEmp As UAUADODB.Field
        Public _NumEstruturaAprovacao_ApEmp As UAUADODB.Field
        Public _Num_ApEmp As UAUADODB.Field
        Public _Obra_ApEmp As UAUADODB.Field
        Public _GerarProcUltAprovacao_ApEmp As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds the column list and the value list in the same parameter loop, so both follow the
    ''' order of CreateParameters. The values are positional "?" markers, bound to the parameters by
    ''' that order. With the ten parameters, the text is INSERT INTO [AprovEmpresa]
    ''' ([Empresa_ApEmp],[Tipo_ApEmp],...,[GerarProcUltAprovacao_ApEmp]) VALUES
    ''' (?,?,?,?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' The "@" is stripped so that the parameter name becomes the column name; each entry
            ' ends in a comma.
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma of each list. It needs at least one
        ' parameter, since an empty builder would give a length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Appends the same ten parameters and lets GetSQLUpdate build the statement text from them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Appends only the two key parameters, Empresa_ApEmp first, matching the order of
    ''' GetPrimaryKeyFields. The text is the declaration from CriaDeclaracaoParametros followed by
    ''' the DELETE with the GetWherePrimaryKey condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_ApEmp)
        cmd.Parameters.Append(Parameters.Num_ApEmp)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order here fixes the column order of the INSERT and of the parameters GetUpdateCommand
    ''' passes on. A new column needs its parameter added here as well as its property.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_ApEmp)
        cmd.Parameters.Append(Parameters.Tipo_ApEmp)
        cmd.Parameters.Append(Parameters.ControlarSeq_ApEmp)
        cmd.Parameters.Append(Parameters.UsrAlt_ApEmp)
        cmd.Parameters.Append(Parameters.DataAlt_ApEmp)
        cmd.Parameters.Append(Parameters.Anexos_ApEmp)
        cmd.Parameters.Append(Parameters.NumEstruturaAprovacao_ApEmp)
        cmd.Parameters.Append(Parameters.Num_ApEmp)
        cmd.Parameters.Append(Parameters.Obra_ApEmp)
        cmd.Parameters.Append(Parameters.GerarProcUltAprovacao_ApEmp)
    End Sub

    ''' <summary>
    ''' The two key columns, in the same order in which LoadByPrimaryKey and GetDeleteCommand supply
    ''' their parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_ApEmp", "Num_ApEmp"}
    End Function

    ''' <summary>
    ''' Always starts a new row, with no lookup for a loaded row with the same key and no
    ''' validation, so adding the same key twice leaves two loaded rows. Each column copies the info
    ''' object's null state: a null column is set null, and any other is copied through its typed
    ''' property.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAprovEmpresaInfo As AprovEmpresaInfo)
        MyBase.AddNew()
        If objAprovEmpresaInfo.IsColumnNull(ColumnNames.Empresa_ApEmp) Then
            Me.SetColumnNull(ColumnNames.Empresa_ApEmp)
        Else
            Me.Empresa_ApEmp = objAprovEmpresaInfo.Empresa_ApEmp
        End If
        If objAprovEmpresaInfo.IsColumnNull(ColumnNames.Tipo_ApEmp) Then
            Me.SetColumnNull(ColumnNames.Tipo_ApEmp)
        Else
            Me.Tipo_ApEmp = objAprovEmpresaInfo.Tipo_ApEmp
        End If
        If objAprovEmpresaInfo.IsColumnNull(ColumnNames.ControlarSeq_ApEmp) Then
            Me.SetColumnNull(ColumnNames.ControlarSeq_ApEmp)
        Else
            Me.ControlarSeq_ApEmp = objAprovEmpresaInfo.ControlarSeq_ApEmp
        End If
        If objAprovEmpresaInfo.IsColumnNull(ColumnNames.UsrAlt_ApEmp) Then
            Me.SetColumnNull(ColumnNames.UsrAlt_ApEmp)
        Else
            Me.UsrAlt_ApEmp = objAprovEmpresaInfo.UsrAlt_ApEmp
        End If
        If objAprovEmpresaInfo.IsColumnNull(ColumnNames.DataAlt_ApEmp) Then
            Me.SetColumnNull(ColumnNames.DataAlt_ApEmp)
        Else
            Me.DataAlt_ApEmp = objAprovEmpresaInfo.DataAlt_ApEmp
        End If
        If objAprovEmpresaInfo.IsColumnNull(ColumnNames.Anexos_ApEmp) Then
            Me.SetColumnNull(ColumnNames.Anexos_ApEmp)
        Else
            Me.Anexos_ApEmp = objAprovEmpresaInfo.Anexos_ApEmp
        End If
        If objAprovEmpresaInfo.IsColumnNull(ColumnNames.NumEstruturaAprovacao_ApEmp) Then
            Me.SetColumnNull(ColumnNames.NumEstruturaAprovacao_ApEmp)
        Else
            Me.NumEstruturaAprovacao_ApEmp = objAprovEmpresaInfo.NumEstruturaAprovacao_ApEmp
        End If
        ' Key columns are copied the same way, so a key left null in the info object is also null
        ' in the new row.
        If objAprovEmpresaInfo.IsColumnNull(ColumnNames.Num_ApEmp) Then
            Me.SetColumnNull(ColumnNames.Num_ApEmp)
        Else
            Me.Num_ApEmp = objAprovEmpresaInfo.Num_ApEmp
        End If
        If objAprovEmpresaInfo.IsColumnNull(ColumnNames.Obra_ApEmp) Then
            Me.SetColumnNull(ColumnNames.Obra_ApEmp)
        Else
            Me.Obra_ApEmp = objAprovEmpresaInfo.Obra_ApEmp
        End If
        If objAprovEmpresaInfo.IsColumnNull(ColumnNames.GerarProcUltAprovacao_ApEmp) Then
            Me.SetColumnNull(ColumnNames.GerarProcUltAprovacao_ApEmp)
        Else
            Me.GerarProcUltAprovacao_ApEmp = objAprovEmpresaInfo.GerarProcUltAprovacao_ApEmp
        End If
    End Sub

    ''' <summary>
    ''' Forwards straight to the base, with no validation first and no value returned.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objAprovEmpresaInfo As AprovEmpresaInfo)
        MyBase.Insert(objAprovEmpresaInfo)
    End Sub

    ''' <summary>
    ''' Also forwards to the base without any check.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objAprovEmpresaInfo As AprovEmpresaInfo)
        MyBase.Alter(objAprovEmpresaInfo)
    End Sub

    ''' <summary>
    ''' Forwards to the base delete; no in-memory search or removal is done here.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objAprovEmpresaInfo As AprovEmpresaInfo)
        MyBase.Delete(objAprovEmpresaInfo)
    End Sub

    ''' <summary>
    ''' Returns a new info object on every call. With no rows, or with the cursor past the end, the
    ''' object comes back with nothing set. Otherwise each non-null column of the current row is
    ''' copied and each null one is left unset, mirroring how AddNew reads null state.
    ''' </summary>
    Public Function GetInfoData() As AprovEmpresaInfo
        Dim objAprovEmpresaInfo As AprovEmpresaInfo = New AprovEmpresaInfo
        ' OrElse stops at RowCount = 0, so EOF is read only when rows exist.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.Empresa_ApEmp) Then objAprovEmpresaInfo.Empresa_ApEmp = Me.Empresa_ApEmp
            If Not Me.IsColumnNull(ColumnNames.Tipo_ApEmp) Then objAprovEmpresaInfo.Tipo_ApEmp = Me.Tipo_ApEmp
            If Not Me.IsColumnNull(ColumnNames.ControlarSeq_ApEmp) Then objAprovEmpresaInfo.ControlarSeq_ApEmp = Me.ControlarSeq_ApEmp
            If Not Me.IsColumnNull(ColumnNames.UsrAlt_ApEmp) Then objAprovEmpresaInfo.UsrAlt_ApEmp = Me.UsrAlt_ApEmp
            If Not Me.IsColumnNull(ColumnNames.DataAlt_ApEmp) Then objAprovEmpresaInfo.DataAlt_ApEmp = Me.DataAlt_ApEmp
            If Not Me.IsColumnNull(ColumnNames.Anexos_ApEmp) Then objAprovEmpresaInfo.Anexos_ApEmp = Me.Anexos_ApEmp
            If Not Me.IsColumnNull(ColumnNames.NumEstruturaAprovacao_ApEmp) Then objAprovEmpresaInfo.NumEstruturaAprovacao_ApEmp = Me.NumEstruturaAprovacao_ApEmp
            If Not Me.IsColumnNull(ColumnNames.Num_ApEmp) Then objAprovEmpresaInfo.Num_ApEmp = Me.Num_ApEmp
            If Not Me.IsColumnNull(ColumnNames.Obra_ApEmp) Then objAprovEmpresaInfo.Obra_ApEmp = Me.Obra_ApEmp
            If Not Me.IsColumnNull(ColumnNames.GerarProcUltAprovacao_ApEmp) Then objAprovEmpresaInfo.GerarProcUltAprovacao_ApEmp = Me.GerarProcUltAprovacao_ApEmp
        End If
        Return objAprovEmpresaInfo
    End Function

End Class
