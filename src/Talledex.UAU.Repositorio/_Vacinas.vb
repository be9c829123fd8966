''' <summary>
''' Base entity for the Vacinas table, keyed by Num_Vac plus CodPes_Vac.
''' </summary>
Public MustInherit Class _Vacinas
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed property passes its own slot and the
    ''' column name to MyBase.GetField, so all getters and setters on this entity share this one
    ''' holder.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until the Where property first reads it. From then on, that single clause and
    ''' its cached parameters are reused for the life of the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource is the table name. LoadAll, LoadByPrimaryKey, the insert and delete command
        ' texts, and every where parameter registered through AddWhereParemeter read it. Changing
        ' it here redirects all of them at once.
        Me.QuerySource = "Vacinas"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The VacinasInfo overload below calls the same MyBase.AddNew
    ''' before it copies any column values.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Exposes one WhereParameter per column for the owning entity. A read of a property here
    ''' registers that column's equality condition on the entity's Query only the first time, then
    ''' caches it. WhereClauseReset clears the caches and the query's parameters together.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, each read of a property here builds a new
        ''' WhereParameter and calls AddWhereParemeter again. Reading Num_Vac twice through TearOff
        ''' therefore registers two parameters for the same column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                ' The parent clause is kept so the properties can reach its private _entity field.
                ' That field is the entity whose Query receives the parameters and whose
                ' QuerySource names the table.
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumTVac_Vac() As WhereParameter
                Get
                    ' The parameter is built from the column-name constant, the matching
                    ' Parameters definition and the Equal operand. It is registered under the
                    ' entity's QuerySource, and the same reference passed to AddWhereParemeter is
                    ' returned.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTVac_Vac, Parameters.NumTVac_Vac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Posto_Vac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Posto_Vac, Parameters.Posto_Vac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVacina_Vac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVacina_Vac, Parameters.DataVacina_Vac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PostoReforco_Vac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PostoReforco_Vac, Parameters.PostoReforco_Vac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataReforco_Vac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataReforco_Vac, Parameters.DataReforco_Vac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Vac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Vac, Parameters.UsrCad_Vac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Vac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Vac, Parameters.DataCad_Vac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Vac() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Vac, Parameters.Anexos_Vac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Vac() As WhereParameter
                Get
                    ' Num_Vac is one of the two primary-key columns listed by GetPrimaryKeyFields.
                    ' Filtering on it alone can still match several rows, one for each CodPes_Vac.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Vac, Parameters.Num_Vac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_Vac() As WhereParameter
                Get
                    ' CodPes_Vac is the second primary-key column. A single row is identified only
                    ' when both this and Num_Vac are filtered.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_Vac, Parameters.CodPes_Vac, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Assigned only by the constructor. All ten properties dereference it, so a
            ''' TearOffWhereParameter built with Nothing fails on the first property read.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' On the first read, TearOff builds and registers the parameter, and the result is cached.
        ''' Later reads return the cached parameter without registering again. For example, reading
        ''' Where.NumTVac_Vac twice adds one condition, not two.
        ''' </summary>
        Public ReadOnly Property NumTVac_Vac() As WhereParameter
            Get
                If _NumTVac_Vac_W Is Nothing Then
                    _NumTVac_Vac_W = TearOff.NumTVac_Vac
                End If
                Return _NumTVac_Vac_W
            End Get
        End Property

        Public ReadOnly Property Posto_Vac() As WhereParameter
            Get
                If _Posto_Vac_W Is Nothing Then
                    _Posto_Vac_W = TearOff.Posto_Vac
                End If
                Return _Posto_Vac_W
            End Get
        End Property

        Public ReadOnly Property DataVacina_Vac() As WhereParameter
            Get
                If _DataVacina_Vac_W Is Nothing Then
                    _DataVacina_Vac_W = TearOff.DataVacina_Vac
                End If
                Return _DataVacina_Vac_W
            End Get
        End Property

        Public ReadOnly Property PostoReforco_Vac() As WhereParameter
            Get
                If _PostoReforco_Vac_W Is Nothing Then
                    _PostoReforco_Vac_W = TearOff.PostoReforco_Vac
                End If
                Return _PostoReforco_Vac_W
            End Get
        End Property

        Public ReadOnly Property DataReforco_Vac() As WhereParameter
            Get
                If _DataReforco_Vac_W Is Nothing Then
                    _DataReforco_Vac_W = TearOff.DataReforco_Vac
                End If
                Return _DataReforco_Vac_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Vac() As WhereParameter
            Get
                If _UsrCad_Vac_W Is Nothing Then
                    _UsrCad_Vac_W = TearOff.UsrCad_Vac
                End If
                Return _UsrCad_Vac_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Vac() As WhereParameter
            Get
                If _DataCad_Vac_W Is Nothing Then
                    _DataCad_Vac_W = TearOff.DataCad_Vac
                End If
                Return _DataCad_Vac_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Vac() As WhereParameter
            Get
                If _Anexos_Vac_W Is Nothing Then
                    _Anexos_Vac_W = TearOff.Anexos_Vac
                End If
                Return _Anexos_Vac_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern for the key column. Setting the returned parameter's value after
        ''' the first read works on the one instance already registered in the query.
        ''' </summary>
        Public ReadOnly Property Num_Vac() As WhereParameter
            Get
                If _Num_Vac_W Is Nothing Then
                    _Num_Vac_W = TearOff.Num_Vac
                End If
                Return _Num_Vac_W
            End Get
        End Property

        Public ReadOnly Property CodPes_Vac() As WhereParameter
            Get
                If _CodPes_Vac_W Is Nothing Then
                    _CodPes_Vac_W = TearOff.CodPes_Vac
                End If
                Return _CodPes_Vac_W
            End Get
        End Property

        ''' <summary>
        ''' These caches hold the parameters already registered for each column. Nothing means that
        ''' column has not been read through this clause since construction or the last
        ''' WhereClauseReset.
        ''' </summary>
        Private _NumTVac_Vac_W As WhereParameter = Nothing
        Private _Posto_Vac_W As WhereParameter = Nothing
        Private _DataVacina_Vac_W As WhereParameter = Nothing
        Private _PostoReforco_Vac_W As WhereParameter = Nothing
        Private _DataReforco_Vac_W As WhereParameter = Nothing
        Private _UsrCad_Vac_W As WhereParameter = Nothing
        Private _DataCad_Vac_W As WhereParameter = Nothing
        Private _Anexos_Vac_W As WhereParameter = Nothing
        Private _Num_Vac_W As WhereParameter = Nothing
        Private _CodPes_Vac_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing the caches without flushing would leave the old
        ''' conditions in the query. Flushing without clearing would make the next property read
        ''' return a cached, non-Nothing parameter without calling TearOff, so that condition would
        ''' never be registered again.
        ''' </summary>
        Public Sub WhereClauseReset()
            _NumTVac_Vac_W = Nothing
            _Posto_Vac_W = Nothing
            _DataVacina_Vac_W = Nothing
            _PostoReforco_Vac_W = Nothing
            _DataReforco_Vac_W = Nothing
            _UsrCad_Vac_W = Nothing
            _DataCad_Vac_W = Nothing
            _Anexos_Vac_W = Nothing
            _Num_Vac_W = Nothing
            _CodPes_Vac_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity is the owner whose Query collects the parameters. The Where property passes
        ''' Me, so each entity gets its own clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on the first read and then shared. That single TearOffWhereParameter instance
        ''' serves every cached property and every direct TearOff caller of this clause.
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
    ''' Builds a plain SELECT * over QuerySource with no parameters or WHERE. It returns whatever
    ''' Boolean LoadFromSql reports. The table name is not bracketed here, unlike in
    ''' LoadByPrimaryKey.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Maps each key's ADODB parameter definition to its value. For example, Num_Vac 5 and
    ''' CodPes_Vac 12 give two entries, one per parameter. The parameter declaration text comes
    ''' first, then the SELECT whose WHERE text comes from GetWherePrimaryKey. The same dictionary
    ''' goes to LoadFromSql with that text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_Vac As Integer, ByVal CodPes_Vac As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_Vacinas.Parameters.Num_Vac, Num_Vac)
        parameters.Add(_Vacinas.Parameters.CodPes_Vac, CodPes_Vac)
        ' The declaration text must start the batch so the parameter names used in the WHERE part
        ' are already declared when the SELECT runs.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and returned on every later call, so callers
    ''' share one instance.
    ''' </summary>
    Private _columnNamesCOM As VacinasColumnNames = Nothing
    Public Function ColumnNamesCOM() As VacinasColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New VacinasColumnNames
        Return _columnNamesCOM
    End Function

    Public Overridable Property NumTVac_Vac As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._NumTVac_Vac, ColumnNames.NumTVac_Vac))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._NumTVac_Vac, ColumnNames.NumTVac_Vac), Value)
        End Set
    End Property

    Public Overridable Property Posto_Vac As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Posto_Vac, ColumnNames.Posto_Vac))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Posto_Vac, ColumnNames.Posto_Vac), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime matches the DateTime parameter type. Conversion to and from the column is left to
    ''' the base GetDateTime and SetDateTime.
    ''' </summary>
    Public Overridable Property DataVacina_Vac As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataVacina_Vac, ColumnNames.DataVacina_Vac))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataVacina_Vac, ColumnNames.DataVacina_Vac), Value)
        End Set
    End Property

    Public Overridable Property PostoReforco_Vac As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._PostoReforco_Vac, ColumnNames.PostoReforco_Vac))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._PostoReforco_Vac, ColumnNames.PostoReforco_Vac), Value)
        End Set
    End Property

    Public Overridable Property DataReforco_Vac As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataReforco_Vac, ColumnNames.DataReforco_Vac))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataReforco_Vac, ColumnNames.DataReforco_Vac), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_Vac As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._UsrCad_Vac, ColumnNames.UsrCad_Vac))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._UsrCad_Vac, ColumnNames.UsrCad_Vac), Value)
        End Set
    End Property

    Public Overridable Property DataCad_Vac As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._DataCad_Vac, ColumnNames.DataCad_Vac))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._DataCad_Vac, ColumnNames.DataCad_Vac), Value)
        End Set
    End Property

    Public Overridable Property Anexos_Vac As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Anexos_Vac, ColumnNames.Anexos_Vac))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Anexos_Vac, ColumnNames.Anexos_Vac), Value)
        End Set
    End Property

    ''' <summary>
    ''' Num_Vac and CodPes_Vac are Integer to match the Int parameters, and together they form the
    ''' primary key used by LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Public Overridable Property Num_Vac As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Num_Vac, ColumnNames.Num_Vac))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Num_Vac, ColumnNames.Num_Vac), Value)
        End Set
    End Property

    Public Overridable Property CodPes_Vac As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._CodPes_Vac, ColumnNames.CodPes_Vac))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._CodPes_Vac, ColumnNames.CodPes_Vac), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps a null column to String.Empty on read instead of reading the field. On write, an empty
    ''' string, or Nothing (which VB's string = treats as empty), marks the column null. Any other
    ''' text is converted by SetShortAsString and assigned through the typed NumTVac_Vac setter, so
    ''' both write paths end in the same field.
    ''' </summary>
    Public Overridable Property s_NumTVac_Vac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumTVac_Vac) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._NumTVac_Vac, ColumnNames.NumTVac_Vac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumTVac_Vac)
            Else
                Me.NumTVac_Vac = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because empty text becomes null on write and null reads back as empty, an empty Posto_Vac
    ''' and a null one are indistinguishable through this property. To store an actual empty string,
    ''' you must use the typed Posto_Vac setter.
    ''' </summary>
    Public Overridable Property s_Posto_Vac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Posto_Vac) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Posto_Vac, ColumnNames.Posto_Vac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Posto_Vac)
            Else
                Me.Posto_Vac = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text format of the date is whatever GetDateTimeAsString produces and SetDateTimeAsString
    ''' accepts. Only the empty-string case is decided here, and it maps to null.
    ''' </summary>
    Public Overridable Property s_DataVacina_Vac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataVacina_Vac) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataVacina_Vac, ColumnNames.DataVacina_Vac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataVacina_Vac)
            Else
                Me.DataVacina_Vac = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PostoReforco_Vac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PostoReforco_Vac) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._PostoReforco_Vac, ColumnNames.PostoReforco_Vac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PostoReforco_Vac)
            Else
                Me.PostoReforco_Vac = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataReforco_Vac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataReforco_Vac) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataReforco_Vac, ColumnNames.DataReforco_Vac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataReforco_Vac)
            Else
                Me.DataReforco_Vac = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_Vac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_Vac) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._UsrCad_Vac, ColumnNames.UsrCad_Vac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_Vac)
            Else
                Me.UsrCad_Vac = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_Vac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_Vac) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields._DataCad_Vac, ColumnNames.DataCad_Vac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_Vac)
            Else
                Me.DataCad_Vac = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text goes through SetByteAsString and then the Byte-typed Anexos_Vac setter.
    ''' </summary>
    Public Overridable Property s_Anexos_Vac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_Vac) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._Anexos_Vac, ColumnNames.Anexos_Vac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_Vac)
            Else
                Me.Anexos_Vac = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Emptying this string nulls a primary-key column, which GetWherePrimaryKey and the delete
    ''' command then bind as part of the row's key.
    ''' </summary>
    Public Overridable Property s_Num_Vac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_Vac) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Num_Vac, ColumnNames.Num_Vac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_Vac)
            Else
                Me.Num_Vac = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPes_Vac As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodPes_Vac) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._CodPes_Vac, ColumnNames.CodPes_Vac))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodPes_Vac)
            Else
                Me.CodPes_Vac = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created with Me on the first read and then kept. Cached where parameters therefore survive
    ''' between queries until Where.WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read rather than caching a parameter. The
    ''' name is the column name prefixed with "@", and GetInsertCommand strips that "@" to recover
    ''' the column list. Every size argument is 0.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property NumTVac_Vac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumTVac_Vac", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Posto_Vac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Posto_Vac", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataVacina_Vac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataVacina_Vac", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PostoReforco_Vac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PostoReforco_Vac", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataReforco_Vac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataReforco_Vac", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Vac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Vac", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Vac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Vac", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Vac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Vac", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_Vac As UAUADODB.Parameter
            Get
                ' Int here and for CodPes_Vac matches the Integer key properties and the values
                ' LoadByPrimaryKey adds to its dictionary.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Vac", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_Vac As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_Vac", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Returns the ColumnNames constants through instance properties that a COM client can call.
    ''' ColumnNames itself is marked ComVisible(False) and holds only Const members.
    ''' </summary>
    <ComClass()> _
    Public Class VacinasColumnNames

        Public ReadOnly Property NumTVac_Vac As String
            Get
                Return ColumnNames.NumTVac_Vac
            End Get
        End Property

        Public ReadOnly Property Posto_Vac As String
            Get
                Return ColumnNames.Posto_Vac
            End Get
        End Property

        Public ReadOnly Property DataVacina_Vac As String
            Get
                Return ColumnNames.DataVacina_Vac
            End Get
        End Property

        Public ReadOnly Property PostoReforco_Vac As String
            Get
                Return ColumnNames.PostoReforco_Vac
            End Get
        End Property

        Public ReadOnly Property DataReforco_Vac As String
            Get
                Return ColumnNames.DataReforco_Vac
            End Get
        End Property

        Public ReadOnly Property UsrCad_Vac As String
            Get
                Return ColumnNames.UsrCad_Vac
            End Get
        End Property

        Public ReadOnly Property DataCad_Vac As String
            Get
                Return ColumnNames.DataCad_Vac
            End Get
        End Property

        Public ReadOnly Property Anexos_Vac As String
            Get
                Return ColumnNames.Anexos_Vac
            End Get
        End Property

        Public ReadOnly Property Num_Vac As String
            Get
                Return ColumnNames.Num_Vac
            End Get
        End Property

        Public ReadOnly Property CodPes_Vac As String
            Get
                Return ColumnNames.CodPes_Vac
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants key GetField, IsColumnNull, SetColumnNull and WhereParameter. Each must
    ''' equal the matching Parameters name without its "@", because GetInsertCommand builds the
    ''' INSERT column list from those parameter names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const NumTVac_Vac As String = "NumTVac_Vac"
        Public Const Posto_Vac As String = "Posto_Vac"
        Public Const DataVacina_Vac As String = "DataVacina_Vac"
        Public Const PostoReforco_Vac As String = "PostoReforco_Vac"
        Public Const DataReforco_Vac As String = "DataReforco_Vac"
        Public Const UsrCad_Vac As String = "UsrCad_Vac"
        Public Const DataCad_Vac As String = "DataCad_Vac"
        Public Const Anexos_Vac As String = "Anexos_Vac"
        Public Const Num_Vac As String = "Num_Vac"
        Public Const CodPes_Vac As String = "CodPes_Vac"
    End Class

    ''' <summary>
    ''' One Field slot per column, used only as the first argument to GetField by the typed
    ''' properties.
    ''' </summary>
    Private Class MyFields
        Public _NumTVac_Vac As UAUADODB.Field
        Public _Posto_Vac As UAUADODB.Field
        Public _DataVacina_Vac As UAUADODB.Field
        Public _PostoReforco_Vac As UAUADODB.Field
        Public _DataReforco_Vac As UAUADODB.Field
        Public _UsrCad_Vac As UAUADODB.Field
        Public _DataCad_Vac As UAUADODB.Field
        Public _Anexos_Vac As UAUADODB.Field
        Public _Num_Vac As UAUADODB.Field
        Public _CodPes_Vac As UAUADODB.Field
    End Class

    ''' <summary>
    ''' For each of the ten parameters, this appends "[name]," with every "@" removed and one "?,"
    ''' placeholder. ToString(0, Length - 1) drops the trailing comma, giving "INSERT INTO [Vacinas]
    ''' ([NumTVac_Vac],...,[CodPes_Vac]) VALUES (?,?,?,?,?,?,?,?,?,?)". The placeholders are
    ''' positional, so the CreateParameters order is the column order. With no parameters, Length -
    ''' 1 would be -1 and ToString would throw.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same ten parameters, in the same order, as the insert command, including both key
    ''' columns. The UPDATE text itself comes from the base GetSQLUpdate, which receives the filled
    ''' parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Appends only the two key parameters, in the same Num_Vac then CodPes_Vac order as
    ''' GetPrimaryKeyFields. The declaration text for them is written first, then the DELETE
    ''' filtered by GetWherePrimaryKey, so no other column affects which row is removed.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_Vac)
        cmd.Parameters.Append(Parameters.CodPes_Vac)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Sets the parameter order for both insert and update. Because insert binds by position,
    ''' moving a line here changes which value lands in which column. The two key parameters come
    ''' last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumTVac_Vac)
        cmd.Parameters.Append(Parameters.Posto_Vac)
        cmd.Parameters.Append(Parameters.DataVacina_Vac)
        cmd.Parameters.Append(Parameters.PostoReforco_Vac)
        cmd.Parameters.Append(Parameters.DataReforco_Vac)
        cmd.Parameters.Append(Parameters.UsrCad_Vac)
        cmd.Parameters.Append(Parameters.DataCad_Vac)
        cmd.Parameters.Append(Parameters.Anexos_Vac)
        cmd.Parameters.Append(Parameters.Num_Vac)
        cmd.Parameters.Append(Parameters.CodPes_Vac)
    End Sub

    ''' <summary>
    ''' The literals must equal the Num_Vac and CodPes_Vac constants in ColumnNames. The same
    ''' two-column order is used in LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_Vac", "CodPes_Vac"}
    End Function

    ''' <summary>
    ''' Starts a new row through the base, then copies all ten columns, including the key, from the
    ''' info object. Each column the info object reports as null is set null here instead of copying
    ''' its typed value. A null in the source therefore stays null rather than becoming whatever the
    ''' typed getter returns.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVacinasInfo As VacinasInfo)
        MyBase.AddNew()
        If objVacinasInfo.IsColumnNull(ColumnNames.NumTVac_Vac) Then
            Me.SetColumnNull(ColumnNames.NumTVac_Vac)
        Else
            Me.NumTVac_Vac = objVacinasInfo.NumTVac_Vac
        End If
        If objVacinasInfo.IsColumnNull(ColumnNames.Posto_Vac) Then
            Me.SetColumnNull(ColumnNames.Posto_Vac)
        Else
            Me.Posto_Vac = objVacinasInfo.Posto_Vac
        End If
        If objVacinasInfo.IsColumnNull(ColumnNames.DataVacina_Vac) Then
            Me.SetColumnNull(ColumnNames.DataVacina_Vac)
        Else
            Me.DataVacina_Vac = objVacinasInfo.DataVacina_Vac
        End If
        If objVacinasInfo.IsColumnNull(ColumnNames.PostoReforco_Vac) Then
            Me.SetColumnNull(ColumnNames.PostoReforco_Vac)
        Else
            Me.PostoReforco_Vac = objVacinasInfo.PostoReforco_Vac
        End If
        If objVacinasInfo.IsColumnNull(ColumnNames.DataReforco_Vac) Then
            Me.SetColumnNull(ColumnNames.DataReforco_Vac)
        Else
            Me.DataReforco_Vac = objVacinasInfo.DataReforco_Vac
        End If
        If objVacinasInfo.IsColumnNull(ColumnNames.UsrCad_Vac) Then
            Me.SetColumnNull(ColumnNames.UsrCad_Vac)
        Else
            Me.UsrCad_Vac = objVacinasInfo.UsrCad_Vac
        End If
        If objVacinasInfo.IsColumnNull(ColumnNames.DataCad_Vac) Then
            Me.SetColumnNull(ColumnNames.DataCad_Vac)
        Else
            Me.DataCad_Vac = objVacinasInfo.DataCad_Vac
        End If
        If objVacinasInfo.IsColumnNull(ColumnNames.Anexos_Vac) Then
            Me.SetColumnNull(ColumnNames.Anexos_Vac)
        Else
            Me.Anexos_Vac = objVacinasInfo.Anexos_Vac
        End If
        If objVacinasInfo.IsColumnNull(ColumnNames.Num_Vac) Then
            Me.SetColumnNull(ColumnNames.Num_Vac)
        Else
            Me.Num_Vac = objVacinasInfo.Num_Vac
        End If
        If objVacinasInfo.IsColumnNull(ColumnNames.CodPes_Vac) Then
            Me.SetColumnNull(ColumnNames.CodPes_Vac)
        Else
            Me.CodPes_Vac = objVacinasInfo.CodPes_Vac
        End If
    End Sub

    ''' <summary>
    ''' These three overloads only narrow the base Insert, Alter and Delete to VacinasInfo. All the
    ''' work happens in the base methods.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objVacinasInfo As VacinasInfo)
        MyBase.Insert(objVacinasInfo)
    End Sub

    Public Overloads Sub Alter(ByVal objVacinasInfo As VacinasInfo)
        MyBase.Alter(objVacinasInfo)
    End Sub

    Public Overloads Sub Delete(ByVal objVacinasInfo As VacinasInfo)
        MyBase.Delete(objVacinasInfo)
    End Sub

    ''' <summary>
    ''' Always returns a new VacinasInfo and never Nothing. When there are no rows or the cursor is
    ''' at EOF, none of its columns are assigned. Otherwise, each non-null column of the current row
    ''' is copied, and null columns are left untouched in the info object, mirroring the null
    ''' handling in the AddNew overload.
    ''' </summary>
    Public Function GetInfoData() As VacinasInfo
        Dim objVacinasInfo As VacinasInfo = New VacinasInfo
        ' OrElse checks RowCount = 0 first, so EOF is not consulted when the entity holds no rows.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.NumTVac_Vac) Then objVacinasInfo.NumTVac_Vac = Me.NumTVac_Vac
            If Not Me.IsColumnNull(ColumnNames.Posto_Vac) Then objVacinasInfo.Posto_Vac = Me.Posto_Vac
            If Not Me.IsColumnNull(ColumnNames.DataVacina_Vac) Then objVacinasInfo.DataVacina_Vac = Me.DataVacina_Vac
            If Not Me.IsColumnNull(ColumnNames.PostoReforco_Vac) Then objVacinasInfo.PostoReforco_Vac = Me.PostoReforco_Vac
            If Not Me.IsColumnNull(ColumnNames.DataReforco_Vac) Then objVacinasInfo.DataReforco_Vac = Me.DataReforco_Vac
            If Not Me.IsColumnNull(ColumnNames.UsrCad_Vac) Then objVacinasInfo.UsrCad_Vac = Me.UsrCad_Vac
            If Not Me.IsColumnNull(ColumnNames.DataCad_Vac) Then objVacinasInfo.DataCad_Vac = Me.DataCad_Vac
            If Not Me.IsColumnNull(ColumnNames.Anexos_Vac) Then objVacinasInfo.Anexos_Vac = Me.Anexos_Vac
            If Not Me.IsColumnNull(ColumnNames.Num_Vac) Then objVacinasInfo.Num_Vac = Me.Num_Vac
            If Not Me.IsColumnNull(ColumnNames.CodPes_Vac) Then objVacinasInfo.CodPes_Vac = Me.CodPes_Vac
        End If
        Return objVacinasInfo
    End Function

End Class
