' Maps the ProcessoSuspensao table onto an ADO-backed entity. It loads rows either by a full scan
' or by the two-column key, exposes each of the seven columns as typed and string properties over
' the current row, and supplies the insert, update and delete commands that the base entity runs.
' Column names, ADODB parameter definitions and cached Field slots live in nested classes that the
' rest of the class reads from, so a new column has to be added to each of them. Where, Aggregate
' and Joins build query conditions lazily on the entity's shared Query object. AddNew, Insert,
' Alter and Delete take a ProcessoSuspensaoInfo and validate it first, and GetInfoData copies the
' current row back into such an object.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' MustInherit, so callers work through a concrete subclass; Delete(info) below creates a
''' ProcessoSuspensao, which is that kind of subclass. Every SQL statement built here reads the
''' table name from QuerySource rather than repeating the literal.
''' </summary>
Public MustInherit Class _ProcessoSuspensao
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' Set before any load or command is built, because LoadAll, LoadByPrimaryKey, the insert
        ' and delete commands and every Where tear-off read QuerySource when they run.
        Me.QuerySource = "ProcessoSuspensao"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns whatever LoadFromSql reports. No parameters are passed, since the statement has no
    ''' placeholders and selects every row of the table.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most the row whose two key columns match. It takes Numero_susp first and
    ''' NumProcesso_susp second, which is the same order GetPrimaryKeyFields and GetDeleteCommand
    ''' use for the key.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Numero_susp As Integer, ByVal NumProcesso_susp As Integer) As Boolean
        ' The dictionary is keyed by the ADODB Parameter objects from the Parameters class and
        ' maps each one to its value. The same dictionary is handed to LoadFromSql as the
        ' parameter set.
        Dim parameters As New Collections.Specialized.ListDictionary
        Dim whdef As String = ""

        parameters.Add(_ProcessoSuspensao.Parameters.Numero_susp, Numero_susp)
        parameters.Add(_ProcessoSuspensao.Parameters.NumProcesso_susp, NumProcesso_susp)

        ' CriaDeclaracaoParametros turns the dictionary into text that goes before the SELECT.
        ' That text and the WHERE condition below both refer to the same two parameter names.
        Dim stSQL As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(CType(parameters, IDictionary))
        ' whdef is still empty at this point, so stSQL ends with the literal "WHERE ". The actual
        ' condition is joined on in the LoadFromSql call, which means the statement is complete
        ' only after the next two lines run.
        stSQL = stSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whdef

        ' GetWherePrimaryKey gives the key condition for the columns listed in
        ' GetPrimaryKeyFields. That list has to agree with the two parameters added above, or the
        ' condition will name parameters that were never supplied.
        whdef = MyBase.GetWherePrimaryKey
        ' Concatenating here appends the key condition straight after "WHERE ". For example, the
        ' result has the shape prefix text, then SELECT * FROM [ProcessoSuspensao] WHERE, then the
        ' key condition.
        Return MyBase.LoadFromSql(stSQL & whdef, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#Region "ColumnNamesCOM"
    ''' <summary>
    ''' A COM-visible mirror of ColumnNames. It exposes the same seven names as instance properties,
    ''' because the ColumnNames constants are hidden from COM by ComVisible(False).
    ''' </summary>
    <ComClass()>
    Public Class ProcessoSuspensaoColumnNames

        Public ReadOnly Property NumProcesso_susp() As String
            Get
                Return "NumProcesso_susp"
            End Get
        End Property

        Public ReadOnly Property Numero_susp() As String
            Get
                Return "Numero_susp"
            End Get
        End Property

        Public ReadOnly Property IndSuspensao_susp() As String
            Get
                Return "IndSuspensao_susp"
            End Get
        End Property

        Public ReadOnly Property DataDecisao_susp() As String
            Get
                Return "DataDecisao_susp"
            End Get
        End Property

        Public ReadOnly Property IndDeposito_susp() As String
            Get
                Return "IndDeposito_susp"
            End Get
        End Property

        Public ReadOnly Property DataAlt_susp() As String
            Get
                Return "DataAlt_susp"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_susp() As String
            Get
                Return "UsrAlt_susp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Filled on the first ColumnNamesCOM call and reused afterwards, so every COM caller of this
    ''' entity shares a single instance.
    ''' </summary>
    Private alc As ProcessoSuspensaoColumnNames

    ''' <summary>
    ''' Creates the names object on first use and returns the cached one on later calls. It holds no
    ''' state besides constant strings, so sharing it has no effect on the results.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProcessoSuspensaoColumnNames
        If alc Is Nothing Then
            alc = New ProcessoSuspensaoColumnNames
        End If
        Return alc
    End Function

#End Region

    ''' <summary>
    ''' Compile-time column names for .NET callers. The Where, Aggregate and Join tear-offs use
    ''' these values to name the column of each condition, and TearOffJoinParameter also uses them
    ''' as dictionary keys.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const NumProcesso_susp As String = "NumProcesso_susp"
        Public Const Numero_susp As String = "Numero_susp"
        Public Const IndSuspensao_susp As String = "IndSuspensao_susp"
        Public Const DataDecisao_susp As String = "DataDecisao_susp"
        Public Const IndDeposito_susp As String = "IndDeposito_susp"
        Public Const DataAlt_susp As String = "DataAlt_susp"
        Public Const UsrAlt_susp As String = "UsrAlt_susp"

    End Class

    ''' <summary>
    ''' One factory property per column. Each one pairs the "@"-prefixed column name with its SQL
    ''' type and size. GetInsertCommand and AddJoinCondition get column names back by removing the
    ''' "@", so the text after the "@" has to match the column name exactly.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Each read calls CriaADODBAParameter again instead of returning a stored object, so every
        ''' command, dictionary and condition gets the result of its own call. A size of 0 appears
        ''' wherever the type is fixed-width, for example Int.
        ''' </summary>
        Public Shared ReadOnly Property NumProcesso_susp() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProcesso_susp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Numero_susp() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Numero_susp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IndSuspensao_susp() As UAUADODB.Parameter
            Get
                ' Declared as VarChar with size 2. Values longer than that are not trimmed
                ' anywhere in this class.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IndSuspensao_susp", System.Data.SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property DataDecisao_susp() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataDecisao_susp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IndDeposito_susp() As UAUADODB.Parameter
            Get
                ' Bit maps to the Boolean IndDeposito_susp property. The string form of this
                ' column goes through GetBooleanAsString and SetBooleanAsString.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IndDeposito_susp", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_susp() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_susp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_susp() As UAUADODB.Parameter
            Get
                ' Declared as VarChar with size 8. ValidaDadosNotNull requires this column to be
                ' set on every AddNew, Insert and Alter.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_susp", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds one ADODB Field slot per column. Each column property passes its slot to GetField
    ''' together with the column name, so the Field can be found through that slot.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Plain holder with one Field-typed slot per column. It contains no logic, and nothing here
    ''' fills the slots except whatever GetField does with them.
    ''' </summary>
    Private Class MyFields

        Private _NumProcesso_susp As UAUADODB.Field
        Public Property NumProcesso_susp() As UAUADODB.Field
            Get
                Return _NumProcesso_susp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumProcesso_susp = Value
            End Set
        End Property

        Private _Numero_susp As UAUADODB.Field
        Public Property Numero_susp() As UAUADODB.Field
            Get
                Return _Numero_susp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Numero_susp = Value
            End Set
        End Property

        Private _IndSuspensao_susp As UAUADODB.Field
        Public Property IndSuspensao_susp() As UAUADODB.Field
            Get
                Return _IndSuspensao_susp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IndSuspensao_susp = Value
            End Set
        End Property

        Private _DataDecisao_susp As UAUADODB.Field
        Public Property DataDecisao_susp() As UAUADODB.Field
            Get
                Return _DataDecisao_susp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataDecisao_susp = Value
            End Set
        End Property

        Private _IndDeposito_susp As UAUADODB.Field
        Public Property IndDeposito_susp() As UAUADODB.Field
            Get
                Return _IndDeposito_susp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IndDeposito_susp = Value
            End Set
        End Property

        Private _DataAlt_susp As UAUADODB.Field
        Public Property DataAlt_susp() As UAUADODB.Field
            Get
                Return _DataAlt_susp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAlt_susp = Value
            End Set
        End Property

        Private _UsrAlt_susp As UAUADODB.Field
        Public Property UsrAlt_susp() As UAUADODB.Field
            Get
                Return _UsrAlt_susp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrAlt_susp = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Typed accessors that read and write the current row. Each one resolves the Field through
    ''' GetField with its MyFields slot and the column name, then converts through the matching base
    ''' Get/Set helper.
    ''' </summary>
    Public Overridable Property NumProcesso_susp() As Integer
        Get
            ' If the name string here differs from the MyFields slot or from ColumnNames, the
            ' property reads a different column or fails, because the name is repeated by hand
            ' rather than taken from ColumnNames.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProcesso_susp, "NumProcesso_susp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProcesso_susp, "NumProcesso_susp"), Value)
        End Set
    End Property
    Public Overridable Property Numero_susp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Numero_susp, "Numero_susp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Numero_susp, "Numero_susp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' String column, so it comes back through GetString. GetInfoData checks IsColumnNull before
    ''' reading it, which keeps a null from being copied into the info object.
    ''' </summary>
    Public Overridable Property IndSuspensao_susp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.IndSuspensao_susp, "IndSuspensao_susp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.IndSuspensao_susp, "IndSuspensao_susp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Date column, read through GetDateTime. The string counterpart s_DataDecisao_susp is the one
    ''' that maps a null to String.Empty.
    ''' </summary>
    Public Overridable Property DataDecisao_susp() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataDecisao_susp, "DataDecisao_susp"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataDecisao_susp, "DataDecisao_susp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Boolean view of the Bit column. A null in the column is not distinguished here; callers
    ''' check IsColumnNull first, as AddNew and GetInfoData do.
    ''' </summary>
    Public Overridable Property IndDeposito_susp() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.IndDeposito_susp, "IndDeposito_susp"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.IndDeposito_susp, "IndDeposito_susp"), Value)
        End Set
    End Property
    Public Overridable Property DataAlt_susp() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_susp, "DataAlt_susp"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_susp, "DataAlt_susp"), Value)
        End Set
    End Property
    Public Overridable Property UsrAlt_susp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_susp, "UsrAlt_susp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_susp, "UsrAlt_susp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties give a string view in which String.Empty stands for a database null in
    ''' both directions. For example, reading a null NumProcesso_susp returns "", and assigning ""
    ''' marks the column null instead of storing a value.
    ''' </summary>
    Public Overridable Property s_NumProcesso_susp() As String
        Get
            ' The null check runs before GetField. That way a null column never reaches
            ' GetIntegerAsString.
            If Me.IsColumnNull("NumProcesso_susp") Then Return String.Empty
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcesso_susp, "NumProcesso_susp"))
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty string means null here. A string made only of spaces is not
            ' treated as empty, so it goes on to SetIntegerAsString.
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumProcesso_susp")
            Else
                ' The text is converted by SetIntegerAsString and then assigned through the typed
                ' NumProcesso_susp property. Any conversion failure therefore comes out of that
                ' helper, before the row changes.
                NumProcesso_susp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same empty-string and null mapping as s_NumProcesso_susp, applied to the other key column.
    ''' </summary>
    Public Overridable Property s_Numero_susp() As String
        Get
            If Me.IsColumnNull("Numero_susp") Then Return String.Empty
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Numero_susp, "Numero_susp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Numero_susp")
            Else
                Numero_susp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String column routed through GetStringAsString and SetStringAsString. Assigning "" stores a
    ''' null, never an empty string, so an empty IndSuspensao_susp cannot be written through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_IndSuspensao_susp() As String
        Get
            If Me.IsColumnNull("IndSuspensao_susp") Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(fields.IndSuspensao_susp, "IndSuspensao_susp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("IndSuspensao_susp")
            Else
                IndSuspensao_susp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date text is parsed by SetDateTimeAsString on assignment. When reading, a null date comes
    ''' back as "" rather than as a formatted default date.
    ''' </summary>
    Public Overridable Property s_DataDecisao_susp() As String
        Get
            If Me.IsColumnNull("DataDecisao_susp") Then Return String.Empty
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataDecisao_susp, "DataDecisao_susp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataDecisao_susp")
            Else
                DataDecisao_susp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Bit column exposed as text. "" maps to null, and any other text goes through
    ''' SetBooleanAsString into the Boolean property.
    ''' </summary>
    Public Overridable Property s_IndDeposito_susp() As String
        Get
            If Me.IsColumnNull("IndDeposito_susp") Then Return String.Empty
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.IndDeposito_susp, "IndDeposito_susp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("IndDeposito_susp")
            Else
                IndDeposito_susp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same date mapping as s_DataDecisao_susp. ValidaDadosNotNull requires DataAlt_susp on info
    ''' objects, but that check does not cover this property.
    ''' </summary>
    Public Overridable Property s_DataAlt_susp() As String
        Get
            If Me.IsColumnNull("DataAlt_susp") Then Return String.Empty
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_susp, "DataAlt_susp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_susp")
            Else
                DataAlt_susp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Assigning "" makes UsrAlt_susp null in the row. That differs from the info-object path,
    ''' where ValidaDadosNotNull rejects a missing UsrAlt_susp.
    ''' </summary>
    Public Overridable Property s_UsrAlt_susp() As String
        Get
            If Me.IsColumnNull("UsrAlt_susp") Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_susp, "UsrAlt_susp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_susp")
            Else
                UsrAlt_susp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on the first read of Where and kept for the life of the entity. Its cached
    ''' conditions therefore persist across loads until WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Builds WHERE conditions on the entity's shared Query. Each cached column property adds its
    ''' condition once, and the TearOff properties add a new condition on every read.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause
        Public Sub New(ByVal entity As DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily and kept, so all tear-off reads go through one instance bound to this
        ''' clause and, through it, to the entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Dim _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Every property read builds a WhereParameter with the Equal operand and registers it on
        ''' the entity's Query under QuerySource. Reading the same property twice adds two
        ''' conditions, which is what allows two conditions on one column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProcesso_susp() As WhereParameter
                Get
                    ' Starts as an Equal condition on the column. The parameter object comes from
                    ' a fresh Parameters call, so it is not shared with commands or other
                    ' conditions.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcesso_susp, Parameters.NumProcesso_susp, DAL.WhereParameter.Operand.Equal)
                    ' The entity is reached through the owning WhereClause's private _entity
                    ' field, which a nested class may read. The condition is attached to the query
                    ' at this point, before the caller sets any value on it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_susp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_susp, Parameters.Numero_susp, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndSuspensao_susp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndSuspensao_susp, Parameters.IndSuspensao_susp, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataDecisao_susp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDecisao_susp, Parameters.DataDecisao_susp, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndDeposito_susp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndDeposito_susp, Parameters.IndDeposito_susp, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_susp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_susp, Parameters.DataAlt_susp, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_susp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_susp, Parameters.UsrAlt_susp, DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers a condition through the tear-off and caches it, and later reads
        ''' return that same object. Setting a value twice therefore changes one condition instead
        ''' of adding a second.
        ''' </summary>
        Public ReadOnly Property NumProcesso_susp() As WhereParameter
            Get
                If _NumProcesso_susp_W Is Nothing Then
                    _NumProcesso_susp_W = TearOff.NumProcesso_susp
                End If
                Return _NumProcesso_susp_W
            End Get
        End Property

        Public ReadOnly Property Numero_susp() As WhereParameter
            Get
                If _Numero_susp_W Is Nothing Then
                    _Numero_susp_W = TearOff.Numero_susp
                End If
                Return _Numero_susp_W
            End Get
        End Property

        Public ReadOnly Property IndSuspensao_susp() As WhereParameter
            Get
                If _IndSuspensao_susp_W Is Nothing Then
                    _IndSuspensao_susp_W = TearOff.IndSuspensao_susp
                End If
                Return _IndSuspensao_susp_W
            End Get
        End Property

        Public ReadOnly Property DataDecisao_susp() As WhereParameter
            Get
                If _DataDecisao_susp_W Is Nothing Then
                    _DataDecisao_susp_W = TearOff.DataDecisao_susp
                End If
                Return _DataDecisao_susp_W
            End Get
        End Property

        Public ReadOnly Property IndDeposito_susp() As WhereParameter
            Get
                If _IndDeposito_susp_W Is Nothing Then
                    _IndDeposito_susp_W = TearOff.IndDeposito_susp
                End If
                Return _IndDeposito_susp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_susp() As WhereParameter
            Get
                If _DataAlt_susp_W Is Nothing Then
                    _DataAlt_susp_W = TearOff.DataAlt_susp
                End If
                Return _DataAlt_susp_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_susp() As WhereParameter
            Get
                If _UsrAlt_susp_W Is Nothing Then
                    _UsrAlt_susp_W = TearOff.UsrAlt_susp
                End If
                Return _UsrAlt_susp_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. A slot is filled on first access and cleared only by
        ''' WhereClauseReset.
        ''' </summary>
        Private _NumProcesso_susp_W As WhereParameter = Nothing
        Private _Numero_susp_W As WhereParameter = Nothing
        Private _IndSuspensao_susp_W As WhereParameter = Nothing
        Private _DataDecisao_susp_W As WhereParameter = Nothing
        Private _IndDeposito_susp_W As WhereParameter = Nothing
        Private _DataAlt_susp_W As WhereParameter = Nothing
        Private _UsrAlt_susp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached condition and then flushes the Query's where parameters. The next
        ''' read of a column property registers a fresh condition instead of returning one that is
        ''' no longer in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumProcesso_susp_W = Nothing
            _Numero_susp_W = Nothing
            _IndSuspensao_susp_W = Nothing
            _DataDecisao_susp_W = Nothing
            _IndDeposito_susp_W = Nothing
            _DataAlt_susp_W = Nothing
            _UsrAlt_susp_W = Nothing
            ' Flushing runs after the caches are cleared. Both steps are needed: clearing only the
            ' caches would leave the old conditions in the query, and flushing only would leave
            ' the properties returning detached objects.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the conditions. It is set once by the constructor, and
        ''' the tear-off reaches it through the _clause reference.
        ''' </summary>
        Private _entity As DAL.BusinessEntity
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Conditions are added through AddAggregateParameter and
    ''' carry no operand or table name.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause
        Public Sub New(ByVal entity As DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily created and kept, just like the Where tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Dim _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each read creates an AggregateParameter for the column and appends it to the Query's
        ''' aggregate list. Repeated reads append repeated entries.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProcesso_susp() As AggregateParameter
                Get
                    ' The local is named where, but it holds an AggregateParameter built from the
                    ' column name and its parameter definition.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcesso_susp, Parameters.NumProcesso_susp)
                    ' Unlike the where conditions, this call gets no QuerySource. The aggregate is
                    ' registered without a table name.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_susp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_susp, Parameters.Numero_susp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndSuspensao_susp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndSuspensao_susp, Parameters.IndSuspensao_susp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataDecisao_susp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDecisao_susp, Parameters.DataDecisao_susp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndDeposito_susp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndDeposito_susp, Parameters.IndDeposito_susp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_susp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_susp, Parameters.DataAlt_susp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_susp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_susp, Parameters.UsrAlt_susp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Returns the cached aggregate for the column, registering it through the tear-off only on
        ''' the first read.
        ''' </summary>
        Public ReadOnly Property NumProcesso_susp() As AggregateParameter
            Get
                If _NumProcesso_susp_W Is Nothing Then
                    _NumProcesso_susp_W = TearOff.NumProcesso_susp
                End If
                Return _NumProcesso_susp_W
            End Get
        End Property

        Public ReadOnly Property Numero_susp() As AggregateParameter
            Get
                If _Numero_susp_W Is Nothing Then
                    _Numero_susp_W = TearOff.Numero_susp
                End If
                Return _Numero_susp_W
            End Get
        End Property

        Public ReadOnly Property IndSuspensao_susp() As AggregateParameter
            Get
                If _IndSuspensao_susp_W Is Nothing Then
                    _IndSuspensao_susp_W = TearOff.IndSuspensao_susp
                End If
                Return _IndSuspensao_susp_W
            End Get
        End Property

        Public ReadOnly Property DataDecisao_susp() As AggregateParameter
            Get
                If _DataDecisao_susp_W Is Nothing Then
                    _DataDecisao_susp_W = TearOff.DataDecisao_susp
                End If
                Return _DataDecisao_susp_W
            End Get
        End Property

        Public ReadOnly Property IndDeposito_susp() As AggregateParameter
            Get
                If _IndDeposito_susp_W Is Nothing Then
                    _IndDeposito_susp_W = TearOff.IndDeposito_susp
                End If
                Return _IndDeposito_susp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_susp() As AggregateParameter
            Get
                If _DataAlt_susp_W Is Nothing Then
                    _DataAlt_susp_W = TearOff.DataAlt_susp
                End If
                Return _DataAlt_susp_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_susp() As AggregateParameter
            Get
                If _UsrAlt_susp_W Is Nothing Then
                    _UsrAlt_susp_W = TearOff.UsrAlt_susp
                End If
                Return _UsrAlt_susp_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the aggregate properties. They are cleared only by AggregateClauseReset.
        ''' </summary>
        Private _NumProcesso_susp_W As AggregateParameter = Nothing
        Private _Numero_susp_W As AggregateParameter = Nothing
        Private _IndSuspensao_susp_W As AggregateParameter = Nothing
        Private _DataDecisao_susp_W As AggregateParameter = Nothing
        Private _IndDeposito_susp_W As AggregateParameter = Nothing
        Private _DataAlt_susp_W As AggregateParameter = Nothing
        Private _UsrAlt_susp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the aggregate caches and then flushes the Query's aggregate list, keeping the two
        ''' in step. It has no effect on where conditions or joins.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumProcesso_susp_W = Nothing
            _Numero_susp_W = Nothing
            _IndSuspensao_susp_W = Nothing
            _DataDecisao_susp_W = Nothing
            _IndDeposito_susp_W = Nothing
            _DataAlt_susp_W = Nothing
            _UsrAlt_susp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As DAL.BusinessEntity
    End Class

    ''' <summary>
    ''' Wraps one DAL.JoinParameter and exposes this table's columns as join conditions. All
    ''' conditions are stored in the JoinParameter's JoinConditions dictionary, keyed by column
    ''' name.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
        ''' <summary>
        ''' Holds the JoinParameter passed in without copying it. Every clause built over the same
        ''' JoinParameter reads and changes the same conditions.
        ''' </summary>
        Public Sub New(ByVal JParameter As DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is given the JoinParameter itself, not this clause, so it works directly on
        ''' the shared JoinConditions dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes through to the JoinParameter, adding a column from the joined table to the
        ''' result. The name is passed unchanged.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared dictionary and the cached condition fields together. If the caches
        ''' were left filled, the properties below would return conditions that are no longer in the
        ''' JoinParameter.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumProcesso_susp_J = Nothing
            _Numero_susp_J = Nothing
            _IndSuspensao_susp_J = Nothing
            _DataDecisao_susp_J = Nothing
            _IndDeposito_susp_J = Nothing
            _DataAlt_susp_J = Nothing
            _UsrAlt_susp_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition keyed by a column name derived from ColumnParameter, or returns the
        ''' existing one under that key. Operand is used only when the condition is created, so a
        ''' later call with a different operand gets the first condition back unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As DAL.JoinCondition
            Dim ColumnName As String
            ' With no source clause, the key is the bare column name, so "@Numero_susp" becomes
            ' "Numero_susp". That is the same key the tear-off properties use, so the two paths
            ' share one entry for the same column.
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the key is qualified by that clause's joined alias. For
                ' example, alias P and parameter "@NumProcesso_susp" give
                ' "[P].[NumProcesso_susp]", which is a separate dictionary entry from the bare
                ' name.
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim jCondition As DAL.JoinCondition
            ' Looking up the key first keeps the dictionary to at most one condition per key.
            ' Without this check a second AddJoinCondition call would try to add a duplicate key.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                jCondition = _joinparameter.JoinConditions.Item(ColumnName)
            Else
                ' Conditions created here pass Nothing for the last argument. The tear-off
                ' conditions pass "ProcessoSuspensao" in that position instead.
                jCondition = New DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jCondition)
            End If
            Return jCondition
        End Function

        Dim _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Join-condition factory over the JoinParameter. Each property returns the existing
        ''' condition under its ColumnNames key, or creates and registers one with the Equal
        ''' operand.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProcesso_susp() As DAL.JoinCondition
                Get
                    Dim jCondition As DAL.JoinCondition
                    ' Because of this lookup, the join tear-off is idempotent. Reading the
                    ' property twice gives the same condition, unlike the Where tear-off, which
                    ' registers a new condition on every read.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProcesso_susp) Then
                        jCondition = _clause.JoinConditions.Item(ColumnNames.NumProcesso_susp)
                    Else
                        ' The last argument names this table literally rather than reading
                        ' QuerySource. The entry is keyed by the bare column name from
                        ' ColumnNames.
                        jCondition = New DAL.JoinCondition(ColumnNames.NumProcesso_susp, Parameters.NumProcesso_susp, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ProcessoSuspensao")
                        _clause.AddJoinCondition(jCondition)
                    End If
                    Return jCondition
                End Get
            End Property

            Public ReadOnly Property Numero_susp() As DAL.JoinCondition
                Get
                    Dim jCondition As DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Numero_susp) Then
                        jCondition = _clause.JoinConditions.Item(ColumnNames.Numero_susp)
                    Else
                        jCondition = New DAL.JoinCondition(ColumnNames.Numero_susp, Parameters.Numero_susp, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ProcessoSuspensao")
                        _clause.AddJoinCondition(jCondition)
                    End If
                    Return jCondition
                End Get
            End Property

            Public ReadOnly Property IndSuspensao_susp() As DAL.JoinCondition
                Get
                    Dim jCondition As DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.IndSuspensao_susp) Then
                        jCondition = _clause.JoinConditions.Item(ColumnNames.IndSuspensao_susp)
                    Else
                        jCondition = New DAL.JoinCondition(ColumnNames.IndSuspensao_susp, Parameters.IndSuspensao_susp, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ProcessoSuspensao")
                        _clause.AddJoinCondition(jCondition)
                    End If
                    Return jCondition
                End Get
            End Property

            Public ReadOnly Property DataDecisao_susp() As DAL.JoinCondition
                Get
                    Dim jCondition As DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataDecisao_susp) Then
                        jCondition = _clause.JoinConditions.Item(ColumnNames.DataDecisao_susp)
                    Else
                        jCondition = New DAL.JoinCondition(ColumnNames.DataDecisao_susp, Parameters.DataDecisao_susp, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ProcessoSuspensao")
                        _clause.AddJoinCondition(jCondition)
                    End If
                    Return jCondition
                End Get
            End Property

            Public ReadOnly Property IndDeposito_susp() As DAL.JoinCondition
                Get
                    Dim jCondition As DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.IndDeposito_susp) Then
                        jCondition = _clause.JoinConditions.Item(ColumnNames.IndDeposito_susp)
                    Else
                        jCondition = New DAL.JoinCondition(ColumnNames.IndDeposito_susp, Parameters.IndDeposito_susp, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ProcessoSuspensao")
                        _clause.AddJoinCondition(jCondition)
                    End If
                    Return jCondition
                End Get
            End Property

            Public ReadOnly Property DataAlt_susp() As DAL.JoinCondition
                Get
                    Dim jCondition As DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_susp) Then
                        jCondition = _clause.JoinConditions.Item(ColumnNames.DataAlt_susp)
                    Else
                        jCondition = New DAL.JoinCondition(ColumnNames.DataAlt_susp, Parameters.DataAlt_susp, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ProcessoSuspensao")
                        _clause.AddJoinCondition(jCondition)
                    End If
                    Return jCondition
                End Get
            End Property

            Public ReadOnly Property UsrAlt_susp() As DAL.JoinCondition
                Get
                    Dim jCondition As DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_susp) Then
                        jCondition = _clause.JoinConditions.Item(ColumnNames.UsrAlt_susp)
                    Else
                        jCondition = New DAL.JoinCondition(ColumnNames.UsrAlt_susp, Parameters.UsrAlt_susp, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ProcessoSuspensao")
                        _clause.AddJoinCondition(jCondition)
                    End If
                    Return jCondition
                End Get
            End Property


            Private _clause As DAL.JoinParameter
        End Class

        ''' <summary>
        ''' Caches the tear-off result. Since the tear-off itself reuses dictionary entries, the
        ''' cache mainly saves repeated lookups; ClearJoinConditions resets it.
        ''' </summary>
        Public ReadOnly Property NumProcesso_susp() As DAL.JoinCondition
            Get
                If _NumProcesso_susp_J Is Nothing Then
                    _NumProcesso_susp_J = TearOff.NumProcesso_susp
                End If
                Return _NumProcesso_susp_J
            End Get
        End Property

        Public ReadOnly Property Numero_susp() As DAL.JoinCondition
            Get
                If _Numero_susp_J Is Nothing Then
                    _Numero_susp_J = TearOff.Numero_susp
                End If
                Return _Numero_susp_J
            End Get
        End Property

        Public ReadOnly Property IndSuspensao_susp() As DAL.JoinCondition
            Get
                If _IndSuspensao_susp_J Is Nothing Then
                    _IndSuspensao_susp_J = TearOff.IndSuspensao_susp
                End If
                Return _IndSuspensao_susp_J
            End Get
        End Property

        Public ReadOnly Property DataDecisao_susp() As DAL.JoinCondition
            Get
                If _DataDecisao_susp_J Is Nothing Then
                    _DataDecisao_susp_J = TearOff.DataDecisao_susp
                End If
                Return _DataDecisao_susp_J
            End Get
        End Property

        Public ReadOnly Property IndDeposito_susp() As DAL.JoinCondition
            Get
                If _IndDeposito_susp_J Is Nothing Then
                    _IndDeposito_susp_J = TearOff.IndDeposito_susp
                End If
                Return _IndDeposito_susp_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_susp() As DAL.JoinCondition
            Get
                If _DataAlt_susp_J Is Nothing Then
                    _DataAlt_susp_J = TearOff.DataAlt_susp
                End If
                Return _DataAlt_susp_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_susp() As DAL.JoinCondition
            Get
                If _UsrAlt_susp_J Is Nothing Then
                    _UsrAlt_susp_J = TearOff.UsrAlt_susp
                End If
                Return _UsrAlt_susp_J
            End Get
        End Property

        ''' <summary>
        ''' Per-clause caches of the join conditions. JoinsProxy builds a new JoinClause on every
        ''' index, so these caches last only as long as the caller keeps that clause.
        ''' </summary>
        Private _NumProcesso_susp_J As DAL.JoinCondition = Nothing
        Private _Numero_susp_J As DAL.JoinCondition = Nothing
        Private _IndSuspensao_susp_J As DAL.JoinCondition = Nothing
        Private _DataDecisao_susp_J As DAL.JoinCondition = Nothing
        Private _IndDeposito_susp_J As DAL.JoinCondition = Nothing
        Private _DataAlt_susp_J As DAL.JoinCondition = Nothing
        Private _UsrAlt_susp_J As DAL.JoinCondition = Nothing
        ''' <summary>
        ''' The shared JoinParameter that every method of this clause reads or changes.
        ''' </summary>
        Private _joinparameter As DAL.JoinParameter
    End Class

    ''' <summary>
    ''' A typed view over the query's join list. Indexing by alias gives a JoinClause for this
    ''' table's columns.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns Nothing for an alias that is not registered, rather than throwing. Callers must
        ''' check the result before using it.
        ''' </summary>
        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' Each index builds a new wrapper around the stored JoinParameter. Conditions
                    ' added through any wrapper end up in the same dictionary, but the wrappers'
                    ' cached fields are not shared.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Lazily created and kept. Its cached aggregates persist until AggregateClauseReset.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Builds a positional INSERT from the same seven parameters CreateParameters appends. Column
    ''' names are the parameter names with "@" removed, each followed by a "?" placeholder, so the
    ''' values bind in the order CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim sb As New System.Text.StringBuilder
        Dim sv As New System.Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The command's parameter list is filled before the loop, and both the column list and the
        ' placeholders are derived from it. Changing CreateParameters therefore changes the INSERT
        ' automatically.
        CreateParameters(cmd)

        ' Each parameter adds "[name]," to the column list and "?," to the values list. For
        ' example, seven parameters give seven bracketed names and "?,?,?,?,?,?,?" once the
        ' trailing comma is cut.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            sb.Append("[")
            sb.Append(param.Name.Replace("@", ""))
            sb.Append("],")
            sv.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each builder. Unlike the load and
        ' delete statements, this text gets no prefix from CriaDeclaracaoParametros.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sb.ToString(0, sb.Length - 1), sv.ToString(0, sv.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE text comes from GetSQLUpdate in the base class, which receives all seven
    ''' parameters in CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' The DELETE carries only the two key parameters. Their order, Numero_susp then
    ''' NumProcesso_susp, matches GetPrimaryKeyFields and LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sb As New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Numero_susp)
        cmd.Parameters.Append(Parameters.NumProcesso_susp)
        ' The CriaDeclaracaoParametros prefix is built from the command's own parameters and then
        ' followed by the DELETE. This is the same prefix-then-statement shape that
        ' LoadByPrimaryKey builds from its dictionary.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' GetWherePrimaryKey supplies the key condition here as well, so the load and delete paths
        ' use one shared definition of the key.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey
        Return cmd
    End Function

    ''' <summary>
    ''' The single place that sets parameter order for inserts and updates. Reordering these lines
    ''' changes both the INSERT column order and the parameter list that GetSQLUpdate receives.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumProcesso_susp)
        cmd.Parameters.Append(Parameters.Numero_susp)
        cmd.Parameters.Append(Parameters.IndSuspensao_susp)
        cmd.Parameters.Append(Parameters.DataDecisao_susp)
        cmd.Parameters.Append(Parameters.IndDeposito_susp)
        cmd.Parameters.Append(Parameters.DataAlt_susp)
        cmd.Parameters.Append(Parameters.UsrAlt_susp)
    End Sub

    ''' <summary>
    ''' Supplies the base class with the key columns that GetWherePrimaryKey presumably reads. Both
    ''' names have to match ColumnNames and the keys used in LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' With an upper bound of 1, the array holds exactly two elements: index 0 is Numero_susp
        ' and index 1 is NumProcesso_susp.
        Dim pk(1) As System.String
        pk(0) = "Numero_susp"
        pk(1) = "NumProcesso_susp"
        Return pk
    End Function


    ''' <summary>
    ''' Positions the cursor by walking forward from the first row, so each call costs time
    ''' proportional to the index. With no rows loaded, every index, including negative ones, ends
    ''' in a single Rewind.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        If Index >= Me.RowCount Then
            Me.Rewind()
            ' An index at or beyond RowCount moves RowCount - 1 times from the first row,
            ' which leaves the cursor on the last row. An index of zero or less leaves it on
            ' the first row. For example, Index 2 calls MoveNext twice and lands on the third
            ' row.
            For ino As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Negative indexes are treated as zero: they land on the first row rather than raising
            ' an error.
            If Index <= 0 Then
                Me.Rewind()
            Else
                ' Rewinding first makes the result independent of where the cursor was. For
                ' example, Index 1 always ends on the second row, whatever row was current before
                ' the call.
                Me.Rewind()
                For ino As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Created on the first read of Joins and registered with the query only once.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' On first use, the new proxy is handed to Query.SetJoins, so joins added through it become
    ''' part of this entity's query. Later reads return the same proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(CType(_joins, DAL.DynamicQuery.ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property


    ''' <summary>
    ''' Shared entry point for the validation that AddNew, Insert and Alter run before touching any
    ''' row. The catch rethrows without wrapping, so the original exception and its stack reach the
    ''' caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objProcessoSuspensaoInfo As ProcessoSuspensaoInfo)
        Try
            ValidaDadosNotNull(objProcessoSuspensaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Numero_susp As Integer, ByVal NumProcesso_susp As Integer)
    End Sub
    ''' <summary>
    ''' Collects the names of required info fields that are missing and raises a single
    ''' ExceptionValoresInvalidos listing them. Only DataAlt_susp and UsrAlt_susp are checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProcessoSuspensaoInfo As ProcessoSuspensaoInfo)
        Dim erro As String = ""
        Try
            If objProcessoSuspensaoInfo.DataAlt_susp = "#12:00:00 AM#" Then
                erro = erro & "DataAlt_susp" & ","
            End If

            ' UsrAlt_susp counts as missing only when it is Nothing. An empty string passes this
            ' check.
            If objProcessoSuspensaoInfo.UsrAlt_susp Is Nothing Then
                erro = erro & "UsrAlt_susp" & ","
            End If


            ' The list keeps its trailing comma. For example, when both fields are missing the
            ' exception receives "DataAlt_susp,UsrAlt_susp,", and when only one is missing it
            ' receives that name followed by a comma.
            If erro <> "" Then
                Throw New ExceptionValoresInvalidos("", erro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    'BusinessEntity - PREPARA PARA INSERT OU UPDATE
    Public Overloads Sub AddNew(ByVal objProcessoSuspensaoInfo As ProcessoSuspensaoInfo)
        ' Behaves as an upsert on the loaded rows: it first looks for a row with the info's key
        ' and adds a new row only when none is found. Any existing match is overwritten in place.
        Try
            ValidaDados(objProcessoSuspensaoInfo)

            ' With no rows loaded, the lookup is skipped and a new row is added directly.
            ' Otherwise FindByPrimaryKey runs, and EOF afterwards means no row has the key.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objProcessoSuspensaoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The keys are always copied, even onto a found row. This matches the key that was
            ' just searched for.
            Me.NumProcesso_susp = objProcessoSuspensaoInfo.NumProcesso_susp
            Me.Numero_susp = objProcessoSuspensaoInfo.Numero_susp

            ' Each nullable column follows the info object's null flag. A null on the info side
            ' nulls the row column instead of copying a default value, so the null survives the
            ' round trip.
            If objProcessoSuspensaoInfo.IsColumnNull(objProcessoSuspensaoInfo.ColumnNames.IndSuspensao_susp) Then
                Me.SetColumnNull(objProcessoSuspensaoInfo.ColumnNames.IndSuspensao_susp)
            Else
                Me.IndSuspensao_susp = objProcessoSuspensaoInfo.IndSuspensao_susp
            End If

            If objProcessoSuspensaoInfo.IsColumnNull(objProcessoSuspensaoInfo.ColumnNames.DataDecisao_susp) Then
                Me.SetColumnNull(objProcessoSuspensaoInfo.ColumnNames.DataDecisao_susp)
            Else
                Me.DataDecisao_susp = objProcessoSuspensaoInfo.DataDecisao_susp
            End If

            If objProcessoSuspensaoInfo.IsColumnNull(objProcessoSuspensaoInfo.ColumnNames.IndDeposito_susp) Then
                Me.SetColumnNull(objProcessoSuspensaoInfo.ColumnNames.IndDeposito_susp)
            Else
                Me.IndDeposito_susp = objProcessoSuspensaoInfo.IndDeposito_susp
            End If

            ' These two columns are copied without a null check, since ValidaDados has already
            ' rejected info objects that lack them.
            Me.DataAlt_susp = objProcessoSuspensaoInfo.DataAlt_susp
            Me.UsrAlt_susp = objProcessoSuspensaoInfo.UsrAlt_susp

        Catch ex As Exception
            Throw
        End Try

    End Sub

    'BusinessEntity - PREPARA PARA INSERT OU UPDATE
    Public Sub Insert(ByVal objProcessoSuspensaoInfo As ProcessoSuspensaoInfo)
        ' Validation runs first, so an info object missing DataAlt_susp or UsrAlt_susp never
        ' reaches the base Insert.
        Try
            ValidaDados(objProcessoSuspensaoInfo)

            MyBase.Insert(objProcessoSuspensaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    'BusinessEntity - PREPARA PARA INSERT OU UPDATE
    Public Sub Alter(ByVal objProcessoSuspensaoInfo As ProcessoSuspensaoInfo)
        ' Same order as Insert: validate first, then let the base Alter do the update.
        Try
            ValidaDados(objProcessoSuspensaoInfo)
            MyBase.Alter(objProcessoSuspensaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    'BusinessEntity - DELETE
    Public Sub Delete(ByVal Numero_susp As Integer, ByVal NumProcesso_susp As Integer)
        ' Builds an info object that carries only the two key values and passes it to the
        ' info-based Delete. No other fields are needed for the delete.
        Try
            ValidaDELETE(Numero_susp, NumProcesso_susp)

            Dim objProcessoSuspensaoInfo As New ProcessoSuspensaoInfo
            objProcessoSuspensaoInfo.Numero_susp = Numero_susp
            objProcessoSuspensaoInfo.NumProcesso_susp = NumProcesso_susp
            Delete(objProcessoSuspensaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    'BusinessEntity - DELETE
    Public Sub Delete(ByVal objProcessoSuspensaoInfo As ProcessoSuspensaoInfo)
        ' Deletes through the base class and then removes the matching row from the loaded rows,
        ' if one is there, so the in-memory set stays consistent with the delete.
        Dim objProcessoSuspensao As New ProcessoSuspensao
        Try
            ValidaDELETE(objProcessoSuspensaoInfo.Numero_susp, objProcessoSuspensaoInfo.NumProcesso_susp)

            ' The base delete runs first. If it throws, the loaded rows are left untouched and the
            ' exception is rethrown.
            MyBase.Delete(objProcessoSuspensaoInfo)

            If Me.RowCount <> 0 Then
                ' Saves the cursor position and filter before the search, because FindByPrimaryKey
                ' moves the cursor. RestaurarPosicaoFiltro at the end puts both back.
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh info object holding only the key is used for the search, matching the
                ' key-only objects built by the integer Delete overload.
                Dim key As New ProcessoSuspensaoInfo
                key.Numero_susp = objProcessoSuspensaoInfo.Numero_susp
                key.NumProcesso_susp = objProcessoSuspensaoInfo.NumProcesso_susp
                Me.FindByPrimaryKey(key)

                If Me.DefaultView.EOF = False Then
                    ' Deletes only the current row, which is the one found by key, and then
                    ' accepts that change alone. Other pending edits in the set are left as they
                    ' were.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    'BusinessEntity.GetInfo(Data)
    Public Function GetInfoData() As ProcessoSuspensaoInfo

        ' Returns a new info object every time. When the cursor is at BOF or EOF, for example on
        ' an empty set, the object comes back with only its own default values.
        Dim objProcessoSuspensaoInfo As New ProcessoSuspensaoInfo

        ' Both the EOF and BOF checks are needed, because reading the column properties requires a
        ' current row.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            objProcessoSuspensaoInfo.NumProcesso_susp = Me.NumProcesso_susp

            objProcessoSuspensaoInfo.Numero_susp = Me.Numero_susp

            ' Columns that are null in the row are skipped, so the info object keeps its own
            ' default for them. The keys, DataAlt_susp and UsrAlt_susp are copied without a null
            ' check.
            If Not Me.IsColumnNull("IndSuspensao_susp") Then
                objProcessoSuspensaoInfo.IndSuspensao_susp = Me.IndSuspensao_susp
            End If

            If Not Me.IsColumnNull("DataDecisao_susp") Then
                objProcessoSuspensaoInfo.DataDecisao_susp = Me.DataDecisao_susp
            End If

            If Not Me.IsColumnNull("IndDeposito_susp") Then
                objProcessoSuspensaoInfo.IndDeposito_susp = Me.IndDeposito_susp
            End If

            objProcessoSuspensaoInfo.DataAlt_susp = Me.DataAlt_susp

            objProcessoSuspensaoInfo.UsrAlt_susp = Me.UsrAlt_susp

        End If

        Return objProcessoSuspensaoInfo

    End Function

End Class
