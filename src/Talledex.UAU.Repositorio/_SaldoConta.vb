''' <summary>
''' Base entity for the SaldoConta table (the daily balance of a company's bank account, written by
''' GerSaldoConta), keyed by Empresa_sdcc, Banco_sdcc, Conta_sdcc and Data_sdcc.
''' </summary>
Public MustInherit Class _SaldoConta
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column, and each property getter and setter passes its
    ''' slot together with the matching ColumnNames constant to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' The table name set here is reused by LoadAll, LoadByPrimaryKey, every where-parameter
        ' registration and the insert and delete command text, so it has to be in place before any
        ' of those run.
        Me.QuerySource = "SaldoConta"
    End Sub

    ''' <summary>
    ''' Only delegates to the base class, so no column gets a default here and the key columns stay
    ''' unset until their properties are assigned.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the owning entity's Query, one per column, and registers each
    ''' filter under QuerySource on its first read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Every property read here creates a new WhereParameter and registers it, so reading
        ''' TearOff.Banco_sdcc twice adds two Banco_sdcc filters to the query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_sdcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_sdcc, Parameters.Empresa_sdcc, WhereParameter.Operand.Equal)
                    ' The parameter is registered before it is returned, so later changes the
                    ' caller makes to the returned object affect the filter already held by the
                    ' query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_sdcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_sdcc, Parameters.Banco_sdcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_sdcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_sdcc, Parameters.Conta_sdcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_sdcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_sdcc, Parameters.Data_sdcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Saldo_sdcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Saldo_sdcc, Parameters.Saldo_sdcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Calculado_sdcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Calculado_sdcc, Parameters.Calculado_sdcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read goes through TearOff and caches the result, and later reads return that
        ''' cached parameter, so reading Where.Empresa_sdcc twice adds only one filter.
        ''' </summary>
        Public ReadOnly Property Empresa_sdcc() As WhereParameter
            Get
                If _Empresa_sdcc_W Is Nothing Then
                    _Empresa_sdcc_W = TearOff.Empresa_sdcc
                End If
                Return _Empresa_sdcc_W
            End Get
        End Property

        Public ReadOnly Property Banco_sdcc() As WhereParameter
            Get
                If _Banco_sdcc_W Is Nothing Then
                    _Banco_sdcc_W = TearOff.Banco_sdcc
                End If
                Return _Banco_sdcc_W
            End Get
        End Property

        Public ReadOnly Property Conta_sdcc() As WhereParameter
            Get
                If _Conta_sdcc_W Is Nothing Then
                    _Conta_sdcc_W = TearOff.Conta_sdcc
                End If
                Return _Conta_sdcc_W
            End Get
        End Property

        Public ReadOnly Property Data_sdcc() As WhereParameter
            Get
                If _Data_sdcc_W Is Nothing Then
                    _Data_sdcc_W = TearOff.Data_sdcc
                End If
                Return _Data_sdcc_W
            End Get
        End Property

        Public ReadOnly Property Saldo_sdcc() As WhereParameter
            Get
                If _Saldo_sdcc_W Is Nothing Then
                    _Saldo_sdcc_W = TearOff.Saldo_sdcc
                End If
                Return _Saldo_sdcc_W
            End Get
        End Property

        Public ReadOnly Property Calculado_sdcc() As WhereParameter
            Get
                If _Calculado_sdcc_W Is Nothing Then
                    _Calculado_sdcc_W = TearOff.Calculado_sdcc
                End If
                Return _Calculado_sdcc_W
            End Get
        End Property

        ''' <summary>
        ''' These caches stay Nothing until their property is first read and go back to Nothing in
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_sdcc_W As WhereParameter = Nothing
        Private _Banco_sdcc_W As WhereParameter = Nothing
        Private _Conta_sdcc_W As WhereParameter = Nothing
        Private _Data_sdcc_W As WhereParameter = Nothing
        Private _Saldo_sdcc_W As WhereParameter = Nothing
        Private _Calculado_sdcc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the local caches and the query's registered parameters together. Clearing only
        ''' the caches would leave the old filters in the query, and clearing only the query would
        ''' make the next property read return a parameter the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Empresa_sdcc_W = Nothing
            _Banco_sdcc_W = Nothing
            _Conta_sdcc_W = Nothing
            _Data_sdcc_W = Nothing
            _Saldo_sdcc_W = Nothing
            _Calculado_sdcc_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The entity passed here owns the Query that receives every registration made by this
        ''' clause and its TearOff.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates one TearOffWhereParameter per clause on first use and passes this clause to it,
        ''' so both register on the same entity.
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
    ''' Runs a SELECT with no WHERE over the whole table, and the Boolean result is whatever
    ''' LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_sdcc As Short, ByVal Banco_sdcc As Short, ByVal Conta_sdcc As String, ByVal Data_sdcc As DateTime) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_SaldoConta.Parameters.Empresa_sdcc, Empresa_sdcc)
        parameters.Add(_SaldoConta.Parameters.Banco_sdcc, Banco_sdcc)
        parameters.Add(_SaldoConta.Parameters.Conta_sdcc, Conta_sdcc)
        parameters.Add(_SaldoConta.Parameters.Data_sdcc, Data_sdcc)
        ' The declaration text built from the dictionary comes first and the SELECT is appended to
        ' it, so both are sent as one batch to LoadFromSql together with the same dictionary.
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    ''' <summary>
    ''' Each column property reads or writes the current row through a typed accessor whose .NET
    ''' type matches the parameter type, here Short for SmallInt.
    ''' </summary>
    Public Overridable Property Empresa_sdcc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Empresa_sdcc, ColumnNames.Empresa_sdcc))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Empresa_sdcc, ColumnNames.Empresa_sdcc), Value)
        End Set
    End Property

    Public Overridable Property Banco_sdcc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Banco_sdcc, ColumnNames.Banco_sdcc))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Banco_sdcc, ColumnNames.Banco_sdcc), Value)
        End Set
    End Property

    Public Overridable Property Conta_sdcc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Conta_sdcc, ColumnNames.Conta_sdcc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Conta_sdcc, ColumnNames.Conta_sdcc), Value)
        End Set
    End Property

    Public Overridable Property Data_sdcc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields._Data_sdcc, ColumnNames.Data_sdcc))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields._Data_sdcc, ColumnNames.Data_sdcc), Value)
        End Set
    End Property

    ''' <summary>
    ''' The balance is stored as Double, and its parameter is declared with the ADO double type and
    ''' the numbers 18 and 6 rather than a SqlDbType.
    ''' </summary>
    Public Overridable Property Saldo_sdcc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields._Saldo_sdcc, ColumnNames.Saldo_sdcc))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields._Saldo_sdcc, ColumnNames.Saldo_sdcc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter declared for Calculado_sdcc.
    ''' </summary>
    Public Overridable Property Calculado_sdcc As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._Calculado_sdcc, ColumnNames.Calculado_sdcc))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._Calculado_sdcc, ColumnNames.Calculado_sdcc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Creates one WhereClause per entity on first read, so every later read shares the same cached
    ''' filters.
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

    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each getter builds a new parameter on every access, so every command gets its own
        ''' parameter objects. Names carry the "@" prefix, and the size is 0 for fixed-width types.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_sdcc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_sdcc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_sdcc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_sdcc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Conta_sdcc As UAUADODB.Parameter
            Get
                ' VarChar with size 20, the only sized parameter among the key columns.
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_sdcc", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Data_sdcc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Data_sdcc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Saldo_sdcc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Saldo_sdcc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Calculado_sdcc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Calculado_sdcc", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Each constant equals a parameter name without its "@", which GetInsertCommand relies on
        ''' when it turns parameter names into column names.
        ''' </summary>
        Public Const Empresa_sdcc As String = "Empresa_sdcc"
        Public Const Banco_sdcc As String = "Banco_sdcc"
        Public Const Conta_sdcc As String = "Conta_sdcc"
        Public Const Data_sdcc As String = "Data_sdcc"
        Public Const Saldo_sdcc As String = "Saldo_sdcc"
        Public Const Calculado_sdcc As String = "Calculado_sdcc"
    End Class

    Private Class MyFields
        Public _Empresa_sdcc As UAUADODB.Field
        Public _Banco_sdcc As UAUADODB.Field
        Public _Conta_sdcc As UAUADODB.Field
        Public _Data_sdcc As UAUADODB.Field
        Public _Saldo_sdcc As UAUADODB.Field
        Public _Calculado_sdcc As UAUADODB.Field
    End Class

    ''' <summary>
    ''' With the six parameters from CreateParameters, this produces
    ''' "[Empresa_sdcc],...,[Calculado_sdcc]" and "?,?,?,?,?,?". ToString(0, Length - 1) drops the
    ''' trailing comma from each list.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The order of the parameters sets both the column order and the positional "?" binding,
        ' so columns and values stay aligned.
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' All six parameters are appended, key columns included, and GetSQLUpdate builds the statement
    ''' text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the four key parameters are appended, because the DELETE needs nothing beyond the
    ''' primary-key WHERE clause. The declaration text goes before the statement, as in
    ''' LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_sdcc)
        cmd.Parameters.Append(Parameters.Banco_sdcc)
        cmd.Parameters.Append(Parameters.Conta_sdcc)
        cmd.Parameters.Append(Parameters.Data_sdcc)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This order defines the INSERT column list and the placeholder binding. Adding a column means
    ''' adding its parameter here, and its position decides where it falls in the statement.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_sdcc)
        cmd.Parameters.Append(Parameters.Banco_sdcc)
        cmd.Parameters.Append(Parameters.Conta_sdcc)
        cmd.Parameters.Append(Parameters.Data_sdcc)
        cmd.Parameters.Append(Parameters.Saldo_sdcc)
        cmd.Parameters.Append(Parameters.Calculado_sdcc)
    End Sub

    ''' <summary>
    ''' Lists the same four key columns, in the same order, as the parameters taken by
    ''' LoadByPrimaryKey and appended by GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_sdcc", "Banco_sdcc", "Conta_sdcc", "Data_sdcc"}
    End Function

End Class
