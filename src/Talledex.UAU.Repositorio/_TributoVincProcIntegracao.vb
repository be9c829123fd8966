''' <summary>
''' Base entity for the TributoVincProcIntegracao table, keyed by Empresa_tvp plus NumTri_tvp plus TipoTri_tvp plus ObraProc_tvp plus NumProc_tvp plus NumParcProc_tvp.
''' </summary>
Public MustInherit Class _TributoVincProcIntegracao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed property read and write hands the
    ''' matching slot, together with the column name, to the base GetField. That is how a value
    ''' reaches the current row.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until the Where property is first read. From then on it holds the single
    ''' WhereClause bound to this entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource is the table name. LoadAll, LoadByPrimaryKey, the insert, update and delete
        ' commands and every where parameter all read it, so it is set here before any of them can
        ' run.
        Me.QuerySource = "TributoVincProcIntegracao"
    End Sub

    ''' <summary>
    ''' Only calls the base AddNew. The overload that takes a TributoVincProcIntegracaoInfo also
    ''' calls the base AddNew and then copies that object's values into the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the six key columns through the entity's Query. The outer
    ''' properties cache one parameter per column, while the TearOff properties create and register
    ''' a new parameter on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The back-reference to the clause is the only way a tear-off parameter reaches the
            ''' entity's Query and QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_tvp() As WhereParameter
                Get
                    ' Each read builds a new WhereParameter with the Equal operand, bound to the
                    ' column name and the @Empresa_tvp parameter, and registers it on the Query
                    ' under the table name. Reading this property twice therefore registers two
                    ' parameters. The other five tear-off properties follow the same pattern.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_tvp, Parameters.Empresa_tvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTri_tvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTri_tvp, Parameters.NumTri_tvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTri_tvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoTri_tvp, Parameters.TipoTri_tvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_tvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_tvp, Parameters.ObraProc_tvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_tvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_tvp, Parameters.NumProc_tvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcProc_tvp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcProc_tvp, Parameters.NumParcProc_tvp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        Public ReadOnly Property Empresa_tvp() As WhereParameter
            Get
                ' The first read goes through TearOff and so registers a parameter. Later reads
                ' return the same cached object without registering again, until WhereClauseReset
                ' clears the cache. The other five properties behave the same way.
                If _Empresa_tvp_W Is Nothing Then
                    _Empresa_tvp_W = TearOff.Empresa_tvp
                End If
                Return _Empresa_tvp_W
            End Get
        End Property

        Public ReadOnly Property NumTri_tvp() As WhereParameter
            Get
                If _NumTri_tvp_W Is Nothing Then
                    _NumTri_tvp_W = TearOff.NumTri_tvp
                End If
                Return _NumTri_tvp_W
            End Get
        End Property

        Public ReadOnly Property TipoTri_tvp() As WhereParameter
            Get
                If _TipoTri_tvp_W Is Nothing Then
                    _TipoTri_tvp_W = TearOff.TipoTri_tvp
                End If
                Return _TipoTri_tvp_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_tvp() As WhereParameter
            Get
                If _ObraProc_tvp_W Is Nothing Then
                    _ObraProc_tvp_W = TearOff.ObraProc_tvp
                End If
                Return _ObraProc_tvp_W
            End Get
        End Property

        Public ReadOnly Property NumProc_tvp() As WhereParameter
            Get
                If _NumProc_tvp_W Is Nothing Then
                    _NumProc_tvp_W = TearOff.NumProc_tvp
                End If
                Return _NumProc_tvp_W
            End Get
        End Property

        Public ReadOnly Property NumParcProc_tvp() As WhereParameter
            Get
                If _NumParcProc_tvp_W Is Nothing Then
                    _NumParcProc_tvp_W = TearOff.NumParcProc_tvp
                End If
                Return _NumParcProc_tvp_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches for the outer properties. Nothing means no parameter has been
        ''' registered through that property since creation or the last reset.
        ''' </summary>
        Private _Empresa_tvp_W As WhereParameter = Nothing
        Private _NumTri_tvp_W As WhereParameter = Nothing
        Private _TipoTri_tvp_W As WhereParameter = Nothing
        Private _ObraProc_tvp_W As WhereParameter = Nothing
        Private _NumProc_tvp_W As WhereParameter = Nothing
        Private _NumParcProc_tvp_W As WhereParameter = Nothing

        ''' <summary>
        ''' The caches and the Query's registered parameters are cleared together. Flushing alone
        ''' would leave cached objects that are no longer registered, so later reads would add no
        ''' filter. Clearing the caches alone would leave the old filters active in the Query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Empresa_tvp_W = Nothing
            _NumTri_tvp_W = Nothing
            _TipoTri_tvp_W = Nothing
            _ObraProc_tvp_W = Nothing
            _NumProc_tvp_W = Nothing
            _NumParcProc_tvp_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity is kept so that TearOff properties and WhereClauseReset can reach its Query
        ''' and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and then reused, so every tear-off parameter refers back to this
        ''' same clause.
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

    Public Function LoadAll() As Boolean
        ' Loads every row of the table with no filter and no parameters. The Boolean result is
        ' whatever the base LoadFromSql returns.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_tvp As Short, ByVal NumTri_tvp As Integer, ByVal TipoTri_tvp As Byte, ByVal ObraProc_tvp As String, ByVal NumProc_tvp As Integer, ByVal NumParcProc_tvp As Short) As Boolean
        ' Keys are the Parameter objects from the Parameters class and values are the arguments.
        ' They are added in the same order as GetPrimaryKeyFields. For example,
        ' LoadByPrimaryKey(1, 10, 2, "OB1", 5, 1) puts 1 under @Empresa_tvp and 1 under
        ' @NumParcProc_tvp.
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_TributoVincProcIntegracao.Parameters.Empresa_tvp, Empresa_tvp)
        parameters.Add(_TributoVincProcIntegracao.Parameters.NumTri_tvp, NumTri_tvp)
        parameters.Add(_TributoVincProcIntegracao.Parameters.TipoTri_tvp, TipoTri_tvp)
        parameters.Add(_TributoVincProcIntegracao.Parameters.ObraProc_tvp, ObraProc_tvp)
        parameters.Add(_TributoVincProcIntegracao.Parameters.NumProc_tvp, NumProc_tvp)
        parameters.Add(_TributoVincProcIntegracao.Parameters.NumParcProc_tvp, NumParcProc_tvp)
        ' The declaration text built from the parameter dictionary comes first, and the SELECT is
        ' appended after it, so the statement can use the six @ names.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The table name is bracketed, and the condition text comes from the base
        ' GetWherePrimaryKey. The parameters added above must cover every name that text uses, or
        ' the load cannot bind its values.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As TributoVincProcIntegracaoColumnNames = Nothing
    ''' <summary>
    ''' Creates the COM-visible column-name object on the first call and returns that same instance
    ''' afterwards. COM callers read column names here because ColumnNames is marked
    ''' ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As TributoVincProcIntegracaoColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New TributoVincProcIntegracaoColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' The typed key properties all read and write through the base GetField, using the cached
    ''' field slot and the column name. None of the typed accessors checks for a null column first;
    ''' the s_ variants below do that.
    ''' </summary>
    Public Overridable Property Empresa_tvp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Empresa_tvp, ColumnNames.Empresa_tvp))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Empresa_tvp, ColumnNames.Empresa_tvp), Value)
        End Set
    End Property

    Public Overridable Property NumTri_tvp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumTri_tvp, ColumnNames.NumTri_tvp))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumTri_tvp, ColumnNames.NumTri_tvp), Value)
        End Set
    End Property

    Public Overridable Property TipoTri_tvp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._TipoTri_tvp, ColumnNames.TipoTri_tvp))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._TipoTri_tvp, ColumnNames.TipoTri_tvp), Value)
        End Set
    End Property

    Public Overridable Property ObraProc_tvp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._ObraProc_tvp, ColumnNames.ObraProc_tvp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._ObraProc_tvp, ColumnNames.ObraProc_tvp), Value)
        End Set
    End Property

    Public Overridable Property NumProc_tvp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumProc_tvp, ColumnNames.NumProc_tvp))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumProc_tvp, ColumnNames.NumProc_tvp), Value)
        End Set
    End Property

    Public Overridable Property NumParcProc_tvp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._NumParcProc_tvp, ColumnNames.NumParcProc_tvp))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._NumParcProc_tvp, ColumnNames.NumParcProc_tvp), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of Empresa_tvp. A null column reads as String.Empty. Writing String.Empty sets
    ''' the column to null; any other text is converted by SetShortAsString and then stored through
    ''' the typed setter. For example, "" makes the column null and "3" stores 3.
    ''' </summary>
    Public Overridable Property s_Empresa_tvp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_tvp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Empresa_tvp, ColumnNames.Empresa_tvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_tvp)
            Else
                Me.Empresa_tvp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty mapping as s_Empresa_tvp, with conversion through the Integer helpers
    ''' before the typed NumTri_tvp setter runs.
    ''' </summary>
    Public Overridable Property s_NumTri_tvp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumTri_tvp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumTri_tvp, ColumnNames.NumTri_tvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumTri_tvp)
            Else
                Me.NumTri_tvp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern through the Byte helpers. A non-empty value is converted by SetByteAsString
    ''' before it reaches the Byte-typed setter.
    ''' </summary>
    Public Overridable Property s_TipoTri_tvp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoTri_tvp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._TipoTri_tvp, ColumnNames.TipoTri_tvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoTri_tvp)
            Else
                Me.TipoTri_tvp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because String.Empty is mapped to a null column, an empty ObraProc_tvp cannot be stored
    ''' through this property, and a null column reads back as String.Empty.
    ''' </summary>
    Public Overridable Property s_ObraProc_tvp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ObraProc_tvp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._ObraProc_tvp, ColumnNames.ObraProc_tvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ObraProc_tvp)
            Else
                Me.ObraProc_tvp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty mapping, using the Integer helpers and the typed NumProc_tvp setter.
    ''' </summary>
    Public Overridable Property s_NumProc_tvp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProc_tvp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumProc_tvp, ColumnNames.NumProc_tvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumProc_tvp)
            Else
                Me.NumProc_tvp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty mapping, using the Short helpers and the typed NumParcProc_tvp setter.
    ''' </summary>
    Public Overridable Property s_NumParcProc_tvp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParcProc_tvp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._NumParcProc_tvp, ColumnNames.NumParcProc_tvp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumParcProc_tvp)
            Else
                Me.NumParcProc_tvp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns one WhereClause per entity, created on first read. Reusing it keeps its cached
    ''' parameters and its tear-off tied to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing here is cached; every property read calls CriaADODBAParameter again. Each name is
    ''' the column name with a leading "@". GetInsertCommand strips the "@" to get column names, so
    ''' each name must stay equal to its column after that removal.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_tvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_tvp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumTri_tvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumTri_tvp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoTri_tvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoTri_tvp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraProc_tvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_tvp", SqlDbType.VarChar, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_tvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_tvp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcProc_tvp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcProc_tvp", SqlDbType.SmallInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposes the ColumnNames constants as instance properties for COM clients, which cannot see
    ''' the ComVisible(False) ColumnNames class. Each property returns the matching constant
    ''' unchanged.
    ''' </summary>
    <ComClass()> _
    Public Class TributoVincProcIntegracaoColumnNames

        Public ReadOnly Property Empresa_tvp As String
            Get
                Return ColumnNames.Empresa_tvp
            End Get
        End Property

        Public ReadOnly Property NumTri_tvp As String
            Get
                Return ColumnNames.NumTri_tvp
            End Get
        End Property

        Public ReadOnly Property TipoTri_tvp As String
            Get
                Return ColumnNames.TipoTri_tvp
            End Get
        End Property

        Public ReadOnly Property ObraProc_tvp As String
            Get
                Return ColumnNames.ObraProc_tvp
            End Get
        End Property

        Public ReadOnly Property NumProc_tvp As String
            Get
                Return ColumnNames.NumProc_tvp
            End Get
        End Property

        Public ReadOnly Property NumParcProc_tvp As String
            Get
                Return ColumnNames.NumParcProc_tvp
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These names are the keys used by GetField, IsColumnNull, SetColumnNull and the
    ''' WhereParameter constructors. GetPrimaryKeyFields repeats them as literals, so a renamed
    ''' column must be changed in both places.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Empresa_tvp As String = "Empresa_tvp"
        Public Const NumTri_tvp As String = "NumTri_tvp"
        Public Const TipoTri_tvp As String = "TipoTri_tvp"
        Public Const ObraProc_tvp As String = "ObraProc_tvp"
        Public Const NumProc_tvp As String = "NumProc_tvp"
        Public Const NumParcProc_tvp As String = "NumParcProc_tvp"
    End Class

    ''' <summary>
    ''' Plain holder for the six field slots. Only the instance in the fields member uses it.
    ''' </summary>
    Private Class MyFields
        Public _Empresa_tvp As UAUADODB.Field
        Public _NumTri_tvp As UAUADODB.Field
        Public _TipoTri_tvp As UAUADODB.Field
        Public _ObraProc_tvp As UAUADODB.Field
        Public _NumProc_tvp As UAUADODB.Field
        Public _NumParcProc_tvp As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds the column list and placeholders from the parameters CreateParameters appends.
    ''' Removing "@" from each parameter name yields the column name. The result is "INSERT INTO
    ''' [TributoVincProcIntegracao]
    ''' ([Empresa_tvp],[NumTri_tvp],[TipoTri_tvp],[ObraProc_tvp],[NumProc_tvp],[NumParcProc_tvp])
    ''' VALUES (?,?,?,?,?,?)".
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' Placeholders are positional, so the column order here follows the order in which
        ' CreateParameters appended the parameters. Replace removes every "@" in the name, not
        ' just the first one.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' Taking ToString(0, Length - 1) drops the trailing comma from each list. Both lists are
        ' non-empty because CreateParameters always appends six parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same six parameters as insert, in the same order. The statement text comes from the
    ''' base GetSQLUpdate, built from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Appends the six key parameters in the same order as CreateParameters. The declaration text
    ''' is built from the command's parameters and then prefixed to a DELETE filtered by the base
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_tvp)
        cmd.Parameters.Append(Parameters.NumTri_tvp)
        cmd.Parameters.Append(Parameters.TipoTri_tvp)
        cmd.Parameters.Append(Parameters.ObraProc_tvp)
        cmd.Parameters.Append(Parameters.NumProc_tvp)
        cmd.Parameters.Append(Parameters.NumParcProc_tvp)
        ' CommandText is assigned here and appended to on the next line, so the declaration always
        ' comes before the DELETE.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Shared by the insert and update commands. Its append order sets the insert column order and
    ''' the meaning of each positional placeholder.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_tvp)
        cmd.Parameters.Append(Parameters.NumTri_tvp)
        cmd.Parameters.Append(Parameters.TipoTri_tvp)
        cmd.Parameters.Append(Parameters.ObraProc_tvp)
        cmd.Parameters.Append(Parameters.NumProc_tvp)
        cmd.Parameters.Append(Parameters.NumParcProc_tvp)
    End Sub

    ''' <summary>
    ''' All six columns form the key, listed in the same order as the parameters. The strings must
    ''' match the ColumnNames constants.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_tvp", "NumTri_tvp", "TipoTri_tvp", "ObraProc_tvp", "NumProc_tvp", "NumParcProc_tvp"}
    End Function

    ''' <summary>
    ''' Starts a new row, then copies each column from the info object. A null column in the info
    ''' object becomes a null column here instead of a typed default value. The info object is used
    ''' directly, so passing Nothing raises a NullReferenceException.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTributoVincProcIntegracaoInfo As TributoVincProcIntegracaoInfo)
        MyBase.AddNew()
        If objTributoVincProcIntegracaoInfo.IsColumnNull(ColumnNames.Empresa_tvp) Then
            Me.SetColumnNull(ColumnNames.Empresa_tvp)
        Else
            Me.Empresa_tvp = objTributoVincProcIntegracaoInfo.Empresa_tvp
        End If
        If objTributoVincProcIntegracaoInfo.IsColumnNull(ColumnNames.NumTri_tvp) Then
            Me.SetColumnNull(ColumnNames.NumTri_tvp)
        Else
            Me.NumTri_tvp = objTributoVincProcIntegracaoInfo.NumTri_tvp
        End If
        If objTributoVincProcIntegracaoInfo.IsColumnNull(ColumnNames.TipoTri_tvp) Then
            Me.SetColumnNull(ColumnNames.TipoTri_tvp)
        Else
            Me.TipoTri_tvp = objTributoVincProcIntegracaoInfo.TipoTri_tvp
        End If
        If objTributoVincProcIntegracaoInfo.IsColumnNull(ColumnNames.ObraProc_tvp) Then
            Me.SetColumnNull(ColumnNames.ObraProc_tvp)
        Else
            Me.ObraProc_tvp = objTributoVincProcIntegracaoInfo.ObraProc_tvp
        End If
        If objTributoVincProcIntegracaoInfo.IsColumnNull(ColumnNames.NumProc_tvp) Then
            Me.SetColumnNull(ColumnNames.NumProc_tvp)
        Else
            Me.NumProc_tvp = objTributoVincProcIntegracaoInfo.NumProc_tvp
        End If
        If objTributoVincProcIntegracaoInfo.IsColumnNull(ColumnNames.NumParcProc_tvp) Then
            Me.SetColumnNull(ColumnNames.NumParcProc_tvp)
        Else
            Me.NumParcProc_tvp = objTributoVincProcIntegracaoInfo.NumParcProc_tvp
        End If
    End Sub

    ''' <summary>
    ''' Passes the info object straight to the base Insert; no column copying happens here.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objTributoVincProcIntegracaoInfo As TributoVincProcIntegracaoInfo)
        MyBase.Insert(objTributoVincProcIntegracaoInfo)
    End Sub

    ''' <summary>
    ''' Passes the info object straight to the base Alter, without building a command itself.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objTributoVincProcIntegracaoInfo As TributoVincProcIntegracaoInfo)
        MyBase.Alter(objTributoVincProcIntegracaoInfo)
    End Sub

    ''' <summary>
    ''' Passes the info object straight to the base Delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objTributoVincProcIntegracaoInfo As TributoVincProcIntegracaoInfo)
        MyBase.Delete(objTributoVincProcIntegracaoInfo)
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. With no rows or at EOF, the info object is
    ''' returned with nothing assigned. Otherwise only non-null columns are copied, so null columns
    ''' keep whatever defaults the info object starts with.
    ''' </summary>
    Public Function GetInfoData() As TributoVincProcIntegracaoInfo
        Dim objTributoVincProcIntegracaoInfo As TributoVincProcIntegracaoInfo = New TributoVincProcIntegracaoInfo
        ' OrElse short-circuits, so EOF is not evaluated when RowCount is zero.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.Empresa_tvp) Then objTributoVincProcIntegracaoInfo.Empresa_tvp = Me.Empresa_tvp
            If Not Me.IsColumnNull(ColumnNames.NumTri_tvp) Then objTributoVincProcIntegracaoInfo.NumTri_tvp = Me.NumTri_tvp
            If Not Me.IsColumnNull(ColumnNames.TipoTri_tvp) Then objTributoVincProcIntegracaoInfo.TipoTri_tvp = Me.TipoTri_tvp
            If Not Me.IsColumnNull(ColumnNames.ObraProc_tvp) Then objTributoVincProcIntegracaoInfo.ObraProc_tvp = Me.ObraProc_tvp
            If Not Me.IsColumnNull(ColumnNames.NumProc_tvp) Then objTributoVincProcIntegracaoInfo.NumProc_tvp = Me.NumProc_tvp
            If Not Me.IsColumnNull(ColumnNames.NumParcProc_tvp) Then objTributoVincProcIntegracaoInfo.NumParcProc_tvp = Me.NumParcProc_tvp
        End If
        Return objTributoVincProcIntegracaoInfo
    End Function

End Class
