' Maps the AplicacaoProdutoPisCofins table, whose nine columns are keyed by Num_appc plus
' RegTributario_appc, onto the SqlClientEntity base class. Callers load rows with LoadAll or
' LoadByPrimaryKey and then read or write the current row through typed properties, or through s_
' string properties that treat an empty string as Null. The Where, Aggregate and Joins members
' lazily build condition objects and register them on the base Query, so the registrations build
' up until the matching reset or clear is called. The base class calls the command builders to
' persist changes, and every one of them uses the column order set by CreateParameters and the
' two-column key. The Info-based AddNew, Insert, Alter and Delete wrap the base operations with
' validation, and Delete also keeps the locally loaded rows in step.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Encapsulates the 'AplicacaoProdutoPisCofins' table
''' </summary>
Public MustInherit Class _AplicacaoProdutoPisCofins
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to GetField together
    ''' with the column name. MyFields sets no initial values, so every slot starts as Nothing.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource is the table name used in the SELECT, INSERT and DELETE text built below and
        ' as the source key when WhereClause registers conditions. LoadAll uses it without
        ' brackets, and the other statements wrap it in brackets.
        Me.QuerySource = "AplicacaoProdutoPisCofins"
    End Sub

    '=================================================================
    '  Public Overrides Sub AddNew()
    '=================================================================
    Public Overrides Sub AddNew()
        ' Plain delegation to the base AddNew. The overload that takes an Info object, further
        ' down, adds the key lookup and the field copying.
        MyBase.AddNew()
    End Sub

    '=================================================================
    '  	Public Function LoadAll() As Boolean
    '=================================================================
    '  	Loads all of the records in the database, and sets the currentRow to the first row
    '=================================================================
    Public Function LoadAll() As Boolean

        ' The statement has no placeholders, so no parameter list is passed.
        Dim parametros As ListDictionary = Nothing

        ' The base LoadFromSql runs the text as adCmdText and returns its Boolean result. Every
        ' row of the table is loaded, with no filter applied.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

    End Function

    '=================================================================
    '  	Public Overridable Function LoadByPrimaryKey()  As Boolean
    '=================================================================
    '  	Loads a single record from the database based on the Primary Key
    '  	value specified by the  parameter list.  If no record is found then Me.EOF = True
    '=================================================================
    Public Overridable Function LoadByPrimaryKey(ByVal Num_appc As Short, ByVal RegTributario_appc As Byte) As Boolean

        ' Each key is a Parameter object built by the Parameters class, and each value is the
        ' argument bound to it.
        Dim parametros As ListDictionary = New ListDictionary
        Dim sqlWhere As String = ""

        ' The key parameters are added in the same order, Num_appc then RegTributario_appc, that
        ' GetPrimaryKeyFields and GetDeleteCommand use.
        parametros.Add(_AplicacaoProdutoPisCofins.Parameters.Num_appc, Num_appc)
        parametros.Add(_AplicacaoProdutoPisCofins.Parameters.RegTributario_appc, RegTributario_appc)

        ' CriaDeclaracaoParametros turns the parameter list into text that is placed before the
        ' SELECT, so the statement starts with that text.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' sqlWhere is still empty at this point, so the text ends in "WHERE ". The key predicate
        ' is appended only in the Return statement below.
        sql = sql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere

        ' The predicate comes from the base class, which builds it for this entity's primary key.
        sqlWhere = MyBase.GetWherePrimaryKey()

        ' The final text is the declaration text, then "SELECT * FROM [AplicacaoProdutoPisCofins]
        ' WHERE ", then the key predicate, run with the same two parameters. A key with no match
        ' leaves EOF true rather than raising an error.
        Return MyBase.LoadFromSql(sql + sqlWhere, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Instance properties, unlike the Const members of ColumnNames, become part of this class's
    ''' COM interface, so COM callers read the column names through this class.
    ''' </summary>
    <ComClass()> _
    Public Class AplicacaoProdutoPisCofinsColumnNames

        ''' <summary>
        ''' COM creation needs a public parameterless constructor. This one does nothing else.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Each property returns the same literal as the matching ColumnNames constant, so a column
        ''' rename must change both classes.
        ''' </summary>
        Public ReadOnly Property Num_appc() As String
            Get
                Return "Num_appc"
            End Get
        End Property

        Public ReadOnly Property RegTributario_appc() As String
            Get
                Return "RegTributario_appc"
            End Get
        End Property

        Public ReadOnly Property PorcPis_appc() As String
            Get
                Return "PorcPis_appc"
            End Get
        End Property

        Public ReadOnly Property PorcCofins_appc() As String
            Get
                Return "PorcCofins_appc"
            End Get
        End Property

        Public ReadOnly Property NumSTPisOper_appc() As String
            Get
                Return "NumSTPisOper_appc"
            End Get
        End Property

        Public ReadOnly Property NumSTCofinsOper_appc() As String
            Get
                Return "NumSTCofinsOper_appc"
            End Get
        End Property

        Public ReadOnly Property NumSTPisFin_appc() As String
            Get
                Return "NumSTPisFin_appc"
            End Get
        End Property

        Public ReadOnly Property NumSTCofinsFin_appc() As String
            Get
                Return "NumSTCofinsFin_appc"
            End Get
        End Property

        Public ReadOnly Property IncidenciaTributaria_appc() As String
            Get
                Return "IncidenciaTributaria_appc"
            End Get
        End Property

    End Class

    ' --  PROPERTIES
    Private bo As AplicacaoProdutoPisCofinsColumnNames

    ''' <summary>
    ''' Created on first call and then reused, so every later call on the same entity returns the
    ''' same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As AplicacaoProdutoPisCofinsColumnNames
        If bo Is Nothing Then
            bo = New AplicacaoProdutoPisCofinsColumnNames
        End If

        Return bo
    End Function

#Region "AplicacaoProdutoPisCofins Properties"

    ''' <summary>
    ''' Reads and writes the current row through GetField and the base GetShort or SetShort. A Null
    ''' column is not distinguishable here, so use s_Num_appc or IsColumnNull for that.
    ''' </summary>
    Public Overridable Property Num_appc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Num_appc, ColumnNames.Num_appc))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Num_appc, ColumnNames.Num_appc), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter declared for this column, so the value range is 0 to 255.
    ''' </summary>
    Public Overridable Property RegTributario_appc As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.RegTributario_appc, ColumnNames.RegTributario_appc))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.RegTributario_appc, ColumnNames.RegTributario_appc), value)
        End Set
    End Property

    ''' <summary>
    ''' Double property. The matching parameter is created with adDouble and the extra arguments 18
    ''' and 15.
    ''' </summary>
    Public Overridable Property PorcPis_appc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcPis_appc, ColumnNames.PorcPis_appc))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcPis_appc, ColumnNames.PorcPis_appc), value)
        End Set
    End Property

    ''' <summary>
    ''' Same Double handling as PorcPis_appc, for the second rate column.
    ''' </summary>
    Public Overridable Property PorcCofins_appc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcCofins_appc, ColumnNames.PorcCofins_appc))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcCofins_appc, ColumnNames.PorcCofins_appc), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column. This is one of the four columns that the Info-based AddNew and GetInfoData
    ''' copy only when they are not Null.
    ''' </summary>
    Public Overridable Property NumSTPisOper_appc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSTPisOper_appc, ColumnNames.NumSTPisOper_appc))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumSTPisOper_appc, ColumnNames.NumSTPisOper_appc), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column. Like NumSTPisOper_appc, it gets Null-aware copying in AddNew and
    ''' GetInfoData.
    ''' </summary>
    Public Overridable Property NumSTCofinsOper_appc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSTCofinsOper_appc, ColumnNames.NumSTCofinsOper_appc))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumSTCofinsOper_appc, ColumnNames.NumSTCofinsOper_appc), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column with the same Null-aware copying as the other NumST columns.
    ''' </summary>
    Public Overridable Property NumSTPisFin_appc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSTPisFin_appc, ColumnNames.NumSTPisFin_appc))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumSTPisFin_appc, ColumnNames.NumSTPisFin_appc), value)
        End Set
    End Property

    ''' <summary>
    ''' Last of the four Null-aware Integer columns.
    ''' </summary>
    Public Overridable Property NumSTCofinsFin_appc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSTCofinsFin_appc, ColumnNames.NumSTCofinsFin_appc))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumSTCofinsFin_appc, ColumnNames.NumSTCofinsFin_appc), value)
        End Set
    End Property

    ''' <summary>
    ''' Short, matching the SmallInt parameter for this column. AddNew and GetInfoData copy it even
    ''' when it is Null.
    ''' </summary>
    Public Overridable Property IncidenciaTributaria_appc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.IncidenciaTributaria_appc, ColumnNames.IncidenciaTributaria_appc))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(fields.IncidenciaTributaria_appc, ColumnNames.IncidenciaTributaria_appc), value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' The getter returns String.Empty for a Null column. The setter turns an empty string into
    ''' Null and parses any other text through SetShortAsString before assigning the typed property.
    ''' In VB, comparing with = treats Nothing as equal to String.Empty, so assigning Nothing also
    ''' sets Null. For example, "12" is parsed to 12 and assigned to Num_appc.
    ''' </summary>
    Public Overridable Property s_Num_appc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_appc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_appc, ColumnNames.Num_appc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_appc)
            Else
                Me.Num_appc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-Null rule, parsed through SetByteAsString into the Byte key column.
    ''' </summary>
    Public Overridable Property s_RegTributario_appc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.RegTributario_appc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.RegTributario_appc, ColumnNames.RegTributario_appc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.RegTributario_appc)
            Else
                Me.RegTributario_appc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule. Text is converted by GetDoubleAsString when read and by SetDoubleAsString when
    ''' written.
    ''' </summary>
    Public Overridable Property s_PorcPis_appc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcPis_appc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcPis_appc, ColumnNames.PorcPis_appc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.PorcPis_appc)
            Else
                Me.PorcPis_appc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-Null rule as s_PorcPis_appc, applied to the second rate column.
    ''' </summary>
    Public Overridable Property s_PorcCofins_appc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcCofins_appc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcCofins_appc, ColumnNames.PorcCofins_appc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.PorcCofins_appc)
            Else
                Me.PorcCofins_appc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule, using the Integer conversions of the base class.
    ''' </summary>
    Public Overridable Property s_NumSTPisOper_appc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSTPisOper_appc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSTPisOper_appc, ColumnNames.NumSTPisOper_appc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumSTPisOper_appc)
            Else
                Me.NumSTPisOper_appc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Integer conversion and empty-means-Null rule.
    ''' </summary>
    Public Overridable Property s_NumSTCofinsOper_appc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSTCofinsOper_appc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSTCofinsOper_appc, ColumnNames.NumSTCofinsOper_appc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumSTCofinsOper_appc)
            Else
                Me.NumSTCofinsOper_appc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Integer conversion and empty-means-Null rule.
    ''' </summary>
    Public Overridable Property s_NumSTPisFin_appc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSTPisFin_appc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSTPisFin_appc, ColumnNames.NumSTPisFin_appc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumSTPisFin_appc)
            Else
                Me.NumSTPisFin_appc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Integer conversion and empty-means-Null rule.
    ''' </summary>
    Public Overridable Property s_NumSTCofinsFin_appc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSTCofinsFin_appc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSTCofinsFin_appc, ColumnNames.NumSTCofinsFin_appc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumSTCofinsFin_appc)
            Else
                Me.NumSTCofinsFin_appc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule, using the Short conversions, like s_Num_appc.
    ''' </summary>
    Public Overridable Property s_IncidenciaTributaria_appc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IncidenciaTributaria_appc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.IncidenciaTributaria_appc, ColumnNames.IncidenciaTributaria_appc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.IncidenciaTributaria_appc)
            Else
                Me.IncidenciaTributaria_appc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions for the entity's Query. Each column property hands back one
    ''' WhereParameter per clause, created on first read through TearOff, so reading Where.Num_appc
    ''' twice registers a single condition.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity, whose Query receives every condition registered through this
        ''' clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffWhereParameter per clause, created on first use.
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
        ''' Unlike the cached properties of WhereClause, every property read here builds a new
        ''' WhereParameter and registers it. Two reads of TearOff.Num_appc therefore add two
        ''' separate conditions on the same column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_appc() As WhereParameter
                Get
                    ' Each condition starts with the Equal operand. The parameter from the
                    ' Parameters class supplies the name, type and size.
                    Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].Num_appc, Parameters.Num_appc, WhereParameter.Operand.Equal)
                    ' Registered under the entity's QuerySource. The caller gets back the same
                    ' object that was passed to AddWhereParemeter.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property RegTributario_appc() As WhereParameter
                Get
                    ' Same pattern as Num_appc, for the second key column.
                    Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].RegTributario_appc, Parameters.RegTributario_appc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property PorcPis_appc() As WhereParameter
                Get
                    ' Same pattern, for a Double column.
                    Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].PorcPis_appc, Parameters.PorcPis_appc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property PorcCofins_appc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].PorcCofins_appc, Parameters.PorcCofins_appc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumSTPisOper_appc() As WhereParameter
                Get
                    ' Same pattern, for an Integer column.
                    Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].NumSTPisOper_appc, Parameters.NumSTPisOper_appc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumSTCofinsOper_appc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].NumSTCofinsOper_appc, Parameters.NumSTCofinsOper_appc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumSTPisFin_appc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].NumSTPisFin_appc, Parameters.NumSTPisFin_appc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumSTCofinsFin_appc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].NumSTCofinsFin_appc, Parameters.NumSTCofinsFin_appc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property IncidenciaTributaria_appc() As WhereParameter
                Get
                    ' Same pattern, for the last column.
                    Dim whereParam As WhereParameter = New WhereParameter([ColumnNames].IncidenciaTributaria_appc, Parameters.IncidenciaTributaria_appc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            ''' <summary>
            ''' Link back to the owning clause, which gives access to its entity and Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Cached, so only the first read goes through TearOff and registers a condition. Later
        ''' reads return the same object until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_appc() As WhereParameter
            Get
                If _Num_appc_W Is Nothing Then
                    _Num_appc_W = TearOff.Num_appc
                End If
                Return _Num_appc_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Num_appc.
        ''' </summary>
        Public ReadOnly Property RegTributario_appc() As WhereParameter
            Get
                If _RegTributario_appc_W Is Nothing Then
                    _RegTributario_appc_W = TearOff.RegTributario_appc
                End If
                Return _RegTributario_appc_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Num_appc.
        ''' </summary>
        Public ReadOnly Property PorcPis_appc() As WhereParameter
            Get
                If _PorcPis_appc_W Is Nothing Then
                    _PorcPis_appc_W = TearOff.PorcPis_appc
                End If
                Return _PorcPis_appc_W
            End Get
        End Property

        Public ReadOnly Property PorcCofins_appc() As WhereParameter
            Get
                If _PorcCofins_appc_W Is Nothing Then
                    _PorcCofins_appc_W = TearOff.PorcCofins_appc
                End If
                Return _PorcCofins_appc_W
            End Get
        End Property

        Public ReadOnly Property NumSTPisOper_appc() As WhereParameter
            Get
                If _NumSTPisOper_appc_W Is Nothing Then
                    _NumSTPisOper_appc_W = TearOff.NumSTPisOper_appc
                End If
                Return _NumSTPisOper_appc_W
            End Get
        End Property

        Public ReadOnly Property NumSTCofinsOper_appc() As WhereParameter
            Get
                If _NumSTCofinsOper_appc_W Is Nothing Then
                    _NumSTCofinsOper_appc_W = TearOff.NumSTCofinsOper_appc
                End If
                Return _NumSTCofinsOper_appc_W
            End Get
        End Property

        Public ReadOnly Property NumSTPisFin_appc() As WhereParameter
            Get
                If _NumSTPisFin_appc_W Is Nothing Then
                    _NumSTPisFin_appc_W = TearOff.NumSTPisFin_appc
                End If
                Return _NumSTPisFin_appc_W
            End Get
        End Property

        Public ReadOnly Property NumSTCofinsFin_appc() As WhereParameter
            Get
                If _NumSTCofinsFin_appc_W Is Nothing Then
                    _NumSTCofinsFin_appc_W = TearOff.NumSTCofinsFin_appc
                End If
                Return _NumSTCofinsFin_appc_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as the other column properties.
        ''' </summary>
        Public ReadOnly Property IncidenciaTributaria_appc() As WhereParameter
            Get
                If _IncidenciaTributaria_appc_W Is Nothing Then
                    _IncidenciaTributaria_appc_W = TearOff.IncidenciaTributaria_appc
                End If
                Return _IncidenciaTributaria_appc_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the column properties. Nothing means that no condition has been
        ''' registered for that column through this clause.
        ''' </summary>
        Private _Num_appc_W As WhereParameter = Nothing
        Private _RegTributario_appc_W As WhereParameter = Nothing
        Private _PorcPis_appc_W As WhereParameter = Nothing
        Private _PorcCofins_appc_W As WhereParameter = Nothing
        Private _NumSTPisOper_appc_W As WhereParameter = Nothing
        Private _NumSTCofinsOper_appc_W As WhereParameter = Nothing
        Private _NumSTPisFin_appc_W As WhereParameter = Nothing
        Private _NumSTCofinsFin_appc_W As WhereParameter = Nothing
        Private _IncidenciaTributaria_appc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing only the caches would leave old conditions in the
        ''' query. Flushing only the query would leave cached objects that are never registered
        ''' again, because the properties skip TearOff while a cache slot is set.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_appc_W = Nothing
            _RegTributario_appc_W = Nothing
            _PorcPis_appc_W = Nothing
            _PorcCofins_appc_W = Nothing
            _NumSTPisOper_appc_W = Nothing
            _NumSTCofinsOper_appc_W = Nothing
            _NumSTPisFin_appc_W = Nothing
            _NumSTCofinsFin_appc_W = Nothing
            _IncidenciaTributaria_appc_W = Nothing
            ' Removes every where condition from the query, including those added straight through
            ' TearOff.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access.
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
    ''' Same design as WhereClause, but for aggregate columns. These are registered with
    ''' AddAggregateParameter, which takes no QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffAggregateParameter per clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each read creates and registers a new AggregateParameter, so repeated reads here add
        ''' repeated aggregates.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_appc() As AggregateParameter
                Get
                    ' Built from the column name and its typed parameter. No operand applies to an
                    ' aggregate.
                    Dim aggParam As AggregateParameter = New AggregateParameter([ColumnNames].Num_appc, Parameters.Num_appc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property RegTributario_appc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter([ColumnNames].RegTributario_appc, Parameters.RegTributario_appc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property PorcPis_appc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter([ColumnNames].PorcPis_appc, Parameters.PorcPis_appc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property PorcCofins_appc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter([ColumnNames].PorcCofins_appc, Parameters.PorcCofins_appc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumSTPisOper_appc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter([ColumnNames].NumSTPisOper_appc, Parameters.NumSTPisOper_appc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumSTCofinsOper_appc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter([ColumnNames].NumSTCofinsOper_appc, Parameters.NumSTCofinsOper_appc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumSTPisFin_appc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter([ColumnNames].NumSTPisFin_appc, Parameters.NumSTPisFin_appc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumSTCofinsFin_appc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter([ColumnNames].NumSTCofinsFin_appc, Parameters.NumSTCofinsFin_appc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property IncidenciaTributaria_appc() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter([ColumnNames].IncidenciaTributaria_appc, Parameters.IncidenciaTributaria_appc)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            ''' <summary>
            ''' Link back to the owning clause and its entity.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached, so a single aggregate is registered per column until AggregateClauseReset. The
        ''' fields keep the _W suffix used by WhereClause.
        ''' </summary>
        Public ReadOnly Property Num_appc() As AggregateParameter
            Get
                If _Num_appc_W Is Nothing Then
                    _Num_appc_W = TearOff.Num_appc
                End If
                Return _Num_appc_W
            End Get
        End Property

        Public ReadOnly Property RegTributario_appc() As AggregateParameter
            Get
                If _RegTributario_appc_W Is Nothing Then
                    _RegTributario_appc_W = TearOff.RegTributario_appc
                End If
                Return _RegTributario_appc_W
            End Get
        End Property

        Public ReadOnly Property PorcPis_appc() As AggregateParameter
            Get
                If _PorcPis_appc_W Is Nothing Then
                    _PorcPis_appc_W = TearOff.PorcPis_appc
                End If
                Return _PorcPis_appc_W
            End Get
        End Property

        Public ReadOnly Property PorcCofins_appc() As AggregateParameter
            Get
                If _PorcCofins_appc_W Is Nothing Then
                    _PorcCofins_appc_W = TearOff.PorcCofins_appc
                End If
                Return _PorcCofins_appc_W
            End Get
        End Property

        Public ReadOnly Property NumSTPisOper_appc() As AggregateParameter
            Get
                If _NumSTPisOper_appc_W Is Nothing Then
                    _NumSTPisOper_appc_W = TearOff.NumSTPisOper_appc
                End If
                Return _NumSTPisOper_appc_W
            End Get
        End Property

        Public ReadOnly Property NumSTCofinsOper_appc() As AggregateParameter
            Get
                If _NumSTCofinsOper_appc_W Is Nothing Then
                    _NumSTCofinsOper_appc_W = TearOff.NumSTCofinsOper_appc
                End If
                Return _NumSTCofinsOper_appc_W
            End Get
        End Property

        Public ReadOnly Property NumSTPisFin_appc() As AggregateParameter
            Get
                If _NumSTPisFin_appc_W Is Nothing Then
                    _NumSTPisFin_appc_W = TearOff.NumSTPisFin_appc
                End If
                Return _NumSTPisFin_appc_W
            End Get
        End Property

        Public ReadOnly Property NumSTCofinsFin_appc() As AggregateParameter
            Get
                If _NumSTCofinsFin_appc_W Is Nothing Then
                    _NumSTCofinsFin_appc_W = TearOff.NumSTCofinsFin_appc
                End If
                Return _NumSTCofinsFin_appc_W
            End Get
        End Property

        Public ReadOnly Property IncidenciaTributaria_appc() As AggregateParameter
            Get
                If _IncidenciaTributaria_appc_W Is Nothing Then
                    _IncidenciaTributaria_appc_W = TearOff.IncidenciaTributaria_appc
                End If
                Return _IncidenciaTributaria_appc_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots. Nothing means the column has not been aggregated through this clause yet.
        ''' </summary>
        Private _Num_appc_W As AggregateParameter = Nothing
        Private _RegTributario_appc_W As AggregateParameter = Nothing
        Private _PorcPis_appc_W As AggregateParameter = Nothing
        Private _PorcCofins_appc_W As AggregateParameter = Nothing
        Private _NumSTPisOper_appc_W As AggregateParameter = Nothing
        Private _NumSTCofinsOper_appc_W As AggregateParameter = Nothing
        Private _NumSTPisFin_appc_W As AggregateParameter = Nothing
        Private _NumSTCofinsFin_appc_W As AggregateParameter = Nothing
        Private _IncidenciaTributaria_appc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the query together, for the same reason given for
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_appc_W = Nothing
            _RegTributario_appc_W = Nothing
            _PorcPis_appc_W = Nothing
            _PorcCofins_appc_W = Nothing
            _NumSTPisOper_appc_W = Nothing
            _NumSTCofinsOper_appc_W = Nothing
            _NumSTPisFin_appc_W = Nothing
            _NumSTCofinsFin_appc_W = Nothing
            _IncidenciaTributaria_appc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first access.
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
    ''' Builds the INSERT from the parameters that CreateParameters appends, so the column list and
    ''' the "?" placeholders always come out in the same order and count. Parameter values are not
    ''' set here.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()

        Dim sbFields As StringBuilder = New StringBuilder()
        Dim sbParamNames As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appends all nine parameters, so the INSERT always covers every column, Null ones
        ' included.
        CreateParameters(cmd)

        Dim param As Parameter

        For Each param In cmd.Parameters
            ' Add the field...
            sbFields.Append("[")
            ' Turns a parameter name such as "@Num_appc" into the column name "Num_appc".
            sbFields.Append(param.Name.Replace("@", ""))
            sbFields.Append("],")
            ' Add the param name...
            sbParamNames.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. For example, this gives "INSERT INTO
        ' [AplicacaoProdutoPisCofins] ([Num_appc],...,[IncidenciaTributaria_appc]) VALUES
        ' (?,?,?,?,?,?,?,?,?)". With no parameters, Length - 1 would be -1 and ToString would
        ' throw, but CreateParameters always adds nine.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbParamNames.ToString(0, sbParamNames.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' The UPDATE text comes from the base GetSQLUpdate over the same nine parameters, so a column
    ''' added to CreateParameters appears in both INSERT and UPDATE.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' DELETE binds only the two key parameters, in primary key order.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_appc)
        cmd.Parameters.Append(Parameters.RegTributario_appc)

        ' The declaration text goes first. The DELETE is appended after it with &=.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The key predicate comes from the same base method that LoadByPrimaryKey uses.
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order here sets the column order of the INSERT and the parameter order given to
    ''' GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Num_appc)
        cmd.Parameters.Append(Parameters.RegTributario_appc)
        cmd.Parameters.Append(Parameters.PorcPis_appc)
        cmd.Parameters.Append(Parameters.PorcCofins_appc)
        cmd.Parameters.Append(Parameters.NumSTPisOper_appc)
        cmd.Parameters.Append(Parameters.NumSTCofinsOper_appc)
        cmd.Parameters.Append(Parameters.NumSTPisFin_appc)
        cmd.Parameters.Append(Parameters.NumSTCofinsFin_appc)
        cmd.Parameters.Append(Parameters.IncidenciaTributaria_appc)
    End Sub

    ''' <summary>
    ''' Key column names given to the base class. They match the ColumnNames constants and the two
    ''' parameters used by LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_appc", "RegTributario_appc"}
    End Function

#Region "Custom SQL"
    Public Sub Item(ByVal Index As Integer)
        ' When Index is at or past the end, the cursor is stepped RowCount - 1 times, which
        ' leaves it on the last row. For example, with RowCount 3 and Index 5, it rewinds and
        ' then takes 2 steps.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()

            Dim i As Integer
            ' When RowCount is 0, any Index of 0 or more takes this branch, and the loop from 0 To
            ' -2 runs no steps, so only Rewind happens.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next

            Return
        End If

        ' Zero or negative indexes select the first row.
        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If

        ' For example, with Index 2 the cursor rewinds and then takes two MoveNext steps, ending
        ' on the third row, so indexes count from zero.
        MyBase.Rewind()

        Dim j As Integer
        For j = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub
#End Region

#Region "Validation and Persistence"

    ''' <summary>
    ''' A bare Throw rethrows the caught exception with its original stack trace, so the Try block
    ''' does not change what callers see.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAplicacaoProdutoPisCofinsInfo As AplicacaoProdutoPisCofinsInfo)
        Try
            ValidaDadosNotNull(objAplicacaoProdutoPisCofinsInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_appc As Short, ByVal RegTributario_appc As Byte)

    End Sub

    ''' <summary>
    ''' Collects problems into mensagem and raises ExceptionValoresInvalidos only when that text is
    ''' not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAplicacaoProdutoPisCofinsInfo As AplicacaoProdutoPisCofinsInfo)
        Dim mensagem As String = ""
        Try
            If mensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", mensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds or overwrites a row in the loaded data. If a row with the same key is already loaded,
    ''' the Info values are written over it. Otherwise a new row is added first. Validation runs
    ''' before any row is touched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAplicacaoProdutoPisCofinsInfo As AplicacaoProdutoPisCofinsInfo)
        Try
            ValidaDados(objAplicacaoProdutoPisCofinsInfo)
            ' With no rows loaded there is nothing to search, so a new row is added at once.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objAplicacaoProdutoPisCofinsInfo)
                ' EOF after FindByPrimaryKey means the key is not among the loaded rows. When the
                ' key is found, the cursor stays on that row and the assignments below overwrite
                ' it.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The key columns are assigned even when the row was found, writing back the same
            ' values that located it.
            Me.Num_appc = objAplicacaoProdutoPisCofinsInfo.Num_appc
            Me.RegTributario_appc = objAplicacaoProdutoPisCofinsInfo.RegTributario_appc
            Me.PorcPis_appc = objAplicacaoProdutoPisCofinsInfo.PorcPis_appc
            Me.PorcCofins_appc = objAplicacaoProdutoPisCofinsInfo.PorcCofins_appc
            ' Only the four NumST columns carry Null over from the Info object. The rate columns
            ' and IncidenciaTributaria_appc are copied through their typed properties in every
            ' case.
            If objAplicacaoProdutoPisCofinsInfo.IsColumnNull(objAplicacaoProdutoPisCofinsInfo.ColumnNames().NumSTPisOper_appc) Then
                MyBase.SetColumnNull(objAplicacaoProdutoPisCofinsInfo.ColumnNames().NumSTPisOper_appc)
            Else
                Me.NumSTPisOper_appc = objAplicacaoProdutoPisCofinsInfo.NumSTPisOper_appc
            End If
            If objAplicacaoProdutoPisCofinsInfo.IsColumnNull(objAplicacaoProdutoPisCofinsInfo.ColumnNames().NumSTCofinsOper_appc) Then
                MyBase.SetColumnNull(objAplicacaoProdutoPisCofinsInfo.ColumnNames().NumSTCofinsOper_appc)
            Else
                Me.NumSTCofinsOper_appc = objAplicacaoProdutoPisCofinsInfo.NumSTCofinsOper_appc
            End If
            If objAplicacaoProdutoPisCofinsInfo.IsColumnNull(objAplicacaoProdutoPisCofinsInfo.ColumnNames().NumSTPisFin_appc) Then
                MyBase.SetColumnNull(objAplicacaoProdutoPisCofinsInfo.ColumnNames().NumSTPisFin_appc)
            Else
                Me.NumSTPisFin_appc = objAplicacaoProdutoPisCofinsInfo.NumSTPisFin_appc
            End If
            If objAplicacaoProdutoPisCofinsInfo.IsColumnNull(objAplicacaoProdutoPisCofinsInfo.ColumnNames().NumSTCofinsFin_appc) Then
                MyBase.SetColumnNull(objAplicacaoProdutoPisCofinsInfo.ColumnNames().NumSTCofinsFin_appc)
            Else
                Me.NumSTCofinsFin_appc = objAplicacaoProdutoPisCofinsInfo.NumSTCofinsFin_appc
            End If
            Me.IncidenciaTributaria_appc = objAplicacaoProdutoPisCofinsInfo.IncidenciaTributaria_appc
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an invalid Info object never reaches the base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objAplicacaoProdutoPisCofinsInfo As AplicacaoProdutoPisCofinsInfo)
        Try
            ValidaDados(objAplicacaoProdutoPisCofinsInfo)
            MyBase.Insert(objAplicacaoProdutoPisCofinsInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation, then the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objAplicacaoProdutoPisCofinsInfo As AplicacaoProdutoPisCofinsInfo)
        Try
            ValidaDados(objAplicacaoProdutoPisCofinsInfo)
            MyBase.Alter(objAplicacaoProdutoPisCofinsInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object that holds only the two key values and passes it to the Info-based
    ''' Delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_appc As Short, ByVal RegTributario_appc As Byte)
        Try
            ValidaDELETE(Num_appc, RegTributario_appc)
            Dim objInfoChave As AplicacaoProdutoPisCofinsInfo = New AplicacaoProdutoPisCofinsInfo()
            objInfoChave.Num_appc = Num_appc
            objInfoChave.RegTributario_appc = RegTributario_appc
            Delete(objInfoChave)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then removes the same key from the loaded rows. The
    ''' cursor position and filter are saved before the search and restored afterwards, so the
    ''' caller keeps its place.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objAplicacaoProdutoPisCofinsInfo As AplicacaoProdutoPisCofinsInfo)
        Try
            ValidaDELETE(objAplicacaoProdutoPisCofinsInfo.Num_appc, objAplicacaoProdutoPisCofinsInfo.RegTributario_appc)
            MyBase.Delete(objAplicacaoProdutoPisCofinsInfo)
            ' With no rows loaded there is nothing local to remove.
            If MyBase.RowCount <> 0 Then
                ' Saved here because FindByPrimaryKey moves the cursor and may change the filter.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfoChave As AplicacaoProdutoPisCofinsInfo = New AplicacaoProdutoPisCofinsInfo()
                objInfoChave.Num_appc = objAplicacaoProdutoPisCofinsInfo.Num_appc
                objInfoChave.RegTributario_appc = objAplicacaoProdutoPisCofinsInfo.RegTributario_appc
                MyBase.FindByPrimaryKey(objInfoChave)
                ' When the key is not among the loaded rows, nothing local is deleted, but the
                ' position is still restored.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    ' AffectEnum.adAffectCurrent limits both the delete and AcceptChanges to the
                    ' found row.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new info object filled from the current row. With no current row, where EOF or
    ''' BOF is true, it returns the object with none of its columns assigned.
    ''' </summary>
    Public Function GetInfoData() As AplicacaoProdutoPisCofinsInfo
        Dim objInfo As AplicacaoProdutoPisCofinsInfo = New AplicacaoProdutoPisCofinsInfo()
        ' The test is true only when neither EOF nor BOF holds.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objInfo.Num_appc = Me.Num_appc
            objInfo.RegTributario_appc = Me.RegTributario_appc
            objInfo.PorcPis_appc = Me.PorcPis_appc
            objInfo.PorcCofins_appc = Me.PorcCofins_appc
            ' The NumST columns are copied only when they are not Null, so a Null there leaves the
            ' Info property unassigned. The other columns are copied in every case.
            If Not MyBase.IsColumnNull("NumSTPisOper_appc") Then
                objInfo.NumSTPisOper_appc = Me.NumSTPisOper_appc
            End If
            If Not MyBase.IsColumnNull("NumSTCofinsOper_appc") Then
                objInfo.NumSTCofinsOper_appc = Me.NumSTCofinsOper_appc
            End If
            If Not MyBase.IsColumnNull("NumSTPisFin_appc") Then
                objInfo.NumSTPisFin_appc = Me.NumSTPisFin_appc
            End If
            If Not MyBase.IsColumnNull("NumSTCofinsFin_appc") Then
                objInfo.NumSTCofinsFin_appc = Me.NumSTCofinsFin_appc
            End If
            objInfo.IncidenciaTributaria_appc = Me.IncidenciaTributaria_appc
        End If
        Return objInfo
    End Function

#End Region

#Region "Joins"

    ''' <summary>
    ''' Created and handed to Query.SetJoins only once. Later reads return the same proxy, so joins
    ''' added through it stay registered with the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' List of join parameters with an indexer by alias. The indexer wraps the stored JoinParameter
    ''' in a new JoinClause on every read, so the cached fields of a JoinClause do not last from one
    ''' indexer call to the next.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias gives Nothing, so callers must check before using the
                    ' clause.
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Represents a column similar with Join Parameter, 
    ''' this point the legacy interface to contain also 
    ''' columns name as replacing of anonyms function in columns set
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The JoinClause holds the join parameter it wraps. Every condition and result column
        ''' added through this clause goes to that parameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' One TearOffJoinParameter per JoinClause, created on first use around the same
        ''' JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ' Summary:
        ' Adds a column to the result's columns of this join
        '
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Delegate this to JoinParameter
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ' Summary:
        ' Clears any previously columns added to the current join, 
        ' and select all columns from joined table by default.
        Public Sub ClearResultColumn()
            ' Delegate this to JoinParameter
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition of this join, including those added through the column
        ''' properties. The cached fields of this JoinClause are also set back to Nothing,
        ''' so the next read registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_appc_J = Nothing
            _RegTributario_appc_J = Nothing
            _PorcPis_appc_J = Nothing
            _PorcCofins_appc_J = Nothing
            _NumSTPisOper_appc_J = Nothing
            _NumSTCofinsOper_appc_J = Nothing
            _NumSTPisFin_appc_J = Nothing
            _NumSTCofinsFin_appc_J = Nothing
            _IncidenciaTributaria_appc_J = Nothing
        End Sub

        '
        ' Add the join condition with the main view table (alias) and
        ' the joined columns, by default the operand is = and OR_Conjuction false
        '
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim source_column As String
            If FromJoinClause Is Nothing Then
                ' Without a source join, the key is the bare column name, such as "Num_appc",
                ' which is the same key the column properties of TearOffJoinParameter use. The two
                ' routes therefore share one condition per column.
                source_column = ColumnParameter.Name.Replace("@", "")
            Else
                ' Join condition from two joins
                source_column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A condition already keyed by this source column is returned unchanged. The Operand
            ' argument is ignored in that case.
            If _joinparameter.JoinConditions.ContainsKey(source_column) Then
                Return _joinparameter.JoinConditions(source_column)
            End If

            ' Unlike the TearOff properties, this passes Nothing, not the table name, as the last
            ' argument.
            Dim jc As JoinCondition = New JoinCondition(
                source_column,
                ColumnParameter,
                "",
                Operand,
                False,
                Nothing,
                Nothing
            )

            Me._joinparameter.AddJoinCondition(jc)

            Return jc
        End Function

        ''' <summary>
        ''' Cached in this JoinClause. Because TearOff looks up JoinConditions first, a new
        ''' JoinClause for the same alias still finds the existing condition rather than adding a
        ''' second one.
        ''' </summary>
        Public ReadOnly Property Num_appc() As JoinCondition
            Get
                If _Num_appc_J Is Nothing Then
                    _Num_appc_J = TearOff.Num_appc
                End If
                Return _Num_appc_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Num_appc.
        ''' </summary>
        Public ReadOnly Property RegTributario_appc() As JoinCondition
            Get
                If _RegTributario_appc_J Is Nothing Then
                    _RegTributario_appc_J = TearOff.RegTributario_appc
                End If
                Return _RegTributario_appc_J
            End Get
        End Property

        Public ReadOnly Property PorcPis_appc() As JoinCondition
            Get
                If _PorcPis_appc_J Is Nothing Then
                    _PorcPis_appc_J = TearOff.PorcPis_appc
                End If
                Return _PorcPis_appc_J
            End Get
        End Property

        Public ReadOnly Property PorcCofins_appc() As JoinCondition
            Get
                If _PorcCofins_appc_J Is Nothing Then
                    _PorcCofins_appc_J = TearOff.PorcCofins_appc
                End If
                Return _PorcCofins_appc_J
            End Get
        End Property

        Public ReadOnly Property NumSTPisOper_appc() As JoinCondition
            Get
                If _NumSTPisOper_appc_J Is Nothing Then
                    _NumSTPisOper_appc_J = TearOff.NumSTPisOper_appc
                End If
                Return _NumSTPisOper_appc_J
            End Get
        End Property

        Public ReadOnly Property NumSTCofinsOper_appc() As JoinCondition
            Get
                If _NumSTCofinsOper_appc_J Is Nothing Then
                    _NumSTCofinsOper_appc_J = TearOff.NumSTCofinsOper_appc
                End If
                Return _NumSTCofinsOper_appc_J
            End Get
        End Property

        Public ReadOnly Property NumSTPisFin_appc() As JoinCondition
            Get
                If _NumSTPisFin_appc_J Is Nothing Then
                    _NumSTPisFin_appc_J = TearOff.NumSTPisFin_appc
                End If
                Return _NumSTPisFin_appc_J
            End Get
        End Property

        Public ReadOnly Property NumSTCofinsFin_appc() As JoinCondition
            Get
                If _NumSTCofinsFin_appc_J Is Nothing Then
                    _NumSTCofinsFin_appc_J = TearOff.NumSTCofinsFin_appc
                End If
                Return _NumSTCofinsFin_appc_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching as the other column properties.
        ''' </summary>
        Public ReadOnly Property IncidenciaTributaria_appc() As JoinCondition
            Get
                If _IncidenciaTributaria_appc_J Is Nothing Then
                    _IncidenciaTributaria_appc_J = TearOff.IncidenciaTributaria_appc
                End If
                Return _IncidenciaTributaria_appc_J
            End Get
        End Property

        ''' <summary>
        ''' Every property first looks in the JoinParameter's conditions by column name. It returns
        ''' the stored condition when there is one, and otherwise adds a condition with the Equal
        ''' operand and the table name as its last argument.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_appc() As JoinCondition
                Get
                    ' This lookup makes repeated reads idempotent, unlike the where and aggregate
                    ' tear-offs, which add a new object on every read.
                    If _clause.JoinConditions.ContainsKey([ColumnNames].Num_appc) Then
                        Return _clause.JoinConditions([ColumnNames].Num_appc)
                    Else
                        ' Created with the Equal operand and False for the fifth argument, the
                        ' same values that AddJoinCondition passes by default.
                        Dim join As JoinCondition = New JoinCondition([ColumnNames].Num_appc, Parameters.Num_appc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdutoPisCofins")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property RegTributario_appc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey([ColumnNames].RegTributario_appc) Then
                        Return _clause.JoinConditions([ColumnNames].RegTributario_appc)
                    Else
                        Dim join As JoinCondition = New JoinCondition([ColumnNames].RegTributario_appc, Parameters.RegTributario_appc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdutoPisCofins")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcPis_appc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey([ColumnNames].PorcPis_appc) Then
                        Return _clause.JoinConditions([ColumnNames].PorcPis_appc)
                    Else
                        Dim join As JoinCondition = New JoinCondition([ColumnNames].PorcPis_appc, Parameters.PorcPis_appc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdutoPisCofins")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcCofins_appc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey([ColumnNames].PorcCofins_appc) Then
                        Return _clause.JoinConditions([ColumnNames].PorcCofins_appc)
                    Else
                        Dim join As JoinCondition = New JoinCondition([ColumnNames].PorcCofins_appc, Parameters.PorcCofins_appc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdutoPisCofins")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property NumSTPisOper_appc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey([ColumnNames].NumSTPisOper_appc) Then
                        Return _clause.JoinConditions([ColumnNames].NumSTPisOper_appc)
                    Else
                        Dim join As JoinCondition = New JoinCondition([ColumnNames].NumSTPisOper_appc, Parameters.NumSTPisOper_appc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdutoPisCofins")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property NumSTCofinsOper_appc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey([ColumnNames].NumSTCofinsOper_appc) Then
                        Return _clause.JoinConditions([ColumnNames].NumSTCofinsOper_appc)
                    Else
                        Dim join As JoinCondition = New JoinCondition([ColumnNames].NumSTCofinsOper_appc, Parameters.NumSTCofinsOper_appc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdutoPisCofins")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property NumSTPisFin_appc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey([ColumnNames].NumSTPisFin_appc) Then
                        Return _clause.JoinConditions([ColumnNames].NumSTPisFin_appc)
                    Else
                        Dim join As JoinCondition = New JoinCondition([ColumnNames].NumSTPisFin_appc, Parameters.NumSTPisFin_appc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdutoPisCofins")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property NumSTCofinsFin_appc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey([ColumnNames].NumSTCofinsFin_appc) Then
                        Return _clause.JoinConditions([ColumnNames].NumSTCofinsFin_appc)
                    Else
                        Dim join As JoinCondition = New JoinCondition([ColumnNames].NumSTCofinsFin_appc, Parameters.NumSTCofinsFin_appc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdutoPisCofins")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property

            Public ReadOnly Property IncidenciaTributaria_appc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey([ColumnNames].IncidenciaTributaria_appc) Then
                        Return _clause.JoinConditions([ColumnNames].IncidenciaTributaria_appc)
                    Else
                        Dim join As JoinCondition = New JoinCondition([ColumnNames].IncidenciaTributaria_appc, Parameters.IncidenciaTributaria_appc, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdutoPisCofins")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter shared with the owning JoinClause, so conditions added here appear
            ''' in its JoinConditions.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Cache slots reset by ClearJoinConditions.
        ''' </summary>
        Private _Num_appc_J As JoinCondition = Nothing
        Private _RegTributario_appc_J As JoinCondition = Nothing
        Private _PorcPis_appc_J As JoinCondition = Nothing
        Private _PorcCofins_appc_J As JoinCondition = Nothing
        Private _NumSTPisOper_appc_J As JoinCondition = Nothing
        Private _NumSTCofinsOper_appc_J As JoinCondition = Nothing
        Private _NumSTPisFin_appc_J As JoinCondition = Nothing
        Private _NumSTCofinsFin_appc_J As JoinCondition = Nothing
        Private _IncidenciaTributaria_appc_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped join. It comes from JoinsProxy and is never replaced after construction.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

#End Region

    ''' <summary>
    ''' Holder for the per-column Field slots passed to GetField. It has one property per table
    ''' column.
    ''' </summary>
    Private Class MyFields

        Public Property Num_appc As Field

        Public Property RegTributario_appc As Field

        Public Property PorcPis_appc As Field

        Public Property PorcCofins_appc As Field

        Public Property NumSTPisOper_appc As Field

        Public Property NumSTCofinsOper_appc As Field

        Public Property NumSTPisFin_appc As Field

        Public Property NumSTCofinsFin_appc As Field

        Public Property IncidenciaTributaria_appc As Field

    End Class
    ' end of Private class Fields 

    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each read calls CriaADODBAParameter again, with no cached instance. GetInsertCommand,
        ''' GetUpdateCommand, GetDeleteCommand and LoadByPrimaryKey all get their parameters through
        ''' these properties.
        ''' </summary>
        Public Shared ReadOnly Property Num_appc As Parameter
            Get
                ' SmallInt with size 0, matching the Short property.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_appc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RegTributario_appc As Parameter
            Get
                ' TinyInt, matching the Byte property.
                Return UAUADODBUtil.CriaADODBAParameter("@RegTributario_appc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcPis_appc As Parameter
            Get
                ' The rate parameters use the ADO DataTypeEnum overload with the extra arguments
                ' 18 and 15, where the other parameters use SqlDbType and a size.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcPis_appc", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCofins_appc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCofins_appc", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTPisOper_appc As Parameter
            Get
                ' Int, matching the Integer properties of the four NumST columns.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTPisOper_appc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTCofinsOper_appc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTCofinsOper_appc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTPisFin_appc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTPisFin_appc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSTCofinsFin_appc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTCofinsFin_appc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IncidenciaTributaria_appc As Parameter
            Get
                ' SmallInt, matching the Short property.
                Return UAUADODBUtil.CriaADODBAParameter("@IncidenciaTributaria_appc", SqlDbType.SmallInt, 0)
            End Get
        End Property

    End Class

#Region "Fields Strings"

    ''' <summary>
    ''' Column-name constants used by the typed properties, the Null checks, and the where,
    ''' aggregate and join conditions. They must match the "@"-less parameter names, because
    ''' GetInsertCommand builds column names from those.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_appc As String = "Num_appc"
        Public Const RegTributario_appc As String = "RegTributario_appc"
        Public Const PorcPis_appc As String = "PorcPis_appc"
        Public Const PorcCofins_appc As String = "PorcCofins_appc"
        Public Const NumSTPisOper_appc As String = "NumSTPisOper_appc"
        Public Const NumSTCofinsOper_appc As String = "NumSTCofinsOper_appc"
        Public Const NumSTPisFin_appc As String = "NumSTPisFin_appc"
        Public Const NumSTCofinsFin_appc As String = "NumSTCofinsFin_appc"
        Public Const IncidenciaTributaria_appc As String = "IncidenciaTributaria_appc"

    End Class
#End Region

End Class
