''' <summary>
''' Base entity for the ItensContratoVinculoAcomp table, keyed by NumIcv_icva plus Empresa_icva plus Contrato_icva plus CodAec_icva.
''' </summary>
Public MustInherit Class _ItensContratoVinculoAcomp
    Inherits SqlClientEntity

    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' The table name set here is what LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands and every where parameter read through QuerySource, so each of them targets
        ' ItensContratoVinculoAcomp.
        Me.QuerySource = "ItensContratoVinculoAcomp"
    End Sub

    ''' <summary>
    ''' Only delegates to the base class. The AddNew overload further down also calls MyBase.AddNew
    ''' before it copies values in.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Each property here builds a new WhereParameter with the Equal operand and registers it
        ''' with the owning entity's Query under QuerySource. Every read therefore adds one more
        ''' condition to the query. Callers normally go through the caching properties of
        ''' WhereClause instead of reading TearOff directly.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumIcv_icva() As WhereParameter
                Get
                    ' The column name comes from ColumnNames and the parameter from Parameters, so
                    ' both must name the same column. Reading NumIcv_icva twice here registers two
                    ' separate equality conditions.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIcv_icva, Parameters.NumIcv_icva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_icva() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_icva, Parameters.Empresa_icva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_icva() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_icva, Parameters.Contrato_icva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAec_icva() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAec_icva, Parameters.CodAec_icva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeAplic_icva() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeAplic_icva, Parameters.QtdeAplic_icva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMatAec_icva() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMatAec_icva, Parameters.CodMatAec_icva, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor, which is only called from WhereClause.TearOff, and used
            ''' to reach the owning entity and its Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the tear-off result, so repeated reads such as Where.NumIcv_icva.Value return the
        ''' same WhereParameter and add it to the query only once. The other five properties follow
        ''' the same pattern for their columns.
        ''' </summary>
        Public ReadOnly Property NumIcv_icva() As WhereParameter
            Get
                If _NumIcv_icva_W Is Nothing Then
                    _NumIcv_icva_W = TearOff.NumIcv_icva
                End If
                Return _NumIcv_icva_W
            End Get
        End Property

        Public ReadOnly Property Empresa_icva() As WhereParameter
            Get
                If _Empresa_icva_W Is Nothing Then
                    _Empresa_icva_W = TearOff.Empresa_icva
                End If
                Return _Empresa_icva_W
            End Get
        End Property

        Public ReadOnly Property Contrato_icva() As WhereParameter
            Get
                If _Contrato_icva_W Is Nothing Then
                    _Contrato_icva_W = TearOff.Contrato_icva
                End If
                Return _Contrato_icva_W
            End Get
        End Property

        Public ReadOnly Property CodAec_icva() As WhereParameter
            Get
                If _CodAec_icva_W Is Nothing Then
                    _CodAec_icva_W = TearOff.CodAec_icva
                End If
                Return _CodAec_icva_W
            End Get
        End Property

        Public ReadOnly Property QtdeAplic_icva() As WhereParameter
            Get
                If _QtdeAplic_icva_W Is Nothing Then
                    _QtdeAplic_icva_W = TearOff.QtdeAplic_icva
                End If
                Return _QtdeAplic_icva_W
            End Get
        End Property

        Public ReadOnly Property CodMatAec_icva() As WhereParameter
            Get
                If _CodMatAec_icva_W Is Nothing Then
                    _CodMatAec_icva_W = TearOff.CodMatAec_icva
                End If
                Return _CodMatAec_icva_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means the condition for that column has not been
        ''' registered since creation or since the last WhereClauseReset.
        ''' </summary>
        Private _NumIcv_icva_W As WhereParameter = Nothing
        Private _Empresa_icva_W As WhereParameter = Nothing
        Private _Contrato_icva_W As WhereParameter = Nothing
        Private _CodAec_icva_W As WhereParameter = Nothing
        Private _QtdeAplic_icva_W As WhereParameter = Nothing
        Private _CodMatAec_icva_W As WhereParameter = Nothing

        ''' <summary>
        ''' The caches are cleared together with flushing the query's where parameters. If only the
        ''' flush happened, a later read would return a cached WhereParameter that is no longer
        ''' registered, and that filter would silently be missing from the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _NumIcv_icva_W = Nothing
            _Empresa_icva_W = Nothing
            _Contrato_icva_W = Nothing
            _CodAec_icva_W = Nothing
            _QtdeAplic_icva_W = Nothing
            _CodMatAec_icva_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity passed in is the one whose Query receives the parameters. Where passes Me, so
        ''' conditions always land on the instance they were read from.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily and bound to this clause, so every tear-off parameter reaches the same
        ''' entity through _clause._entity.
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
        ' Loads every row of the table with no filter. The table name is concatenated without
        ' brackets here, unlike the bracketed form used in LoadByPrimaryKey and the commands
        ' below. The Boolean is whatever LoadFromSql returns.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal NumIcv_icva As Integer, ByVal Empresa_icva As Short, ByVal Contrato_icva As Integer, ByVal CodAec_icva As Integer) As Boolean
        ' The ListDictionary is keyed by the Parameter objects and carries the values. It is used
        ' both to build the declaration text and to pass the values to LoadFromSql.
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_ItensContratoVinculoAcomp.Parameters.NumIcv_icva, NumIcv_icva)
        parameters.Add(_ItensContratoVinculoAcomp.Parameters.Empresa_icva, Empresa_icva)
        parameters.Add(_ItensContratoVinculoAcomp.Parameters.Contrato_icva, Contrato_icva)
        parameters.Add(_ItensContratoVinculoAcomp.Parameters.CodAec_icva, CodAec_icva)
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As ItensContratoVinculoAcompColumnNames = Nothing
    ''' <summary>
    ''' Creates the COM-visible column-name object on first call and returns the same instance
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensContratoVinculoAcompColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New ItensContratoVinculoAcompColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Each typed property resolves its field through GetField, passing the cached entry in fields
    ''' and the column name, then converts with the matching typed getter or setter. Empresa_icva
    ''' uses Short because its parameter is declared SmallInt.
    ''' </summary>
    Public Overridable Property NumIcv_icva As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumIcv_icva, ColumnNames.NumIcv_icva))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumIcv_icva, ColumnNames.NumIcv_icva), Value)
        End Set
    End Property

    Public Overridable Property Empresa_icva As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Empresa_icva, ColumnNames.Empresa_icva))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Empresa_icva, ColumnNames.Empresa_icva), Value)
        End Set
    End Property

    Public Overridable Property Contrato_icva As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Contrato_icva, ColumnNames.Contrato_icva))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Contrato_icva, ColumnNames.Contrato_icva), Value)
        End Set
    End Property

    Public Overridable Property CodAec_icva As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._CodAec_icva, ColumnNames.CodAec_icva))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._CodAec_icva, ColumnNames.CodAec_icva), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only floating-point column. It uses GetDouble and SetDouble and matches the
    ''' SqlDbType.Float parameter.
    ''' </summary>
    Public Overridable Property QtdeAplic_icva As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._QtdeAplic_icva, ColumnNames.QtdeAplic_icva))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._QtdeAplic_icva, ColumnNames.QtdeAplic_icva), Value)
        End Set
    End Property

    Public Overridable Property CodMatAec_icva As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._CodMatAec_icva, ColumnNames.CodMatAec_icva))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._CodMatAec_icva, ColumnNames.CodMatAec_icva), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string form maps a null column to String.Empty and String.Empty back to a null column,
    ''' so a null round-trips through this property. The typed property cannot express null. Any
    ''' other text is converted by SetIntegerAsString and stored through NumIcv_icva. For example,
    ''' "42" is stored as 42, while "" nulls the column.
    ''' </summary>
    Public Overridable Property s_NumIcv_icva As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumIcv_icva) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumIcv_icva, ColumnNames.NumIcv_icva))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty string means null. A string containing just spaces is handed to
            ' SetIntegerAsString for conversion.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumIcv_icva)
            Else
                Me.NumIcv_icva = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_icva As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_icva) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Empresa_icva, ColumnNames.Empresa_icva))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_icva)
            Else
                ' Converted with SetShortAsString, so the text must fit the Short range expected
                ' by Empresa_icva.
                Me.Empresa_icva = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_icva As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Contrato_icva) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Contrato_icva, ColumnNames.Contrato_icva))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Contrato_icva)
            Else
                Me.Contrato_icva = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodAec_icva As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodAec_icva) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._CodAec_icva, ColumnNames.CodAec_icva))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodAec_icva)
            Else
                Me.CodAec_icva = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_QtdeAplic_icva As String
        Get
            If MyBase.IsColumnNull(ColumnNames.QtdeAplic_icva) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields._QtdeAplic_icva, ColumnNames.QtdeAplic_icva))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.QtdeAplic_icva)
            Else
                ' The text goes through SetDoubleAsString. Parsing of decimal separators is left
                ' entirely to that base method.
                Me.QtdeAplic_icva = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodMatAec_icva As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodMatAec_icva) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._CodMatAec_icva, ColumnNames.CodMatAec_icva))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodMatAec_icva)
            Else
                Me.CodMatAec_icva = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first access and kept for the life of the entity. Conditions accumulate on it
    ''' until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each getter calls CriaADODBAParameter again on every read; nothing in this class caches the
    ''' result. Every name is the column name prefixed with "@", and GetInsertCommand depends on
    ''' that when it strips "@" to get column names.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property NumIcv_icva As UAUADODB.Parameter
            Get
                ' Integer columns use SqlDbType.Int with size 0. Empresa_icva is SmallInt to match
                ' Short, and QtdeAplic_icva is Float to match Double.
                Return UAUADODBUtil.CriaADODBAParameter("@NumIcv_icva", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_icva As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_icva", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_icva As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_icva", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodAec_icva As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodAec_icva", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeAplic_icva As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeAplic_icva", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodMatAec_icva As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodMatAec_icva", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposes the column names to COM as instance properties, because ColumnNames holds constants
    ''' and is marked ComVisible(False). Each property returns the matching constant.
    ''' </summary>
    <ComClass()> _
    Public Class ItensContratoVinculoAcompColumnNames

        Public ReadOnly Property NumIcv_icva As String
            Get
                Return ColumnNames.NumIcv_icva
            End Get
        End Property

        Public ReadOnly Property Empresa_icva As String
            Get
                Return ColumnNames.Empresa_icva
            End Get
        End Property

        Public ReadOnly Property Contrato_icva As String
            Get
                Return ColumnNames.Contrato_icva
            End Get
        End Property

        Public ReadOnly Property CodAec_icva As String
            Get
                Return ColumnNames.CodAec_icva
            End Get
        End Property

        Public ReadOnly Property QtdeAplic_icva As String
            Get
                Return ColumnNames.QtdeAplic_icva
            End Get
        End Property

        Public ReadOnly Property CodMatAec_icva As String
            Get
                Return ColumnNames.CodMatAec_icva
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the single source of column names used by the properties, the where
    ''' parameters, the null checks and the Info copying methods.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const NumIcv_icva As String = "NumIcv_icva"
        Public Const Empresa_icva As String = "Empresa_icva"
        Public Const Contrato_icva As String = "Contrato_icva"
        Public Const CodAec_icva As String = "CodAec_icva"
        Public Const QtdeAplic_icva As String = "QtdeAplic_icva"
        Public Const CodMatAec_icva As String = "CodMatAec_icva"
    End Class

    ''' <summary>
    ''' Holds one Field slot per column, passed by the property accessors to GetField together with
    ''' the column name.
    ''' </summary>
    Private Class MyFields
        Public _NumIcv_icva As UAUADODB.Field
        Public _Empresa_icva As UAUADODB.Field
        Public _Contrato_icva As UAUADODB.Field
        Public _CodAec_icva As UAUADODB.Field
        Public _QtdeAplic_icva As UAUADODB.Field
        Public _CodMatAec_icva As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds the column list from the parameter names by removing "@". With the six parameters
    ''' from CreateParameters the text is INSERT INTO [ItensContratoVinculoAcomp]
    ''' ([NumIcv_icva],...,[CodMatAec_icva]) VALUES (?,?,?,?,?,?). The positional ? placeholders
    ''' bind in the order the parameters were appended.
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
        ' ToString(0, Length - 1) drops the trailing comma from each list. With no parameters the
        ' length would be -1, but CreateParameters always appends six.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same six parameters as the insert command. The statement text itself is produced by
    ''' GetSQLUpdate in the base class from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the four key parameters are appended, in the same order as GetPrimaryKeyFields. The
    ''' text is the declaration prefix followed by a DELETE whose condition comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumIcv_icva)
        cmd.Parameters.Append(Parameters.Empresa_icva)
        cmd.Parameters.Append(Parameters.Contrato_icva)
        cmd.Parameters.Append(Parameters.CodAec_icva)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order of these appends decides both the column order and the ? binding order in the
    ''' insert command. Adding a column means adding it here, in Parameters and in ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumIcv_icva)
        cmd.Parameters.Append(Parameters.Empresa_icva)
        cmd.Parameters.Append(Parameters.Contrato_icva)
        cmd.Parameters.Append(Parameters.CodAec_icva)
        cmd.Parameters.Append(Parameters.QtdeAplic_icva)
        cmd.Parameters.Append(Parameters.CodMatAec_icva)
    End Sub

    ''' <summary>
    ''' Lists the four key columns. They match the key parameters used by LoadByPrimaryKey and
    ''' GetDeleteCommand; QtdeAplic_icva and CodMatAec_icva are not part of the key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumIcv_icva", "Empresa_icva", "Contrato_icva", "CodAec_icva"}
    End Function

    ''' <summary>
    ''' Starts a new row, then copies each column from the Info object. A column that is null in the
    ''' Info is set null here instead of taking the type's default value, so null is preserved on
    ''' insert.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensContratoVinculoAcompInfo As ItensContratoVinculoAcompInfo)
        MyBase.AddNew()
        If objItensContratoVinculoAcompInfo.IsColumnNull(ColumnNames.NumIcv_icva) Then
            Me.SetColumnNull(ColumnNames.NumIcv_icva)
        Else
            Me.NumIcv_icva = objItensContratoVinculoAcompInfo.NumIcv_icva
        End If
        If objItensContratoVinculoAcompInfo.IsColumnNull(ColumnNames.Empresa_icva) Then
            Me.SetColumnNull(ColumnNames.Empresa_icva)
        Else
            Me.Empresa_icva = objItensContratoVinculoAcompInfo.Empresa_icva
        End If
        If objItensContratoVinculoAcompInfo.IsColumnNull(ColumnNames.Contrato_icva) Then
            Me.SetColumnNull(ColumnNames.Contrato_icva)
        Else
            Me.Contrato_icva = objItensContratoVinculoAcompInfo.Contrato_icva
        End If
        If objItensContratoVinculoAcompInfo.IsColumnNull(ColumnNames.CodAec_icva) Then
            Me.SetColumnNull(ColumnNames.CodAec_icva)
        Else
            Me.CodAec_icva = objItensContratoVinculoAcompInfo.CodAec_icva
        End If
        If objItensContratoVinculoAcompInfo.IsColumnNull(ColumnNames.QtdeAplic_icva) Then
            Me.SetColumnNull(ColumnNames.QtdeAplic_icva)
        Else
            Me.QtdeAplic_icva = objItensContratoVinculoAcompInfo.QtdeAplic_icva
        End If
        If objItensContratoVinculoAcompInfo.IsColumnNull(ColumnNames.CodMatAec_icva) Then
            Me.SetColumnNull(ColumnNames.CodMatAec_icva)
        Else
            Me.CodMatAec_icva = objItensContratoVinculoAcompInfo.CodMatAec_icva
        End If
    End Sub

    ''' <summary>
    ''' Insert, Alter and Delete with an Info argument pass it straight to the base implementations
    ''' of the same name.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objItensContratoVinculoAcompInfo As ItensContratoVinculoAcompInfo)
        MyBase.Insert(objItensContratoVinculoAcompInfo)
    End Sub

    Public Overloads Sub Alter(ByVal objItensContratoVinculoAcompInfo As ItensContratoVinculoAcompInfo)
        MyBase.Alter(objItensContratoVinculoAcompInfo)
    End Sub

    Public Overloads Sub Delete(ByVal objItensContratoVinculoAcompInfo As ItensContratoVinculoAcompInfo)
        MyBase.Delete(objItensContratoVinculoAcompInfo)
    End Sub

    ''' <summary>
    ''' Returns a new Info object in every case. When there are no rows or the cursor is at EOF, no
    ''' column is copied. Otherwise only non-null columns of the current row are assigned, so null
    ''' columns stay at whatever the Info object holds by default.
    ''' </summary>
    Public Function GetInfoData() As ItensContratoVinculoAcompInfo
        Dim objItensContratoVinculoAcompInfo As ItensContratoVinculoAcompInfo = New ItensContratoVinculoAcompInfo
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.NumIcv_icva) Then objItensContratoVinculoAcompInfo.NumIcv_icva = Me.NumIcv_icva
            If Not Me.IsColumnNull(ColumnNames.Empresa_icva) Then objItensContratoVinculoAcompInfo.Empresa_icva = Me.Empresa_icva
            If Not Me.IsColumnNull(ColumnNames.Contrato_icva) Then objItensContratoVinculoAcompInfo.Contrato_icva = Me.Contrato_icva
            If Not Me.IsColumnNull(ColumnNames.CodAec_icva) Then objItensContratoVinculoAcompInfo.CodAec_icva = Me.CodAec_icva
            If Not Me.IsColumnNull(ColumnNames.QtdeAplic_icva) Then objItensContratoVinculoAcompInfo.QtdeAplic_icva = Me.QtdeAplic_icva
            If Not Me.IsColumnNull(ColumnNames.CodMatAec_icva) Then objItensContratoVinculoAcompInfo.CodMatAec_icva = Me.CodMatAec_icva
        End If
        Return objItensContratoVinculoAcompInfo
    End Function

End Class
