''' <summary>
''' Base entity for the MensagemPadraoBoletoOff table, keyed by EmpresaMbl_mpbo plus BancoMbl_mpbo plus TipoMbl_mpbo plus NumMensMbl_mpbo.
''' </summary>
Public MustInherit Class _MensagemPadraoBoletoOff
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each typed property below hands its slot to
    ''' GetField together with the column name, so the four slots and the four ColumnNames constants
    ''' must stay paired one to one.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and reused after that. Filters registered through it pile
    ''' up on this entity's Query until WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource supplies the table name in every statement built here: LoadAll,
        ' LoadByPrimaryKey, the insert, update and delete commands, and the two-column Delete.
        Me.QuerySource = "MensagemPadraoBoletoOff"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    <ComVisible(False)> _
    Public Class WhereClause

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property EmpresaMbl_mpbo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaMbl_mpbo, Parameters.EmpresaMbl_mpbo, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading this property
                    ' changes the entity's query. The returned object is a handle to the filter
                    ' that was already added.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoMbl_mpbo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BancoMbl_mpbo, Parameters.BancoMbl_mpbo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoMbl_mpbo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoMbl_mpbo, Parameters.TipoMbl_mpbo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMensMbl_mpbo() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMensMbl_mpbo, Parameters.NumMensMbl_mpbo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        Public ReadOnly Property EmpresaMbl_mpbo() As WhereParameter
            Get
                ' The first read goes through TearOff and so adds the filter to the query once.
                ' Later reads return the same WhereParameter without adding another, until
                ' WhereClauseReset clears this cache.
                If _EmpresaMbl_mpbo_W Is Nothing Then
                    _EmpresaMbl_mpbo_W = TearOff.EmpresaMbl_mpbo
                End If
                Return _EmpresaMbl_mpbo_W
            End Get
        End Property

        Public ReadOnly Property BancoMbl_mpbo() As WhereParameter
            Get
                If _BancoMbl_mpbo_W Is Nothing Then
                    _BancoMbl_mpbo_W = TearOff.BancoMbl_mpbo
                End If
                Return _BancoMbl_mpbo_W
            End Get
        End Property

        Public ReadOnly Property TipoMbl_mpbo() As WhereParameter
            Get
                If _TipoMbl_mpbo_W Is Nothing Then
                    _TipoMbl_mpbo_W = TearOff.TipoMbl_mpbo
                End If
                Return _TipoMbl_mpbo_W
            End Get
        End Property

        Public ReadOnly Property NumMensMbl_mpbo() As WhereParameter
            Get
                If _NumMensMbl_mpbo_W Is Nothing Then
                    _NumMensMbl_mpbo_W = TearOff.NumMensMbl_mpbo
                End If
                Return _NumMensMbl_mpbo_W
            End Get
        End Property

        Private _EmpresaMbl_mpbo_W As WhereParameter = Nothing
        Private _BancoMbl_mpbo_W As WhereParameter = Nothing
        Private _TipoMbl_mpbo_W As WhereParameter = Nothing
        Private _NumMensMbl_mpbo_W As WhereParameter = Nothing

        Public Sub WhereClauseReset()
            ' Both halves of the reset are needed. Clearing only these fields would leave the old
            ' filters in the query. Flushing only the query would leave the properties returning
            ' parameters that are no longer registered, and a later read would not add them back.
            _EmpresaMbl_mpbo_W = Nothing
            _BancoMbl_mpbo_W = Nothing
            _TipoMbl_mpbo_W = Nothing
            _NumMensMbl_mpbo_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily and kept for the life of this WhereClause. It reaches the entity through
        ''' its _clause back-reference.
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
        ' Loads every row of the table with no filter and returns the result of the base
        ' LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal EmpresaMbl_mpbo As Short, ByVal BancoMbl_mpbo As Short, ByVal TipoMbl_mpbo As Byte, ByVal NumMensMbl_mpbo As Byte) As Boolean
        ' The keys of this ListDictionary are Parameter objects and the values are the arguments.
        ' The same dictionary feeds CriaDeclaracaoParametros, which builds the text prefix, and
        ' LoadFromSql, which receives the values. For example, LoadByPrimaryKey(1, 3, 2, 5) sends
        ' SmallInt 1 and 3 and TinyInt 2 and 5. The two Byte arguments accept only 0 to 255.
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_MensagemPadraoBoletoOff.Parameters.EmpresaMbl_mpbo, EmpresaMbl_mpbo)
        parameters.Add(_MensagemPadraoBoletoOff.Parameters.BancoMbl_mpbo, BancoMbl_mpbo)
        parameters.Add(_MensagemPadraoBoletoOff.Parameters.TipoMbl_mpbo, TipoMbl_mpbo)
        parameters.Add(_MensagemPadraoBoletoOff.Parameters.NumMensMbl_mpbo, NumMensMbl_mpbo)
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The SELECT is appended after the declaration prefix, so the declared parameters come
        ' first in the command text. The filter text comes from the base GetWherePrimaryKey.
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As MensagemPadraoBoletoOffColumnNames = Nothing
    Public Function ColumnNamesCOM() As MensagemPadraoBoletoOffColumnNames
        ' Built on first call and then reused, so COM callers always get the same instance.
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New MensagemPadraoBoletoOffColumnNames
        Return _columnNamesCOM
    End Function

    Public Overridable Property EmpresaMbl_mpbo As Short
        Get
            ' The typed getter does no null test. The s_ properties and GetInfoData call
            ' IsColumnNull before they read through it.
            Return MyBase.GetShort(MyBase.GetField(fields._EmpresaMbl_mpbo, ColumnNames.EmpresaMbl_mpbo))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._EmpresaMbl_mpbo, ColumnNames.EmpresaMbl_mpbo), Value)
        End Set
    End Property

    Public Overridable Property BancoMbl_mpbo As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._BancoMbl_mpbo, ColumnNames.BancoMbl_mpbo))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._BancoMbl_mpbo, ColumnNames.BancoMbl_mpbo), Value)
        End Set
    End Property

    Public Overridable Property TipoMbl_mpbo As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._TipoMbl_mpbo, ColumnNames.TipoMbl_mpbo))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._TipoMbl_mpbo, ColumnNames.TipoMbl_mpbo), Value)
        End Set
    End Property

    Public Overridable Property NumMensMbl_mpbo As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields._NumMensMbl_mpbo, ColumnNames.NumMensMbl_mpbo))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields._NumMensMbl_mpbo, ColumnNames.NumMensMbl_mpbo), Value)
        End Set
    End Property

    Public Overridable Property s_EmpresaMbl_mpbo As String
        Get
            ' In the string form, a null column reads as String.Empty, and writing an empty string
            ' sets the column null, so "" round-trips to null. Any other text is parsed by
            ' SetShortAsString and stored through the typed property; for example, "12" stores 12.
            If MyBase.IsColumnNull(ColumnNames.EmpresaMbl_mpbo) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._EmpresaMbl_mpbo, ColumnNames.EmpresaMbl_mpbo))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.EmpresaMbl_mpbo)
            Else
                Me.EmpresaMbl_mpbo = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BancoMbl_mpbo As String
        Get
            If MyBase.IsColumnNull(ColumnNames.BancoMbl_mpbo) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._BancoMbl_mpbo, ColumnNames.BancoMbl_mpbo))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.BancoMbl_mpbo)
            Else
                Me.BancoMbl_mpbo = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoMbl_mpbo As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoMbl_mpbo) Then
                Return String.Empty
            Else
                ' Same pattern as the Short columns. The parsing is left to SetByteAsString, and
                ' the result must fit a Byte, from 0 to 255.
                Return MyBase.GetByteAsString(MyBase.GetField(fields._TipoMbl_mpbo, ColumnNames.TipoMbl_mpbo))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoMbl_mpbo)
            Else
                Me.TipoMbl_mpbo = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumMensMbl_mpbo As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumMensMbl_mpbo) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields._NumMensMbl_mpbo, ColumnNames.NumMensMbl_mpbo))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumMensMbl_mpbo)
            Else
                Me.NumMensMbl_mpbo = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created lazily with this entity as owner, so every filter it builds targets this
            ' entity's Query.
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    Public Class Parameters

        ''' <summary>
        ''' Each read calls CriaADODBAParameter again rather than caching a Parameter. The name is
        ''' the column name prefixed with "@", and the SQL type follows the property type: SmallInt
        ''' for Short, TinyInt for Byte. GetInsertCommand depends on this naming, because it strips
        ''' "@" to get the column names.
        ''' </summary>
        Public Shared ReadOnly Property EmpresaMbl_mpbo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaMbl_mpbo", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BancoMbl_mpbo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BancoMbl_mpbo", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoMbl_mpbo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoMbl_mpbo", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMensMbl_mpbo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMensMbl_mpbo", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    <ComClass()> _
    Public Class MensagemPadraoBoletoOffColumnNames

        Public ReadOnly Property EmpresaMbl_mpbo As String
            Get
                Return ColumnNames.EmpresaMbl_mpbo
            End Get
        End Property

        Public ReadOnly Property BancoMbl_mpbo As String
            Get
                Return ColumnNames.BancoMbl_mpbo
            End Get
        End Property

        Public ReadOnly Property TipoMbl_mpbo As String
            Get
                Return ColumnNames.TipoMbl_mpbo
            End Get
        End Property

        Public ReadOnly Property NumMensMbl_mpbo As String
            Get
                Return ColumnNames.NumMensMbl_mpbo
            End Get
        End Property

    End Class

    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' These strings must match the table's column names exactly. They key GetField,
        ''' IsColumnNull, SetColumnNull and the where filters.
        ''' </summary>
        Public Const EmpresaMbl_mpbo As String = "EmpresaMbl_mpbo"
        Public Const BancoMbl_mpbo As String = "BancoMbl_mpbo"
        Public Const TipoMbl_mpbo As String = "TipoMbl_mpbo"
        Public Const NumMensMbl_mpbo As String = "NumMensMbl_mpbo"
    End Class

    Private Class MyFields
        Public _EmpresaMbl_mpbo As UAUADODB.Field
        Public _BancoMbl_mpbo As UAUADODB.Field
        Public _TipoMbl_mpbo As UAUADODB.Field
        Public _NumMensMbl_mpbo As UAUADODB.Field
    End Class

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' The column list and the placeholders are both built from the collection that
        ' CreateParameters fills, so they stay in step. Each parameter name, minus "@", becomes a
        ' bracketed column, and each parameter adds one positional "?".
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. With the four
        ' parameters, the text becomes INSERT INTO [MensagemPadraoBoletoOff]
        ' ([EmpresaMbl_mpbo],[BancoMbl_mpbo],[TipoMbl_mpbo],[NumMensMbl_mpbo]) VALUES (?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' GetSQLUpdate builds the statement from the parameter collection. Every column of this
        ' table is a key column, so the collection holds exactly the four key parameters.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The four key parameters must be appended before CriaDeclaracaoParametros reads cmd, so
        ' that the declaration covers all of them. The DELETE text is added after that prefix.
        cmd.Parameters.Append(Parameters.EmpresaMbl_mpbo)
        cmd.Parameters.Append(Parameters.BancoMbl_mpbo)
        cmd.Parameters.Append(Parameters.TipoMbl_mpbo)
        cmd.Parameters.Append(Parameters.NumMensMbl_mpbo)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' This order (Empresa, Banco, Tipo, NumMens) sets the column and placeholder order of the
        ' insert command. It is the same order used by GetDeleteCommand and GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.EmpresaMbl_mpbo)
        cmd.Parameters.Append(Parameters.BancoMbl_mpbo)
        cmd.Parameters.Append(Parameters.TipoMbl_mpbo)
        cmd.Parameters.Append(Parameters.NumMensMbl_mpbo)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' These literals repeat the ColumnNames constants. Renaming a column means changing both
        ' places.
        Return New String() {"EmpresaMbl_mpbo", "BancoMbl_mpbo", "TipoMbl_mpbo", "NumMensMbl_mpbo"}
    End Function

    Public Overloads Sub AddNew(ByVal objMensagemPadraoBoletoOffInfo As MensagemPadraoBoletoOffInfo)
        ' The base AddNew runs first so that the assignments below land on the new row. A null
        ' column in the info object stays null here instead of becoming 0.
        MyBase.AddNew()
        If objMensagemPadraoBoletoOffInfo.IsColumnNull(ColumnNames.EmpresaMbl_mpbo) Then
            Me.SetColumnNull(ColumnNames.EmpresaMbl_mpbo)
        Else
            Me.EmpresaMbl_mpbo = objMensagemPadraoBoletoOffInfo.EmpresaMbl_mpbo
        End If
        If objMensagemPadraoBoletoOffInfo.IsColumnNull(ColumnNames.BancoMbl_mpbo) Then
            Me.SetColumnNull(ColumnNames.BancoMbl_mpbo)
        Else
            Me.BancoMbl_mpbo = objMensagemPadraoBoletoOffInfo.BancoMbl_mpbo
        End If
        If objMensagemPadraoBoletoOffInfo.IsColumnNull(ColumnNames.TipoMbl_mpbo) Then
            Me.SetColumnNull(ColumnNames.TipoMbl_mpbo)
        Else
            Me.TipoMbl_mpbo = objMensagemPadraoBoletoOffInfo.TipoMbl_mpbo
        End If
        If objMensagemPadraoBoletoOffInfo.IsColumnNull(ColumnNames.NumMensMbl_mpbo) Then
            Me.SetColumnNull(ColumnNames.NumMensMbl_mpbo)
        Else
            Me.NumMensMbl_mpbo = objMensagemPadraoBoletoOffInfo.NumMensMbl_mpbo
        End If
    End Sub

    Public Overloads Sub Insert(ByVal objMensagemPadraoBoletoOffInfo As MensagemPadraoBoletoOffInfo)
        ' Passes the info object straight to the base Insert; nothing is copied in this class.
        MyBase.Insert(objMensagemPadraoBoletoOffInfo)
    End Sub

    Public Overloads Sub Alter(ByVal objMensagemPadraoBoletoOffInfo As MensagemPadraoBoletoOffInfo)
        MyBase.Alter(objMensagemPadraoBoletoOffInfo)
    End Sub

    ''' <summary>Deletes every standard message of the bank and company, of any type and number.</summary>
    Public Overloads Sub Delete(ByVal BancoMbl_mpbo As Short, ByVal EmpresaMbl_mpbo As Short)
        ' Only two of the four key columns are filtered, so rows match across every TipoMbl_mpbo
        ' and NumMensMbl_mpbo. The names @BancoMbl_mpbo and @EmpresaMbl_mpbo in the SQL text must
        ' match the names created by Parameters.
        Dim parametros As New ListDictionary
        parametros.Add(Parameters.BancoMbl_mpbo, BancoMbl_mpbo)
        parametros.Add(Parameters.EmpresaMbl_mpbo, EmpresaMbl_mpbo)
        Me.ExecuteSql("DELETE FROM [" + Me.QuerySource + "] WHERE BancoMbl_mpbo = @BancoMbl_mpbo AND EmpresaMbl_mpbo = @EmpresaMbl_mpbo", parametros)
    End Sub

    Public Overloads Sub Delete(ByVal objMensagemPadraoBoletoOffInfo As MensagemPadraoBoletoOffInfo)
        MyBase.Delete(objMensagemPadraoBoletoOffInfo)
    End Sub

    Public Function GetInfoData() As MensagemPadraoBoletoOffInfo
        Dim objMensagemPadraoBoletoOffInfo As MensagemPadraoBoletoOffInfo = New MensagemPadraoBoletoOffInfo
        ' When no row is loaded, or the cursor is past EOF, a new empty info object is returned.
        ' Null columns are skipped, so those members of the info object are left untouched.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.EmpresaMbl_mpbo) Then objMensagemPadraoBoletoOffInfo.EmpresaMbl_mpbo = Me.EmpresaMbl_mpbo
            If Not Me.IsColumnNull(ColumnNames.BancoMbl_mpbo) Then objMensagemPadraoBoletoOffInfo.BancoMbl_mpbo = Me.BancoMbl_mpbo
            If Not Me.IsColumnNull(ColumnNames.TipoMbl_mpbo) Then objMensagemPadraoBoletoOffInfo.TipoMbl_mpbo = Me.TipoMbl_mpbo
            If Not Me.IsColumnNull(ColumnNames.NumMensMbl_mpbo) Then objMensagemPadraoBoletoOffInfo.NumMensMbl_mpbo = Me.NumMensMbl_mpbo
        End If
        Return objMensagemPadraoBoletoOffInfo
    End Function

End Class
