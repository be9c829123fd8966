' Maps the GrupoExposicao table onto an ADO recordset entity built on SqlClientEntity. It loads
' rows either all at once or by Num_gExp, and exposes each of the seven columns twice: as a typed
' property and as a string property where an empty string stands for NULL. It also builds the
' insert, update and delete commands that the base class runs. Where, Aggregate and Joins lazily
' create helper clauses that push parameters into the entity's Query object. AddNew, Insert and
' Alter run ValidaDados before handing the GrupoExposicaoInfo to the base class, and GetInfoData
' copies the current row back into such an object. The Parameters class declares each column's
' parameter name, SQL type and size, and CreateParameters fixes the order those parameters take in
' a command.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so it is used through a subclass, such as the GrupoExposicao that Delete
''' instantiates. Its properties read and write the current row of the recordset held by the base
''' class.
''' </summary>
Public MustInherit Class _GrupoExposicao
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is set here, before any other member runs. LoadAll, LoadByPrimaryKey, the
        ' insert and delete command texts and the where tear-offs all read it, so changing this
        ' string retargets all of them at once.
        MyBase.QuerySource = "GrupoExposicao"
    End Sub

    Public Overrides Sub AddNew()
        ' Plain pass-through to the base row creation. The overload taking a GrupoExposicaoInfo
        ' further down validates first and may reuse an existing row instead of adding one.
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing
        ' The text has no placeholders, so Nothing is passed as the parameter dictionary. The
        ' Boolean comes straight from LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

    End Function


    Public Overridable Function LoadByPrimaryKey(Num_gExp As Integer) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""


        ' The dictionary pairs the ADO parameter for Num_gExp with the caller's value.
        ' CriaDeclaracaoParametros turns that dictionary into text that is placed before the
        ' SELECT.
        parametros.Add(_GrupoExposicao.Parameters.Num_gExp, Num_gExp)

        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' strWhere is still empty at this point, so the text stops at "WHERE ". The predicate from
        ' GetWherePrimaryKey is appended only in the return. If the assignment were moved above
        ' this line, the predicate would appear twice.
        strSQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere

        strWhere = MyBase.GetWherePrimaryKey()


        Return MyBase.LoadFromSql(strSQL & strWhere, parametros, CommandTypeEnum.adCmdText)

    End Function

    Public Function ColumnNamesCOM() As GrupoExposicaoColumnNames
        ' A Static local in an instance method keeps one value per entity instance. The
        ' column-name object is therefore built on the first call and the same one is returned
        ' afterwards.
        Static ug As GrupoExposicaoColumnNames
        If ug Is Nothing Then
            ug = New GrupoExposicaoColumnNames()
        End If
        Return ug
    End Function

    <ComClass()>
    Public Class GrupoExposicaoColumnNames

        Public ReadOnly Property Num_gExp() As String
            Get
                Return "Num_gExp"
            End Get
        End Property
        Public ReadOnly Property Descricao_gExp() As String
            Get
                Return "Descricao_gExp"
            End Get
        End Property
        Public ReadOnly Property ObsCompl_gExp() As String
            Get
                Return "ObsCompl_gExp"
            End Get
        End Property
        Public ReadOnly Property AtivoInativo_gExp() As String
            Get
                Return "AtivoInativo_gExp"
            End Get
        End Property
        Public ReadOnly Property Anexo_gExp() As String
            Get
                Return "Anexo_gExp"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_gExp() As String
            Get
                Return "UsrAlt_gExp"
            End Get
        End Property
        Public ReadOnly Property DataAlt_gExp() As String
            Get
                Return "DataAlt_gExp"
            End Get
        End Property

    End Class


    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const Num_gExp As String = "Num_gExp"
        Public Const Descricao_gExp As String = "Descricao_gExp"
        Public Const ObsCompl_gExp As String = "ObsCompl_gExp"
        Public Const AtivoInativo_gExp As String = "AtivoInativo_gExp"
        Public Const Anexo_gExp As String = "Anexo_gExp"
        Public Const UsrAlt_gExp As String = "UsrAlt_gExp"
        Public Const DataAlt_gExp As String = "DataAlt_gExp"
    End Class

    ''' <summary>
    ''' One UAUADODB.Field slot per column. The typed properties hand a slot to GetField together
    ''' with the column name, so each lookup is tied to a single column.
    ''' </summary>
    Private Class MyFields
        Private _Num_gExp As UAUADODB.Field
        Private _Descricao_gExp As UAUADODB.Field
        Private _ObsCompl_gExp As UAUADODB.Field
        Private _AtivoInativo_gExp As UAUADODB.Field
        Private _Anexo_gExp As UAUADODB.Field
        Private _UsrAlt_gExp As UAUADODB.Field
        Private _DataAlt_gExp As UAUADODB.Field

        Public Property Num_gExp As UAUADODB.Field
            Get
                Return Me._Num_gExp
            End Get
            Set
                Me._Num_gExp = Value
            End Set
        End Property

        Public Property Descricao_gExp As UAUADODB.Field
            Get
                Return Me._Descricao_gExp
            End Get
            Set
                Me._Descricao_gExp = Value
            End Set
        End Property

        Public Property ObsCompl_gExp As UAUADODB.Field
            Get
                Return Me._ObsCompl_gExp
            End Get
            Set
                Me._ObsCompl_gExp = Value
            End Set
        End Property

        Public Property AtivoInativo_gExp As UAUADODB.Field
            Get
                Return Me._AtivoInativo_gExp
            End Get
            Set
                Me._AtivoInativo_gExp = Value
            End Set
        End Property

        Public Property Anexo_gExp As UAUADODB.Field
            Get
                Return Me._Anexo_gExp
            End Get
            Set
                Me._Anexo_gExp = Value
            End Set
        End Property

        Public Property UsrAlt_gExp As UAUADODB.Field
            Get
                Return Me._UsrAlt_gExp
            End Get
            Set
                Me._UsrAlt_gExp = Value
            End Set
        End Property

        Public Property DataAlt_gExp As UAUADODB.Field
            Get
                Return Me._DataAlt_gExp
            End Get
            Set
                Me._DataAlt_gExp = Value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' Created with the entity, and every typed property reads and writes through it.
    ''' </summary>
    Private fields As New MyFields()

#Region "String Properties"

    ''' <summary>
    ''' The s_ properties treat NULL and the empty string as the same value. Reading a NULL column
    ''' yields "", and assigning "" sets the column to NULL. As a result, a genuinely empty
    ''' Descricao_gExp cannot be stored through s_Descricao_gExp.
    ''' </summary>
    Public Overridable Property s_Num_gExp As String
        Get
            If Me.IsColumnNull(_GrupoExposicao.ColumnNames.Num_gExp) Then
                Return String.Empty
            Else
                ' Only reached when the column is not NULL, so the base conversion never receives
                ' a NULL value from here.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_gExp, _GrupoExposicao.ColumnNames.Num_gExp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_GrupoExposicao.ColumnNames.Num_gExp)
            Else
                ' A non-empty value is parsed by SetIntegerAsString and then assigned through the
                ' typed Num_gExp property, so it is written by SetInteger like any typed
                ' assignment.
                Num_gExp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_gExp As String
        Get
            If Me.IsColumnNull(_GrupoExposicao.ColumnNames.Descricao_gExp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_gExp, _GrupoExposicao.ColumnNames.Descricao_gExp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_GrupoExposicao.ColumnNames.Descricao_gExp)
            Else
                Descricao_gExp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObsCompl_gExp As String
        Get
            If Me.IsColumnNull(_GrupoExposicao.ColumnNames.ObsCompl_gExp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsCompl_gExp, _GrupoExposicao.ColumnNames.ObsCompl_gExp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_GrupoExposicao.ColumnNames.ObsCompl_gExp)
            Else
                ObsCompl_gExp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtivoInativo_gExp As String
        Get
            If Me.IsColumnNull(_GrupoExposicao.ColumnNames.AtivoInativo_gExp) Then
                Return String.Empty
            Else
                ' AtivoInativo_gExp and Anexo_gExp are byte columns, sent as TinyInt in
                ' Parameters, so their text form is the byte value converted by the base class.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AtivoInativo_gExp, _GrupoExposicao.ColumnNames.AtivoInativo_gExp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_GrupoExposicao.ColumnNames.AtivoInativo_gExp)
            Else
                AtivoInativo_gExp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexo_gExp As String
        Get
            If Me.IsColumnNull(_GrupoExposicao.ColumnNames.Anexo_gExp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexo_gExp, _GrupoExposicao.ColumnNames.Anexo_gExp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_GrupoExposicao.ColumnNames.Anexo_gExp)
            Else
                Anexo_gExp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_gExp As String
        Get
            If Me.IsColumnNull(_GrupoExposicao.ColumnNames.UsrAlt_gExp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_gExp, _GrupoExposicao.ColumnNames.UsrAlt_gExp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_GrupoExposicao.ColumnNames.UsrAlt_gExp)
            Else
                UsrAlt_gExp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_gExp As String
        Get
            If Me.IsColumnNull(_GrupoExposicao.ColumnNames.DataAlt_gExp) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_gExp, _GrupoExposicao.ColumnNames.DataAlt_gExp))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(_GrupoExposicao.ColumnNames.DataAlt_gExp)
            Else
                ' Date text is parsed by the base SetDateTimeAsString before reaching the typed
                ' setter. Text it cannot parse fails there, not in this class.
                DataAlt_gExp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


#End Region


#Region "TypedColumnProperties"

    ''' <summary>
    ''' The typed properties do not check IsColumnNull. Code that may meet a NULL column checks it
    ''' first, as GetInfoData does for ObsCompl_gExp and Anexo_gExp, or uses the s_ form instead.
    ''' </summary>
    Public Overridable Property Num_gExp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_gExp, _GrupoExposicao.ColumnNames.Num_gExp))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_gExp, _GrupoExposicao.ColumnNames.Num_gExp), Value)
        End Set
    End Property
    Public Overridable Property Descricao_gExp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_gExp, _GrupoExposicao.ColumnNames.Descricao_gExp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_gExp, _GrupoExposicao.ColumnNames.Descricao_gExp), Value)
        End Set
    End Property
    Public Overridable Property ObsCompl_gExp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObsCompl_gExp, _GrupoExposicao.ColumnNames.ObsCompl_gExp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObsCompl_gExp, _GrupoExposicao.ColumnNames.ObsCompl_gExp), Value)
        End Set
    End Property
    Public Overridable Property AtivoInativo_gExp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtivoInativo_gExp, _GrupoExposicao.ColumnNames.AtivoInativo_gExp))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtivoInativo_gExp, _GrupoExposicao.ColumnNames.AtivoInativo_gExp), Value)
        End Set
    End Property
    Public Overridable Property Anexo_gExp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexo_gExp, _GrupoExposicao.ColumnNames.Anexo_gExp))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexo_gExp, _GrupoExposicao.ColumnNames.Anexo_gExp), Value)
        End Set
    End Property
    Public Overridable Property UsrAlt_gExp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_gExp, _GrupoExposicao.ColumnNames.UsrAlt_gExp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_gExp, _GrupoExposicao.ColumnNames.UsrAlt_gExp), Value)
        End Set
    End Property
    Public Overridable Property DataAlt_gExp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_gExp, _GrupoExposicao.ColumnNames.DataAlt_gExp))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_gExp, _GrupoExposicao.ColumnNames.DataAlt_gExp), Value)
        End Set
    End Property

#End Region

#Region "Where Clause"

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused after that. Reading one of its column properties
        ''' directly adds a new where parameter on every read.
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
        ''' The first read adds one where parameter through the tear-off and caches it. Later reads
        ''' return that same object, so setting Where.Num_gExp twice changes one condition instead
        ''' of adding two.
        ''' </summary>
        Public ReadOnly Property Num_gExp() As WhereParameter
            Get
                If _Num_gExp_W Is Nothing Then
                    _Num_gExp_W = TearOff.Num_gExp
                End If
                Return _Num_gExp_W
            End Get
        End Property
        Public ReadOnly Property Descricao_gExp() As WhereParameter
            Get
                If _Descricao_gExp_W Is Nothing Then
                    _Descricao_gExp_W = TearOff.Descricao_gExp
                End If
                Return _Descricao_gExp_W
            End Get
        End Property
        Public ReadOnly Property ObsCompl_gExp() As WhereParameter
            Get
                If _ObsCompl_gExp_W Is Nothing Then
                    _ObsCompl_gExp_W = TearOff.ObsCompl_gExp
                End If
                Return _ObsCompl_gExp_W
            End Get
        End Property
        Public ReadOnly Property AtivoInativo_gExp() As WhereParameter
            Get
                If _AtivoInativo_gExp_W Is Nothing Then
                    _AtivoInativo_gExp_W = TearOff.AtivoInativo_gExp
                End If
                Return _AtivoInativo_gExp_W
            End Get
        End Property
        Public ReadOnly Property Anexo_gExp() As WhereParameter
            Get
                If _Anexo_gExp_W Is Nothing Then
                    _Anexo_gExp_W = TearOff.Anexo_gExp
                End If
                Return _Anexo_gExp_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_gExp() As WhereParameter
            Get
                If _UsrAlt_gExp_W Is Nothing Then
                    _UsrAlt_gExp_W = TearOff.UsrAlt_gExp
                End If
                Return _UsrAlt_gExp_W
            End Get
        End Property
        Public ReadOnly Property DataAlt_gExp() As WhereParameter
            Get
                If _DataAlt_gExp_W Is Nothing Then
                    _DataAlt_gExp_W = TearOff.DataAlt_gExp
                End If
                Return _DataAlt_gExp_W
            End Get
        End Property

        Private _Num_gExp_W As WhereParameter = Nothing
        Private _Descricao_gExp_W As WhereParameter = Nothing
        Private _ObsCompl_gExp_W As WhereParameter = Nothing
        Private _AtivoInativo_gExp_W As WhereParameter = Nothing
        Private _Anexo_gExp_W As WhereParameter = Nothing
        Private _UsrAlt_gExp_W As WhereParameter = Nothing
        Private _DataAlt_gExp_W As WhereParameter = Nothing

        ''' <summary>
        ''' The caches and the Query's where list are cleared together. Clearing only the caches
        ''' would leave old conditions in the query. Flushing only the query would leave cached
        ''' parameters that the query no longer holds, so later settings would have no effect.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_gExp_W = Nothing
            _Descricao_gExp_W = Nothing
            _ObsCompl_gExp_W = Nothing
            _AtivoInativo_gExp_W = Nothing
            _Anexo_gExp_W = Nothing
            _UsrAlt_gExp_W = Nothing
            _DataAlt_gExp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_gExp() As WhereParameter
                Get
                    ' Registered before it is returned, so the caller's later changes to the value
                    ' or operand act on the parameter the query already holds.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_gExp, Parameters.Num_gExp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property Descricao_gExp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Descricao_gExp, Parameters.Descricao_gExp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property ObsCompl_gExp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ObsCompl_gExp, Parameters.ObsCompl_gExp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property AtivoInativo_gExp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.AtivoInativo_gExp, Parameters.AtivoInativo_gExp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property Anexo_gExp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Anexo_gExp, Parameters.Anexo_gExp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property UsrAlt_gExp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_gExp, Parameters.UsrAlt_gExp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property DataAlt_gExp() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAlt_gExp, Parameters.DataAlt_gExp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            Private _clause As WhereClause
        End Class
    End Class
#End Region

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' The first read registers an aggregate parameter through the tear-off, and later reads
        ''' return the cached one.
        ''' </summary>
        Public ReadOnly Property Num_gExp() As AggregateParameter
            Get
                If _Num_gExp_W Is Nothing Then
                    _Num_gExp_W = TearOff.Num_gExp
                End If
                Return _Num_gExp_W
            End Get
        End Property
        Public ReadOnly Property Descricao_gExp() As AggregateParameter
            Get
                If _Descricao_gExp_W Is Nothing Then
                    _Descricao_gExp_W = TearOff.Descricao_gExp
                End If
                Return _Descricao_gExp_W
            End Get
        End Property
        Public ReadOnly Property ObsCompl_gExp() As AggregateParameter
            Get
                If _ObsCompl_gExp_W Is Nothing Then
                    _ObsCompl_gExp_W = TearOff.ObsCompl_gExp
                End If
                Return _ObsCompl_gExp_W
            End Get
        End Property
        Public ReadOnly Property AtivoInativo_gExp() As AggregateParameter
            Get
                If _AtivoInativo_gExp_W Is Nothing Then
                    _AtivoInativo_gExp_W = TearOff.AtivoInativo_gExp
                End If
                Return _AtivoInativo_gExp_W
            End Get
        End Property
        Public ReadOnly Property Anexo_gExp() As AggregateParameter
            Get
                If _Anexo_gExp_W Is Nothing Then
                    _Anexo_gExp_W = TearOff.Anexo_gExp
                End If
                Return _Anexo_gExp_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_gExp() As AggregateParameter
            Get
                If _UsrAlt_gExp_W Is Nothing Then
                    _UsrAlt_gExp_W = TearOff.UsrAlt_gExp
                End If
                Return _UsrAlt_gExp_W
            End Get
        End Property
        Public ReadOnly Property DataAlt_gExp() As AggregateParameter
            Get
                If _DataAlt_gExp_W Is Nothing Then
                    _DataAlt_gExp_W = TearOff.DataAlt_gExp
                End If
                Return _DataAlt_gExp_W
            End Get
        End Property

        Private _Num_gExp_W As AggregateParameter = Nothing
        Private _Descricao_gExp_W As AggregateParameter = Nothing
        Private _ObsCompl_gExp_W As AggregateParameter = Nothing
        Private _AtivoInativo_gExp_W As AggregateParameter = Nothing
        Private _Anexo_gExp_W As AggregateParameter = Nothing
        Private _UsrAlt_gExp_W As AggregateParameter = Nothing
        Private _DataAlt_gExp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Both steps are needed for the same reason as in WhereClauseReset: cached parameters and
        ''' the Query's aggregate list must be emptied together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_gExp_W = Nothing
            _Descricao_gExp_W = Nothing
            _ObsCompl_gExp_W = Nothing
            _AtivoInativo_gExp_W = Nothing
            _Anexo_gExp_W = Nothing
            _UsrAlt_gExp_W = Nothing
            _DataAlt_gExp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_gExp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_gExp, Parameters.Num_gExp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Descricao_gExp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_gExp, Parameters.Descricao_gExp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property ObsCompl_gExp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ObsCompl_gExp, Parameters.ObsCompl_gExp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property AtivoInativo_gExp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.AtivoInativo_gExp, Parameters.AtivoInativo_gExp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Anexo_gExp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Anexo_gExp, Parameters.Anexo_gExp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property UsrAlt_gExp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_gExp, Parameters.UsrAlt_gExp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property DataAlt_gExp() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_gExp, Parameters.DataAlt_gExp)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access and bound to Me, so its tear-offs reach
    ''' this entity's Query and QuerySource.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy, per-entity creation as Where, for aggregate parameters.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

#End Region

    ''' <summary>
    ''' Builds an INSERT that lists every column except the identity Num_gExp and reads the new key
    ''' back into an output parameter. With this table the text becomes "INSERT INTO
    ''' [GrupoExposicao]
    ''' ([Descricao_gExp],[ObsCompl_gExp],[AtivoInativo_gExp],[Anexo_gExp],[UsrAlt_gExp],[DataAlt_gExp])
    ''' VALUES (?,?,?,?,?,?)  SELECT ? = SCOPE_IDENTITY()".
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()

        Dim stlstInsert As StringBuilder = New StringBuilder()
        Dim stlstValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Num_gExp must stay last in CreateParameters. The "?" markers are positional: the six
        ' value markers bind to the first six parameters and the final marker binds to Num_gExp.
        Me.CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters

            ' The identity column is left out of the column and value lists because SQL Server
            ' generates it. Its parameter stays in the collection for the trailing SELECT.
            If p.Name = Parameters.Num_gExp.Name Then Continue For

            stlstInsert.Append("[")
            ' The parameter name minus "@" is the column name, so "@Descricao_gExp" becomes
            ' "[Descricao_gExp],". Both builders carry a trailing comma, which ToString(0, Length
            ' - 1) removes when the text is formatted.
            stlstInsert.Append(p.Name.Replace("@", ""))
            stlstInsert.Append("],")
            stlstValues.Append("?,")

        Next

        'Propriedade com AutoIncremento
        '******************************

        Dim sparameter As Parameter = New ParameterClass()
        sparameter = cmd.Parameters.Item(Parameters.Num_gExp.Name)
        ' As an output parameter, Num_gExp receives the value of SCOPE_IDENTITY(), which is the
        ' identity that this statement generated in its own scope.
        sparameter.Direction = ParameterDirectionEnum.adParamOutput

        '******************************

        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                New Object() {Me.QuerySource, _
                                                stlstInsert.ToString(0, stlstInsert.Length - 1), _
                                                stlstValues.ToString(0, stlstValues.Length - 1), _
                                                        "?"})

        Return cmd

    End Function

    ''' <summary>
    ''' The parameters are created in the same order as for the insert, and the base GetSQLUpdate
    ''' derives the statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is needed. The declaration text from CriaDeclaracaoParametros comes
    ''' first, followed by the DELETE and the base primary-key predicate, as in LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim strWhere As String = Nothing
        Dim wstlst As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_gExp)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order of these appends is part of the insert contract: value columns in table order,
    ''' then Num_gExp last to match the final "?" in GetInsertCommand. A new column must be added
    ''' both here and in Parameters, before Num_gExp.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Descricao_gExp)
        cmd.Parameters.Append(Parameters.ObsCompl_gExp)
        cmd.Parameters.Append(Parameters.AtivoInativo_gExp)
        cmd.Parameters.Append(Parameters.Anexo_gExp)
        cmd.Parameters.Append(Parameters.UsrAlt_gExp)
        cmd.Parameters.Append(Parameters.DataAlt_gExp)
        cmd.Parameters.Append(Parameters.Num_gExp)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' The key column that the base class uses for primary-key lookups. It is the same name
        ' that GetIdentityField returns and that the delete and load-by-key paths bind.
        Return New String() {"Num_gExp"}

    End Function


    Protected Overrides Function GetIdentityField() As String

        ' Names Num_gExp as the generated column, which matches its exclusion from the INSERT
        ' column list and its output direction.
        Return "Num_gExp"

    End Function

    ''' <summary>
    ''' Index is clamped rather than rejected. With RowCount 5, Index 2 rewinds and moves twice to
    ''' the third row. Index 0 or less stays on the first row. Index 5 or more moves 4 times, ending
    ''' on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' With RowCount 0, any Index of zero or more lands here. Rewind runs and the loop from 0
        ' to -2 runs no times, so no MoveNext is attempted on an empty recordset.
        If Index >= MyBase.RowCount Then

            MyBase.Rewind()

            For i = 0 To Me.RowCount - 2
                MyBase.MoveNext()
            Next i

            Return
        End If

        If Index <= 0 Then

            MyBase.Rewind()
            Return
        End If

        MyBase.Rewind()

        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next i

    End Sub

    ''' <summary>
    ''' Stays Nothing until Joins is first read. That read creates the proxy and registers it with
    ''' the Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' SetJoins runs only once, together with creation, so the Query and this property keep
            ' sharing one list.
            If _joins Is Nothing Then

                _joins = New JoinsProxy()
                Query.SetJoins(_joins)

            End If

            Return _joins
        End Get
    End Property


    ''' <summary>
    ''' A list of join parameters keyed by the joined alias. The indexer wraps the stored
    ''' JoinParameter in a JoinClause so its column conditions can be reached by name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get

                ' An unknown alias gives Nothing rather than an error. Each successful lookup
                ' builds a new JoinClause with empty caches, but conditions still meet in the
                ' shared JoinConditions dictionary.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. Result columns and conditions are written straight into it, and the
    ''' per-column properties cache the conditions they return.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause from the same JoinParameter, so conditions made through it
        ''' and through AddJoinCondition share one dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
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
        ''' The dictionary and the cached conditions are cleared together. Otherwise the column
        ''' properties would keep returning conditions the join no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_gExp_J = Nothing
            Me._Descricao_gExp_J = Nothing
            Me._ObsCompl_gExp_J = Nothing
            Me._AtivoInativo_gExp_J = Nothing
            Me._Anexo_gExp_J = Nothing
            Me._UsrAlt_gExp_J = Nothing
            Me._DataAlt_gExp_J = Nothing
        End Sub


        ''' <summary>
        ''' Returns the condition for ColumnParameter's column, creating and registering it only
        ''' when none exists under that key. An existing condition is returned unchanged, so the
        ''' Operand argument only matters on first creation.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim retorno As JoinCondition

            Dim columnName As String
            If FromJoinClause Is Nothing Then
                ' With no source clause the key is the bare column name, "@Num_gExp" giving
                ' "Num_gExp". That is the same key the tear-off properties use, so the two paths
                ' share one entry.
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause aliased G and parameter "@Num_gExp", the key becomes
                ' "[G].[Num_gExp]". This keeps it apart from an unqualified condition on the same
                ' column.
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                retorno = Me._joinparameter.JoinConditions(columnName)
            Else
                retorno = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(retorno)
            End If

            Return retorno

        End Function


        ''' <summary>
        ''' The first read gets the condition from the tear-off, which itself reuses any entry
        ''' already in JoinConditions. Later reads return the cached object.
        ''' </summary>
        Public ReadOnly Property Num_gExp() As JoinCondition
            Get
                If _Num_gExp_J Is Nothing Then
                    _Num_gExp_J = TearOff.Num_gExp
                End If
                Return _Num_gExp_J
            End Get
        End Property
        Public ReadOnly Property Descricao_gExp() As JoinCondition
            Get
                If _Descricao_gExp_J Is Nothing Then
                    _Descricao_gExp_J = TearOff.Descricao_gExp
                End If
                Return _Descricao_gExp_J
            End Get
        End Property
        Public ReadOnly Property ObsCompl_gExp() As JoinCondition
            Get
                If _ObsCompl_gExp_J Is Nothing Then
                    _ObsCompl_gExp_J = TearOff.ObsCompl_gExp
                End If
                Return _ObsCompl_gExp_J
            End Get
        End Property
        Public ReadOnly Property AtivoInativo_gExp() As JoinCondition
            Get
                If _AtivoInativo_gExp_J Is Nothing Then
                    _AtivoInativo_gExp_J = TearOff.AtivoInativo_gExp
                End If
                Return _AtivoInativo_gExp_J
            End Get
        End Property
        Public ReadOnly Property Anexo_gExp() As JoinCondition
            Get
                If _Anexo_gExp_J Is Nothing Then
                    _Anexo_gExp_J = TearOff.Anexo_gExp
                End If
                Return _Anexo_gExp_J
            End Get
        End Property
        Public ReadOnly Property UsrAlt_gExp() As JoinCondition
            Get
                If _UsrAlt_gExp_J Is Nothing Then
                    _UsrAlt_gExp_J = TearOff.UsrAlt_gExp
                End If
                Return _UsrAlt_gExp_J
            End Get
        End Property
        Public ReadOnly Property DataAlt_gExp() As JoinCondition
            Get
                If _DataAlt_gExp_J Is Nothing Then
                    _DataAlt_gExp_J = TearOff.DataAlt_gExp
                End If
                Return _DataAlt_gExp_J
            End Get
        End Property

        Private _Num_gExp_J As JoinCondition = Nothing
        Private _Descricao_gExp_J As JoinCondition = Nothing
        Private _ObsCompl_gExp_J As JoinCondition = Nothing
        Private _AtivoInativo_gExp_J As JoinCondition = Nothing
        Private _Anexo_gExp_J As JoinCondition = Nothing
        Private _UsrAlt_gExp_J As JoinCondition = Nothing
        Private _DataAlt_gExp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property first looks for an existing
        ''' condition under the column name. Repeated reads therefore return the same condition and
        ''' never add a duplicate.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_gExp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_gExp) Then
                        condition = _clause.JoinConditions(ColumnNames.Num_gExp)
                    Else
                        ' New conditions use Equal, carry the table name "GrupoExposicao" as their
                        ' last argument, and are registered before being returned.
                        condition = New JoinCondition(ColumnNames.Num_gExp, Parameters.Num_gExp, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
            Public ReadOnly Property Descricao_gExp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_gExp) Then
                        condition = _clause.JoinConditions(ColumnNames.Descricao_gExp)
                    Else
                        condition = New JoinCondition(ColumnNames.Descricao_gExp, Parameters.Descricao_gExp, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
            Public ReadOnly Property ObsCompl_gExp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ObsCompl_gExp) Then
                        condition = _clause.JoinConditions(ColumnNames.ObsCompl_gExp)
                    Else
                        condition = New JoinCondition(ColumnNames.ObsCompl_gExp, Parameters.ObsCompl_gExp, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
            Public ReadOnly Property AtivoInativo_gExp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtivoInativo_gExp) Then
                        condition = _clause.JoinConditions(ColumnNames.AtivoInativo_gExp)
                    Else
                        condition = New JoinCondition(ColumnNames.AtivoInativo_gExp, Parameters.AtivoInativo_gExp, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
            Public ReadOnly Property Anexo_gExp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexo_gExp) Then
                        condition = _clause.JoinConditions(ColumnNames.Anexo_gExp)
                    Else
                        condition = New JoinCondition(ColumnNames.Anexo_gExp, Parameters.Anexo_gExp, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
            Public ReadOnly Property UsrAlt_gExp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_gExp) Then
                        condition = _clause.JoinConditions(ColumnNames.UsrAlt_gExp)
                    Else
                        condition = New JoinCondition(ColumnNames.UsrAlt_gExp, Parameters.UsrAlt_gExp, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
            Public ReadOnly Property DataAlt_gExp() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_gExp) Then
                        condition = _clause.JoinConditions(ColumnNames.DataAlt_gExp)
                    Else
                        condition = New JoinCondition(ColumnNames.DataAlt_gExp, Parameters.DataAlt_gExp, "", WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
    End Class


#Region "Validao"


    ''' <summary>
    ''' The single validation step that AddNew, Insert and Alter run before touching the recordset
    ''' or database. Any exception is rethrown with Throw, which keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objGrupoExposicaoInfo As GrupoExposicaoInfo)
        Try

            ValidaDadosNotNull(objGrupoExposicaoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_gExp As Integer)
        Try

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Collects every failing column before throwing, so a caller sees all of them at once. With
    ''' Descricao_gExp and UsrAlt_gExp both Nothing, the list is "Descricao_gExp,UsrAlt_gExp,",
    ''' trailing comma included.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objGrupoExposicaoInfo As GrupoExposicaoInfo)

        Dim liststrColumnsWithErro As String = ""
        Try

            ' Only Nothing fails this test. An empty string passes validation even though the s_
            ' properties would turn it into NULL.
            If (objGrupoExposicaoInfo.Descricao_gExp Is Nothing) Then
                liststrColumnsWithErro = liststrColumnsWithErro + "Descricao_gExp,"
            End If
            If (objGrupoExposicaoInfo.UsrAlt_gExp Is Nothing) Then
                liststrColumnsWithErro = liststrColumnsWithErro + "UsrAlt_gExp,"
            End If
            If (objGrupoExposicaoInfo.DataAlt_gExp = "#12:00:00 AM#") Then
                liststrColumnsWithErro = liststrColumnsWithErro + "DataAlt_gExp,"
            End If
            ' ExceptionValoresInvalidos is thrown once, with the comma-separated list as its
            ' second argument.
            If liststrColumnsWithErro <> "" Then
                Throw New ExceptionValoresInvalidos("", liststrColumnsWithErro)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "AddNew"

    ''' <summary>
    ''' Writes the info object into the loaded recordset without saving it. When rows are loaded,
    ''' FindByPrimaryKey looks for the info's key. If it is found, that row is overwritten. If not,
    ''' a new row is added first.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objGrupoExposicaoInfo As GrupoExposicaoInfo)
        Try

            ValidaDados(objGrupoExposicaoInfo)

            If MyBase.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objGrupoExposicaoInfo)

                ' EOF after the search means no loaded row has that key, so a row is added instead
                ' of overwriting whichever row the cursor sits on.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' Num_gExp is not copied, since the identity value is left to the database and to
            ' whatever row was found.
            Me.Descricao_gExp = objGrupoExposicaoInfo.Descricao_gExp
            ' ObsCompl_gExp and Anexo_gExp are the nullable columns copied here. A NULL in the
            ' info is written as NULL instead of assigning a typed default through the property.
            If (objGrupoExposicaoInfo.IsColumnNull(objGrupoExposicaoInfo.ColumnNames().ObsCompl_gExp)) Then
                MyBase.SetColumnNull(objGrupoExposicaoInfo.ColumnNames().ObsCompl_gExp)
            Else
                Me.ObsCompl_gExp = objGrupoExposicaoInfo.ObsCompl_gExp
            End If
            Me.AtivoInativo_gExp = objGrupoExposicaoInfo.AtivoInativo_gExp
            If (objGrupoExposicaoInfo.IsColumnNull(objGrupoExposicaoInfo.ColumnNames().Anexo_gExp)) Then
                MyBase.SetColumnNull(objGrupoExposicaoInfo.ColumnNames().Anexo_gExp)
            Else
                Me.Anexo_gExp = objGrupoExposicaoInfo.Anexo_gExp
            End If
            Me.UsrAlt_gExp = objGrupoExposicaoInfo.UsrAlt_gExp
            Me.DataAlt_gExp = objGrupoExposicaoInfo.DataAlt_gExp

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Insert"

    ''' <summary>
    ''' Validates, then hands the info to the base Insert. The returned key is read from the info
    ''' object after that call, so it is whatever value the base Insert left in Num_gExp.
    ''' </summary>
    Public Function Insert(ByVal objGrupoExposicaoInfo As GrupoExposicaoInfo) As Integer
        Try

            ValidaDados(objGrupoExposicaoInfo)
            MyBase.Insert(objGrupoExposicaoInfo)

            Return objGrupoExposicaoInfo.Num_gExp
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "Alter"
    ''' <summary>
    ''' The same validation as Insert runs before the base Alter, so a missing required value stops
    ''' the update before any command is built.
    ''' </summary>
    Public Sub Alter(ByVal objGrupoExposicaoInfo As GrupoExposicaoInfo)
        Try
            ValidaDados(objGrupoExposicaoInfo)
            MyBase.Alter(objGrupoExposicaoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Builds an info object that holds only the key and passes it to the overload below, which
    ''' performs the database delete and the local cleanup.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_gExp As Integer)
        Dim objInfo As GrupoExposicaoInfo
        Try
            ValidaDELETE(Num_gExp)
            objInfo = New GrupoExposicaoInfo()

            objInfo.Num_gExp = Num_gExp

            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base class. If rows are loaded, it also removes
    ''' the matching row from the local recordset so the two stay consistent.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objGrupoExposicaoInfo As GrupoExposicaoInfo)
        Dim objGrupoExposicao As GrupoExposicao = New GrupoExposicao()
        Try

            ValidaDELETE(objGrupoExposicaoInfo.Num_gExp)

            MyBase.Delete(objGrupoExposicaoInfo)

            If MyBase.RowCount <> 0 Then

                ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored after. The caller's current row and filter survive the local removal.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objInfo As GrupoExposicaoInfo
                objInfo = New GrupoExposicaoInfo()

                objInfo.Num_gExp = objGrupoExposicaoInfo.Num_gExp

                MyBase.FindByPrimaryKey(objInfo)

                If Not Me.DefaultView.EOF Then
                    ' Runs only when the key was found locally. The current row is deleted and
                    ' AcceptChanges is applied to it, so the removal takes effect in the loaded
                    ' recordset as well.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    Public Function GetInfoData() As GrupoExposicaoInfo
        Dim objGrupoExposicaoInfo As GrupoExposicaoInfo = New GrupoExposicaoInfo()

        ' The test fails when the recordset is at BOF or EOF, which in ADO means it has no current
        ' row. In that case a blank info object is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objGrupoExposicaoInfo.Num_gExp = Me.Num_gExp
            objGrupoExposicaoInfo.Descricao_gExp = Me.Descricao_gExp
            ' ObsCompl_gExp and Anexo_gExp are read only when not NULL. When NULL, they keep
            ' whatever the new info object starts with. The other columns are read through the
            ' typed properties without a NULL check.
            If Not Me.IsColumnNull(_GrupoExposicao.ColumnNames.ObsCompl_gExp) Then
                objGrupoExposicaoInfo.ObsCompl_gExp = Me.ObsCompl_gExp
            End If
            objGrupoExposicaoInfo.AtivoInativo_gExp = Me.AtivoInativo_gExp
            If Not Me.IsColumnNull(_GrupoExposicao.ColumnNames.Anexo_gExp) Then
                objGrupoExposicaoInfo.Anexo_gExp = Me.Anexo_gExp
            End If
            objGrupoExposicaoInfo.UsrAlt_gExp = Me.UsrAlt_gExp
            objGrupoExposicaoInfo.DataAlt_gExp = Me.DataAlt_gExp

        End If

        Return objGrupoExposicaoInfo

    End Function

#Region "Parameters"
    ''' <summary>
    ''' Describes each column's ADO parameter: name with "@", SQL type and size. Insert, update,
    ''' delete, load-by-key and the tear-offs all take their parameters from here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_gExp As UAUADODB.Parameter
            Get
                ' Each read calls CriaADODBAParameter again instead of returning a stored object,
                ' so every command or condition gets the result of its own call. A size of 0 is
                ' passed for the fixed-size types.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_gExp", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_gExp As UAUADODB.Parameter
            Get
                ' Descricao_gExp is VarChar with size 150. ObsCompl_gExp uses 999 and UsrAlt_gExp
                ' uses 8, and these sizes should match the column definitions in the table.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_gExp", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property ObsCompl_gExp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObsCompl_gExp", SqlDbType.VarChar, 999)
            End Get
        End Property
        Public Shared ReadOnly Property AtivoInativo_gExp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtivoInativo_gExp", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Anexo_gExp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexo_gExp", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_gExp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_gExp", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_gExp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_gExp", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

End Class
