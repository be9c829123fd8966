' Maps the AtividadeShopping table onto an ADO-based entity. Typed properties read and write the
' current row's columns through the base class's field accessors, and string-valued s_ twins turn
' empty strings into database nulls and back. Nested builder classes add where, aggregate and join
' conditions to the entity's shared Query object; each column's condition is created on first use
' and cached until a reset flushes it. The Parameters class defines the ADO parameters that the
' insert, update, delete and primary-key load build their SQL from, with Cod_atvs as the sole key
' column. The save methods validate an AtividadeShoppingInfo object before handing it to the base
' class, and Delete also removes the matching row from the loaded recordset.
#Region " Imports "
Imports System.Data.SqlTypes
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB


#End Region

''' <summary>
''' Declared MustInherit, so it cannot be created directly and is used through a derived class.
''' </summary>
Public MustInherit Class _AtividadeShopping
    Inherits SqlClientEntity

#Region " Constructor "
    Public Sub New()
        ' QuerySource holds the table name that LoadAll, LoadByPrimaryKey, the where registration
        ' and the insert and delete commands splice into their SQL text, so changing it retargets
        ' all of them at once.
        Me.QuerySource = "AtividadeShopping"
    End Sub
#End Region

    Public Overrides Sub AddNew()
        ' Delegates unchanged to the base class; the AddNew(info) overload below calls this
        ' version when it needs a fresh row.
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' No parameter list is needed because the statement has no placeholders; the query returns
        ' every column of every row in QuerySource.
        Dim listParams As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParams, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds a parameterised SELECT. The key value goes into a ListDictionary keyed by the
    ''' Cod_atvs parameter definition, CriaDeclaracaoParametros turns that list into a declaration
    ''' prefix, and the base class's primary-key predicate is placed after WHERE.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Cod_atvs As String) As Boolean

        Dim listParams As ListDictionary = New ListDictionary()
        Dim whereSql As String = ""

        listParams.Add(_AtividadeShopping.Parameters.Cod_atvs, Cod_atvs)

        Dim cmd As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
        ' whereSql is still empty at this point, so the text ends in "WHERE " and the predicate is
        ' attached only when the return statement concatenates whereSql.
        cmd += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql

        whereSql = MyBase.GetWherePrimaryKey
        Return MyBase.LoadFromSql(cmd + whereSql, listParams, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Creates one AtividadeShoppingColumnNames object on first call and caches it in ds, so
    ''' callers using COM get the column names as instance properties instead of shared constants;
    ''' later calls return the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As AtividadeShoppingColumnNames
        If (ds Is Nothing) Then
            ds = New AtividadeShoppingColumnNames()
        End If
        Return ds
    End Function


#Region "Propriedades Campos Tradicionais"
    ''' <summary>
    ''' Each typed property passes both its Field slot from fields and its column name to GetField,
    ''' then converts with the base accessor for its type. The s_ properties below check for a null
    ''' column before calling these accessors.
    ''' </summary>
    Public Overridable Property Cod_atvs() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cod_atvs, ColumnNames.Cod_atvs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cod_atvs, ColumnNames.Cod_atvs), Value)
        End Set
    End Property

    Public Overridable Property Desc_atvs() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Desc_atvs, ColumnNames.Desc_atvs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Desc_atvs, ColumnNames.Desc_atvs), Value)
        End Set
    End Property

    Public Overridable Property NumMix_atvs() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumMix_atvs, ColumnNames.NumMix_atvs))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumMix_atvs, ColumnNames.NumMix_atvs), Value)
        End Set
    End Property

    Public Overridable Property NumSeg_atvs() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSeg_atvs, ColumnNames.NumSeg_atvs))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumSeg_atvs, ColumnNames.NumSeg_atvs), Value)
        End Set
    End Property

    Public Overridable Property Tipo_atvs() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_atvs, ColumnNames.Tipo_atvs))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_atvs, ColumnNames.Tipo_atvs), Value)
        End Set
    End Property

    Public Overridable Property AtInat_atvs() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AtInat_atvs, ColumnNames.AtInat_atvs))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AtInat_atvs, ColumnNames.AtInat_atvs), Value)
        End Set
    End Property

    Public Overridable Property DataCad_atvs() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_atvs, ColumnNames.DataCad_atvs))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_atvs, ColumnNames.DataCad_atvs), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_atvs() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_atvs, ColumnNames.UsrCad_atvs))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_atvs, ColumnNames.UsrCad_atvs), Value)
        End Set
    End Property


#End Region
#Region "Propriedades Campos W10"

    ''' <summary>
    ''' String view of each column. The getter returns String.Empty for a null column and never
    ''' calls the converter on it. The setter treats String.Empty as a request to null the column.
    ''' Any other text is parsed by the SetXAsString helper and written through the typed property,
    ''' so the typed setter stays the only write path.
    ''' </summary>
    Public Overridable Property s_Cod_atvs() As String
        Get
            If Me.IsColumnNull(ColumnNames.Cod_atvs) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cod_atvs, ColumnNames.Cod_atvs))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, comparing a string with = treats Nothing as equal to String.Empty,
            ' so assigning Nothing also nulls the column.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Cod_atvs)
            Else
                Cod_atvs = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Desc_atvs() As String
        Get
            If Me.IsColumnNull(ColumnNames.Desc_atvs) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_atvs, ColumnNames.Desc_atvs))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Desc_atvs)
            Else
                Desc_atvs = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "42" passes through SetIntegerAsString and reaches the NumMix_atvs
    ''' setter, while assigning "" nulls the column without parsing.
    ''' </summary>
    Public Overridable Property s_NumMix_atvs() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumMix_atvs) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMix_atvs, ColumnNames.NumMix_atvs))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumMix_atvs)
            Else
                NumMix_atvs = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumSeg_atvs() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumSeg_atvs) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSeg_atvs, ColumnNames.NumSeg_atvs))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumSeg_atvs)
            Else
                NumSeg_atvs = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The parsed value is assigned to the Byte-typed Tipo_atvs property, so it has to fit the
    ''' 0–255 range of that type.
    ''' </summary>
    Public Overridable Property s_Tipo_atvs() As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_atvs) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_atvs, ColumnNames.Tipo_atvs))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_atvs)
            Else
                Tipo_atvs = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_atvs() As String
        Get
            If Me.IsColumnNull(ColumnNames.AtInat_atvs) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AtInat_atvs, ColumnNames.AtInat_atvs))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_atvs)
            Else
                AtInat_atvs = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null DataCad_atvs reads back as String.Empty, not as a formatted default date.
    ''' </summary>
    Public Overridable Property s_DataCad_atvs() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_atvs) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_atvs, ColumnNames.DataCad_atvs))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_atvs)
            Else
                DataCad_atvs = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_atvs() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_atvs) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_atvs, ColumnNames.UsrCad_atvs))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_atvs)
            Else
                UsrCad_atvs = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


#End Region
    ''' <summary>
    ''' Creates one WhereClause bound to this entity and reuses it. Conditions added through it
    ''' build up on Query until WhereClauseReset is called.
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
    ''' Creates one AggregateClause bound to this entity and reuses it, so aggregate parameters
    ''' build up on Query until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#Region "Where Clause"
    ''' <summary>
    ''' The public column properties of this class cache the WhereParameter from their first read.
    ''' The TearOff properties, by contrast, create and register a new parameter on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Each property read here builds a new WhereParameter and adds it to the entity's Query
        ''' under QuerySource, so reading the same property twice registers two conditions; callers
        ''' wanting one condition per column go through the cached properties of WhereClause.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_atvs() As WhereParameter
                Get
                    ' Pairs the column name with the ADO parameter definition from Parameters and
                    ' starts the condition with the Equal operand.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Cod_atvs, Parameters.Cod_atvs, WhereParameter.Operand.Equal)
                    ' Registration happens at creation, before the caller sets anything on the
                    ' returned parameter.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Desc_atvs() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Desc_atvs, Parameters.Desc_atvs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumMix_atvs() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumMix_atvs, Parameters.NumMix_atvs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumSeg_atvs() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumSeg_atvs, Parameters.NumSeg_atvs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Tipo_atvs() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Tipo_atvs, Parameters.Tipo_atvs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property AtInat_atvs() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.AtInat_atvs, Parameters.AtInat_atvs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property DataCad_atvs() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_atvs, Parameters.DataCad_atvs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property UsrCad_atvs() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_atvs, Parameters.UsrCad_atvs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' The first read goes through TearOff and stores the registered parameter; later reads
        ''' return that same object, so each column contributes at most one condition until
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Cod_atvs() As WhereParameter 
            Get
                If _Cod_atvs_W Is Nothing Then
                    _Cod_atvs_W = TearOff.Cod_atvs
                End If
                Return _Cod_atvs_W
            End Get
        End Property

        Public ReadOnly Property Desc_atvs() As WhereParameter 
            Get
                If _Desc_atvs_W Is Nothing Then
                    _Desc_atvs_W = TearOff.Desc_atvs
                End If
                Return _Desc_atvs_W
            End Get
        End Property

        Public ReadOnly Property NumMix_atvs() As WhereParameter 
            Get
                If _NumMix_atvs_W Is Nothing Then
                    _NumMix_atvs_W = TearOff.NumMix_atvs
                End If
                Return _NumMix_atvs_W
            End Get
        End Property

        Public ReadOnly Property NumSeg_atvs() As WhereParameter 
            Get
                If _NumSeg_atvs_W Is Nothing Then
                    _NumSeg_atvs_W = TearOff.NumSeg_atvs
                End If
                Return _NumSeg_atvs_W
            End Get
        End Property

        Public ReadOnly Property Tipo_atvs() As WhereParameter 
            Get
                If _Tipo_atvs_W Is Nothing Then
                    _Tipo_atvs_W = TearOff.Tipo_atvs
                End If
                Return _Tipo_atvs_W
            End Get
        End Property

        Public ReadOnly Property AtInat_atvs() As WhereParameter 
            Get
                If _AtInat_atvs_W Is Nothing Then
                    _AtInat_atvs_W = TearOff.AtInat_atvs
                End If
                Return _AtInat_atvs_W
            End Get
        End Property

        Public ReadOnly Property DataCad_atvs() As WhereParameter 
            Get
                If _DataCad_atvs_W Is Nothing Then
                    _DataCad_atvs_W = TearOff.DataCad_atvs
                End If
                Return _DataCad_atvs_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_atvs() As WhereParameter 
            Get
                If _UsrCad_atvs_W Is Nothing Then
                    _UsrCad_atvs_W = TearOff.UsrCad_atvs
                End If
                Return _UsrCad_atvs_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column cache of registered where parameters; Nothing means the column has not been
        ''' requested since the last reset.
        ''' </summary>
        Private _Cod_atvs_W As WhereParameter = Nothing
        Private _Desc_atvs_W As WhereParameter = Nothing
        Private _NumMix_atvs_W As WhereParameter = Nothing
        Private _NumSeg_atvs_W As WhereParameter = Nothing
        Private _Tipo_atvs_W As WhereParameter = Nothing
        Private _AtInat_atvs_W As WhereParameter = Nothing
        Private _DataCad_atvs_W As WhereParameter = Nothing
        Private _UsrCad_atvs_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the local caches and flushes Query's where parameters together. Flushing Query
        ''' alone would leave the caches returning parameters that are no longer registered, so
        ''' later reads would never re-add them. Clearing the caches alone would leave the old
        ''' conditions in Query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Cod_atvs_W = Nothing
        _Desc_atvs_W = Nothing
        _NumMix_atvs_W = Nothing
        _NumSeg_atvs_W = Nothing
        _Tipo_atvs_W = Nothing
        _AtInat_atvs_W = Nothing
        _DataCad_atvs_W = Nothing
        _UsrCad_atvs_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The entity supplies both the Query that conditions are added to and the QuerySource they
        ''' are registered under.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter 

        ''' <summary>
        ''' Creates the tear-off on first access and keeps it for the life of the clause; it holds a
        ''' reference back to this clause to reach _entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class

    Private _whereClause as WhereClause = Nothing

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause, but its conditions are aggregate parameters. The public column
    ''' properties cache, the TearOff properties create on each read, and AggregateClauseReset
    ''' flushes.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
    

Public ReadOnly Property Cod_atvs() As AggregateParameter
Get
            Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Cod_atvs, Parameters.Cod_atvs)
' Unlike the where registration, AddAggregateParameter is given no table name, only the parameter
' itself.
Me._clause._entity.Query.AddAggregateParameter(aggParam)
Return aggParam
End Get
End Property

Public ReadOnly Property Desc_atvs() As AggregateParameter
Get
            Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Desc_atvs, Parameters.Desc_atvs)
Me._clause._entity.Query.AddAggregateParameter(aggParam)
Return aggParam
End Get
End Property

Public ReadOnly Property NumMix_atvs() As AggregateParameter
Get
            Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumMix_atvs, Parameters.NumMix_atvs)
Me._clause._entity.Query.AddAggregateParameter(aggParam)
Return aggParam
End Get
End Property

Public ReadOnly Property NumSeg_atvs() As AggregateParameter
Get
            Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumSeg_atvs, Parameters.NumSeg_atvs)
Me._clause._entity.Query.AddAggregateParameter(aggParam)
Return aggParam
End Get
End Property

Public ReadOnly Property Tipo_atvs() As AggregateParameter
Get
            Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_atvs, Parameters.Tipo_atvs)
Me._clause._entity.Query.AddAggregateParameter(aggParam)
Return aggParam
End Get
End Property

Public ReadOnly Property AtInat_atvs() As AggregateParameter
Get
            Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_atvs, Parameters.AtInat_atvs)
Me._clause._entity.Query.AddAggregateParameter(aggParam)
Return aggParam
End Get
End Property

Public ReadOnly Property DataCad_atvs() As AggregateParameter
Get
            Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_atvs, Parameters.DataCad_atvs)
Me._clause._entity.Query.AddAggregateParameter(aggParam)
Return aggParam
End Get
End Property

Public ReadOnly Property UsrCad_atvs() As AggregateParameter
Get
            Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_atvs, Parameters.UsrCad_atvs)
Me._clause._entity.Query.AddAggregateParameter(aggParam)
Return aggParam
End Get
End Property

        Private _clause as AggregateClause
    End Class
#End Region	

''' <summary>
''' The first read registers through TearOff and caches the result, so repeated reads return one
''' aggregate parameter per column until AggregateClauseReset.
''' </summary>
Public ReadOnly Property Cod_atvs() As AggregateParameter 
Get
If _Cod_atvs_W Is Nothing Then
	_Cod_atvs_W = TearOff.Cod_atvs
End If
Return _Cod_atvs_W
End Get
End Property

Public ReadOnly Property Desc_atvs() As AggregateParameter 
Get
If _Desc_atvs_W Is Nothing Then
	_Desc_atvs_W = TearOff.Desc_atvs
End If
Return _Desc_atvs_W
End Get
End Property

Public ReadOnly Property NumMix_atvs() As AggregateParameter 
Get
If _NumMix_atvs_W Is Nothing Then
	_NumMix_atvs_W = TearOff.NumMix_atvs
End If
Return _NumMix_atvs_W
End Get
End Property

Public ReadOnly Property NumSeg_atvs() As AggregateParameter 
Get
If _NumSeg_atvs_W Is Nothing Then
	_NumSeg_atvs_W = TearOff.NumSeg_atvs
End If
Return _NumSeg_atvs_W
End Get
End Property

Public ReadOnly Property Tipo_atvs() As AggregateParameter 
Get
If _Tipo_atvs_W Is Nothing Then
	_Tipo_atvs_W = TearOff.Tipo_atvs
End If
Return _Tipo_atvs_W
End Get
End Property

Public ReadOnly Property AtInat_atvs() As AggregateParameter 
Get
If _AtInat_atvs_W Is Nothing Then
	_AtInat_atvs_W = TearOff.AtInat_atvs
End If
Return _AtInat_atvs_W
End Get
End Property

Public ReadOnly Property DataCad_atvs() As AggregateParameter 
Get
If _DataCad_atvs_W Is Nothing Then
	_DataCad_atvs_W = TearOff.DataCad_atvs
End If
Return _DataCad_atvs_W
End Get
End Property

Public ReadOnly Property UsrCad_atvs() As AggregateParameter 
Get
If _UsrCad_atvs_W Is Nothing Then
	_UsrCad_atvs_W = TearOff.UsrCad_atvs
End If
Return _UsrCad_atvs_W
End Get
End Property

''' <summary>
''' Per-column cache of registered aggregate parameters; Nothing until the column is first read
''' after construction or a reset.
''' </summary>
Private _Cod_atvs_W As AggregateParameter = Nothing
Private _Desc_atvs_W As AggregateParameter = Nothing
Private _NumMix_atvs_W As AggregateParameter = Nothing
Private _NumSeg_atvs_W As AggregateParameter = Nothing
Private _Tipo_atvs_W As AggregateParameter = Nothing
Private _AtInat_atvs_W As AggregateParameter = Nothing
Private _DataCad_atvs_W As AggregateParameter = Nothing
Private _UsrCad_atvs_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and calls Query.FlushAggregateParameters in the same step, so the
        ''' caches and Query stay in agreement about which aggregate parameters exist.
        ''' </summary>
        Public Sub AggregateClauseReset()

_Cod_atvs_W = Nothing
_Desc_atvs_W = Nothing
_NumMix_atvs_W = Nothing
_NumSeg_atvs_W = Nothing
_Tipo_atvs_W = Nothing
_AtInat_atvs_W = Nothing
_DataCad_atvs_W = Nothing
_UsrCad_atvs_W = Nothing
Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter 

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class

    Private _aggregateClause as AggregateClause = Nothing
#End Region	

#Region "Where"
    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter again on every read, passing the parameter
    ''' name, SQL type and size. Varchar columns get their lengths (10, 50, 8) and fixed-size types
    ''' pass 0. Each name is the column name prefixed with "@". GetInsertCommand and
    ''' AddJoinCondition strip the "@" to recover the column name, so renaming a parameter renames
    ''' the column in the generated SQL.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        
        Public Shared ReadOnly Property Cod_atvs() As UAUADODB.Parameter
            Get
                ' The key column is VarChar of length 10; LoadByPrimaryKey, the delete command and
                ' the join conditions all use this definition.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_atvs", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_atvs() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_atvs", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property NumMix_atvs() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMix_atvs", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSeg_atvs() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSeg_atvs", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_atvs() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_atvs", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_atvs() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_atvs", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_atvs() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_atvs", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_atvs() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_atvs", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
#End Region

#Region "Joins"		
    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins collection. The column properties cache
    ''' JoinCondition objects, and TearOff finds or creates them in the JoinParameter's
    ''' JoinConditions dictionary, keyed by column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

    ''' <summary>
    ''' Forwards to the wrapped JoinParameter; this wrapper keeps no list of result columns itself.
    ''' </summary>
    Public Sub AddResultColumn(Byval ColumnName as String)
        Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

    End Sub

    Public Sub ClearResultColumn()
        Me._joinparameter.ClearResultColumnFromJoinedTable()

    End Sub

    ''' <summary>
    ''' Clears the dictionary and the local caches together. Otherwise the cached properties would
    ''' keep returning conditions that were removed from JoinConditions.
    ''' </summary>
    Protected Sub ClearJoinConditions()
        Me._joinparameter.JoinConditions.Clear()
        Me._Cod_atvs_J = Nothing
        Me._Desc_atvs_J = Nothing
        Me._NumMix_atvs_J = Nothing
        Me._NumSeg_atvs_J = Nothing
        Me._Tipo_atvs_J = Nothing
        Me._AtInat_atvs_J = Nothing
        Me._DataCad_atvs_J = Nothing
        Me._UsrCad_atvs_J = Nothing

    End Sub

    Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
        Dim strName As String

        If (FromJoinClause Is Nothing)
            ' Without a source clause the key is the bare column name, the same key the
            ' TearOffJoinParameter properties use. Calling AddJoinCondition(Nothing,
            ' Parameters.Cod_atvs) therefore returns the Cod_atvs condition if that property
            ' already created it, and the reverse also holds.
            strName = ColumnParameter.Name.Replace("@", "")
        else
            strName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
        end if

        ' The duplicate check means a repeated call never adds a second condition under the same
        ' key.
        If me._joinparameter.JoinConditions.ContainsKey(strName)
            Return (me._joinparameter.JoinConditions(strName))
        Else
            Dim ConditionParameter As JoinCondition 

            ConditionParameter = New JoinCondition(strName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            me._joinparameter.AddJoinCondition(ConditionParameter)
Return ConditionParameter
        End If


    End function

#Region "JoinParameter TearOff's"
    ''' <summary>
    ''' Find-or-create per column. Each property looks up its bare column name in JoinConditions and
    ''' adds a new Equal condition only when the key is missing, so repeated reads return one shared
    ''' object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub
    

Public ReadOnly Property Cod_atvs() As JoinCondition
Get
            If me._clause.JoinConditions.ContainsKey("Cod_atvs")
                Return (me._clause.JoinConditions("Cod_atvs"))
            Else
                Dim joinwhere As JoinCondition

                ' The new condition carries the column name, the parameter definition from
                ' Parameters, the Equal operand and the literal table name AtividadeShopping.
                joinwhere = New JoinCondition("Cod_atvs", Parameters.Cod_atvs, "", WhereParameter.Operand.Equal, False, Nothing, "AtividadeShopping")
                me._clause.AddJoinCondition(joinwhere)
	Return joinwhere
            End If
End Get
End Property

Public ReadOnly Property Desc_atvs() As JoinCondition
Get
            If me._clause.JoinConditions.ContainsKey("Desc_atvs")
                Return (me._clause.JoinConditions("Desc_atvs"))
            Else
                Dim joinwhere As JoinCondition

                joinwhere = New JoinCondition("Desc_atvs", Parameters.Desc_atvs, "", WhereParameter.Operand.Equal, False, Nothing, "AtividadeShopping")
                me._clause.AddJoinCondition(joinwhere)
	Return joinwhere
            End If
End Get
End Property

Public ReadOnly Property NumMix_atvs() As JoinCondition
Get
            If me._clause.JoinConditions.ContainsKey("NumMix_atvs")
                Return (me._clause.JoinConditions("NumMix_atvs"))
            Else
                Dim joinwhere As JoinCondition

                joinwhere = New JoinCondition("NumMix_atvs", Parameters.NumMix_atvs, "", WhereParameter.Operand.Equal, False, Nothing, "AtividadeShopping")
                me._clause.AddJoinCondition(joinwhere)
	Return joinwhere
            End If
End Get
End Property

Public ReadOnly Property NumSeg_atvs() As JoinCondition
Get
            If me._clause.JoinConditions.ContainsKey("NumSeg_atvs")
                Return (me._clause.JoinConditions("NumSeg_atvs"))
            Else
                Dim joinwhere As JoinCondition

                joinwhere = New JoinCondition("NumSeg_atvs", Parameters.NumSeg_atvs, "", WhereParameter.Operand.Equal, False, Nothing, "AtividadeShopping")
                me._clause.AddJoinCondition(joinwhere)
	Return joinwhere
            End If
End Get
End Property

Public ReadOnly Property Tipo_atvs() As JoinCondition
Get
            If me._clause.JoinConditions.ContainsKey("Tipo_atvs")
                Return (me._clause.JoinConditions("Tipo_atvs"))
            Else
                Dim joinwhere As JoinCondition

                joinwhere = New JoinCondition("Tipo_atvs", Parameters.Tipo_atvs, "", WhereParameter.Operand.Equal, False, Nothing, "AtividadeShopping")
                me._clause.AddJoinCondition(joinwhere)
	Return joinwhere
            End If
End Get
End Property

Public ReadOnly Property AtInat_atvs() As JoinCondition
Get
            If me._clause.JoinConditions.ContainsKey("AtInat_atvs")
                Return (me._clause.JoinConditions("AtInat_atvs"))
            Else
                Dim joinwhere As JoinCondition

                joinwhere = New JoinCondition("AtInat_atvs", Parameters.AtInat_atvs, "", WhereParameter.Operand.Equal, False, Nothing, "AtividadeShopping")
                me._clause.AddJoinCondition(joinwhere)
	Return joinwhere
            End If
End Get
End Property

Public ReadOnly Property DataCad_atvs() As JoinCondition
Get
            If me._clause.JoinConditions.ContainsKey("DataCad_atvs")
                Return (me._clause.JoinConditions("DataCad_atvs"))
            Else
                Dim joinwhere As JoinCondition

                joinwhere = New JoinCondition("DataCad_atvs", Parameters.DataCad_atvs, "", WhereParameter.Operand.Equal, False, Nothing, "AtividadeShopping")
                me._clause.AddJoinCondition(joinwhere)
	Return joinwhere
            End If
End Get
End Property

Public ReadOnly Property UsrCad_atvs() As JoinCondition
Get
            If me._clause.JoinConditions.ContainsKey("UsrCad_atvs")
                Return (me._clause.JoinConditions("UsrCad_atvs"))
            Else
                Dim joinwhere As JoinCondition

                joinwhere = New JoinCondition("UsrCad_atvs", Parameters.UsrCad_atvs, "", WhereParameter.Operand.Equal, False, Nothing, "AtividadeShopping")
                me._clause.AddJoinCondition(joinwhere)
	Return joinwhere
            End If
End Get
End Property

        Private _clause as JoinParameter
    End Class
#End Region	

''' <summary>
''' Caches on this wrapper the condition returned by TearOff. Because TearOff also finds existing
''' keys, a fresh wrapper still gets the same condition object.
''' </summary>
Public ReadOnly Property Cod_atvs() As JoinCondition 
Get
If me._Cod_atvs_J Is Nothing Then
	me._Cod_atvs_J = TearOff.Cod_atvs
End If
Return me._Cod_atvs_J
End Get
End Property

Public ReadOnly Property Desc_atvs() As JoinCondition 
Get
If me._Desc_atvs_J Is Nothing Then
	me._Desc_atvs_J = TearOff.Desc_atvs
End If
Return me._Desc_atvs_J
End Get
End Property

Public ReadOnly Property NumMix_atvs() As JoinCondition 
Get
If me._NumMix_atvs_J Is Nothing Then
	me._NumMix_atvs_J = TearOff.NumMix_atvs
End If
Return me._NumMix_atvs_J
End Get
End Property

Public ReadOnly Property NumSeg_atvs() As JoinCondition 
Get
If me._NumSeg_atvs_J Is Nothing Then
	me._NumSeg_atvs_J = TearOff.NumSeg_atvs
End If
Return me._NumSeg_atvs_J
End Get
End Property

Public ReadOnly Property Tipo_atvs() As JoinCondition 
Get
If me._Tipo_atvs_J Is Nothing Then
	me._Tipo_atvs_J = TearOff.Tipo_atvs
End If
Return me._Tipo_atvs_J
End Get
End Property

Public ReadOnly Property AtInat_atvs() As JoinCondition 
Get
If me._AtInat_atvs_J Is Nothing Then
	me._AtInat_atvs_J = TearOff.AtInat_atvs
End If
Return me._AtInat_atvs_J
End Get
End Property

Public ReadOnly Property DataCad_atvs() As JoinCondition 
Get
If me._DataCad_atvs_J Is Nothing Then
	me._DataCad_atvs_J = TearOff.DataCad_atvs
End If
Return me._DataCad_atvs_J
End Get
End Property

Public ReadOnly Property UsrCad_atvs() As JoinCondition 
Get
If me._UsrCad_atvs_J Is Nothing Then
	me._UsrCad_atvs_J = TearOff.UsrCad_atvs
End If
Return me._UsrCad_atvs_J
End Get
End Property

    ''' <summary>
    ''' Per-column cache of join conditions; ClearJoinConditions resets every slot to Nothing.
    ''' </summary>
    Private _Cod_atvs_J As JoinCondition = Nothing
    Private _Desc_atvs_J As JoinCondition = Nothing
    Private _NumMix_atvs_J As JoinCondition = Nothing
    Private _NumSeg_atvs_J As JoinCondition = Nothing
    Private _Tipo_atvs_J As JoinCondition = Nothing
    Private _AtInat_atvs_J As JoinCondition = Nothing
    Private _DataCad_atvs_J As JoinCondition = Nothing
    Private _UsrCad_atvs_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter 

        ''' <summary>
        ''' The tear-off is built over the wrapped JoinParameter rather than over this clause, so
        ''' its lookups work directly on JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Item returns a new JoinClause wrapper on every lookup, so that wrapper's caches last only as
    ''' long as the caller keeps it. A second Joins(alias) lookup starts with empty caches, but its
    ''' TearOff finds the earlier conditions by key. An alias not in the list returns Nothing.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property

    End Class

    Private _joins as JoinsProxy = Nothing
''' <summary>
''' The proxy is created and passed to Query.SetJoins only once, on first access; later calls return
''' that same instance.
''' </summary>
Public ReadOnly Property Joins As JoinsProxy
Get
If _joins Is Nothing Then
_joins = new JoinsProxy()
Me.Query.SetJoins(_joins)
End If

Return _joins
End Get
End Property
#End Region	

#Region " Consts "
    ''' <summary>
    ''' These constants are the keys passed to GetField, IsColumnNull, SetColumnNull and the where
    ''' and aggregate parameters. They must match the table's column names and the names in
    ''' Parameters without the "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Cod_atvs As String = "Cod_atvs"
        Public Const Desc_atvs As String = "Desc_atvs"
        Public Const NumMix_atvs As String = "NumMix_atvs"
        Public Const NumSeg_atvs As String = "NumSeg_atvs"
        Public Const Tipo_atvs As String = "Tipo_atvs"
        Public Const AtInat_atvs As String = "AtInat_atvs"
        Public Const DataCad_atvs As String = "DataCad_atvs"
        Public Const UsrCad_atvs As String = "UsrCad_atvs"

    End Class

    ''' <summary>
    ''' COM-visible wrapper that exposes the ColumnNames constants as read-only instance properties,
    ''' handed out by ColumnNamesCOM.
    ''' </summary>
    <ComClass()> _
    Public Class AtividadeShoppingColumnNames

Public ReadOnly Property Cod_atvs() As String
        Get
            Return ColumnNames.Cod_atvs
        End Get
    End Property
Public ReadOnly Property Desc_atvs() As String
        Get
            Return ColumnNames.Desc_atvs
        End Get
    End Property
Public ReadOnly Property NumMix_atvs() As String
        Get
            Return ColumnNames.NumMix_atvs
        End Get
    End Property
Public ReadOnly Property NumSeg_atvs() As String
        Get
            Return ColumnNames.NumSeg_atvs
        End Get
    End Property
Public ReadOnly Property Tipo_atvs() As String
        Get
            Return ColumnNames.Tipo_atvs
        End Get
    End Property
Public ReadOnly Property AtInat_atvs() As String
        Get
            Return ColumnNames.AtInat_atvs
        End Get
    End Property
Public ReadOnly Property DataCad_atvs() As String
        Get
            Return ColumnNames.DataCad_atvs
        End Get
    End Property
Public ReadOnly Property UsrCad_atvs() As String
        Get
            Return ColumnNames.UsrCad_atvs
        End Get
    End Property
    End Class
''' <summary>
''' Backing cache for ColumnNamesCOM; Nothing until that method is first called.
''' </summary>
Private ds As AtividadeShoppingColumnNames

#End Region	

#Region " Abstract Methods Implementation "
''' <summary>
''' Builds the insert from whatever CreateParameters appended. With the eight parameters the text is
''' INSERT INTO [AtividadeShopping] ([Cod_atvs],[Desc_atvs],…,[UsrCad_atvs]) VALUES
''' (?,?,?,?,?,?,?,?). The positional ? placeholders bind in append order, so that order pairs each
''' value with its column.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command
Dim cmd As Command = New Command()

        Dim insertColumns As StringBuilder = New StringBuilder()
        Dim insertValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Must run before the loop, which builds the column list by reading cmd.Parameters.
        CreateParameters(cmd)

        Dim p As Parameter
        For Each p In cmd.Parameters
            insertColumns.Append("[")
            insertColumns.Append(p.Name.Replace("@", ""))
            insertColumns.Append("],")
            insertValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma left by the loop, turning "[a],[b],"
        ' into "[a],[b]" and "?,?," into "?,?".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, insertColumns.ToString(0, insertColumns.Length - 1), insertValues.ToString(0, insertValues.Length - 1))

        Return cmd

End Function

''' <summary>
''' Appends the full parameter set and leaves the SET and WHERE text to the base class's
''' GetSQLUpdate, which is given those parameters.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
                       
        Return cmd
End Function

    ''' <summary>
    ''' Only the key parameter is appended. The text is the declaration prefix from
    ''' CriaDeclaracaoParametros followed by a DELETE whose predicate comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim dynamicLogicalDeleteSQL As StringBuilder = New StringBuilder()
        Dim cmd As Command = New Command()


        cmd.CommandType = CommandTypeEnum.adCmdText
           cmd.Parameters.Append(Parameters.Cod_atvs)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all eight column parameters in a fixed order, which sets the column order of the
    ''' insert statement. The lower-case member names resolve because Visual Basic identifiers are
    ''' case-insensitive.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)


cmd.Parameters.Append(parameters.cod_atvs)


cmd.Parameters.Append(parameters.desc_atvs)


cmd.Parameters.Append(parameters.nummix_atvs)


cmd.Parameters.Append(parameters.numseg_atvs)


cmd.Parameters.Append(parameters.tipo_atvs)


cmd.Parameters.Append(parameters.atinat_atvs)


cmd.Parameters.Append(parameters.datacad_atvs)


cmd.Parameters.Append(parameters.usrcad_atvs)

    End Sub
#End Region	

#Region "Primary Key"
    ''' <summary>
    ''' Reports Cod_atvs as the only key column. LoadByPrimaryKey, the delete command and the
    ''' FindByPrimaryKey calls in this class all work on that column alone.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        return New String() {ColumnNames.Cod_atvs}

    End Function


    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For
    ''' example, Index 3 rewinds and calls MoveNext three times, landing on the fourth row.
    ''' Index zero or negative leaves the cursor on the first row. Index equal to or above
    ''' RowCount steps RowCount - 1 times, which carries the cursor to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With an empty recordset, any non-negative Index takes this branch: the loop runs from 0
        ' to -2 and does nothing, so only Rewind is called.
        If ( Index >= Me.RowCount)	
            Me.Rewind()
            Dim I As Integer
            For I = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next I
        Else 
            If (Index <= 0)
                Me.Rewind()
            Else
                Me.Rewind()
                Dim I As Integer
                For I = 0 To Index - 1
                    Me.MoveNext()
                Next I
            End If
        End If
    End Sub
#End Region	

#Region "Dados"

''' <summary>
''' One MyFields instance per entity. Every slot starts as Nothing, and the typed properties pass
''' the slot together with the column name to GetField.
''' </summary>
Private fields As New MyFields()


''' <summary>
''' Holds one Field slot per column. It is private to the entity and reached only through the fields
''' member.
''' </summary>
PRIVATE CLASS MyFields	' CAMPOS DA CLASSE

Public Property Cod_atvs() As Field
Get
Return _Cod_atvs
End Get
Set(ByVal Value As Field)
_Cod_atvs = Value
End Set
End Property
Private _Cod_atvs As Field

Public Property Desc_atvs() As Field
Get
Return _Desc_atvs
End Get
Set(ByVal Value As Field)
_Desc_atvs = Value
End Set
End Property
Private _Desc_atvs As Field

Public Property NumMix_atvs() As Field
Get
Return _NumMix_atvs
End Get
Set(ByVal Value As Field)
_NumMix_atvs = Value
End Set
End Property
Private _NumMix_atvs As Field

Public Property NumSeg_atvs() As Field
Get
Return _NumSeg_atvs
End Get
Set(ByVal Value As Field)
_NumSeg_atvs = Value
End Set
End Property
Private _NumSeg_atvs As Field

Public Property Tipo_atvs() As Field
Get
Return _Tipo_atvs
End Get
Set(ByVal Value As Field)
_Tipo_atvs = Value
End Set
End Property
Private _Tipo_atvs As Field

Public Property AtInat_atvs() As Field
Get
Return _AtInat_atvs
End Get
Set(ByVal Value As Field)
_AtInat_atvs = Value
End Set
End Property
Private _AtInat_atvs As Field

Public Property DataCad_atvs() As Field
Get
Return _DataCad_atvs
End Get
Set(ByVal Value As Field)
_DataCad_atvs = Value
End Set
End Property
Private _DataCad_atvs As Field

Public Property UsrCad_atvs() As Field
Get
Return _UsrCad_atvs
End Get
Set(ByVal Value As Field)
_UsrCad_atvs = Value
End Set
End Property
Private _UsrCad_atvs As Field


End Class
#End Region

#Region "Propriedades Entidade"
    ''' <summary>
    ''' Copies the current row into a new info object. NumSeg_atvs and DataCad_atvs are read only
    ''' after an IsColumnNull check, so a null in either leaves that member of the info object at
    ''' its default; the other six columns are read directly.
    ''' </summary>
    Public Function GetInfoData() As AtividadeShoppingInfo
       
        Dim objAtividadeShoppingInfo As New AtividadeShoppingInfo

         ' The condition is true unless EOF or BOF is set, which happens when there is no
         ' current row. In that case an unfilled info object is returned.
         If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
             objAtividadeShoppingInfo.Cod_atvs = Me.Cod_atvs
             objAtividadeShoppingInfo.Desc_atvs = Me.Desc_atvs
             objAtividadeShoppingInfo.NumMix_atvs = Me.NumMix_atvs
             ' For example, a row whose NumSeg_atvs is null skips this assignment, while
             ' NumMix_atvs on the line above is copied with no check.
             If Not Me.IsColumnNull("NumSeg_atvs") Then
             objAtividadeShoppingInfo.NumSeg_atvs = Me.NumSeg_atvs
             End If
             objAtividadeShoppingInfo.Tipo_atvs = Me.Tipo_atvs
             objAtividadeShoppingInfo.AtInat_atvs = Me.AtInat_atvs
             If Not Me.IsColumnNull("DataCad_atvs") Then
             objAtividadeShoppingInfo.DataCad_atvs = Me.DataCad_atvs
             End If
             objAtividadeShoppingInfo.UsrCad_atvs = Me.UsrCad_atvs
         End If

        Return objAtividadeShoppingInfo
    End Function

#End Region


#Region "Métodos de Gravação"

    ''' <summary>
    ''' Runs the not-null check only. Throw inside the catch rethrows the same exception with its
    ''' stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAtividadeShoppingInfo As AtividadeShoppingInfo)
        Try
            ValidaDadosNotNull(objAtividadeShoppingInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE( ByVal Cod_atvs As String)

        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects every missing required column before failing, so one exception lists them all. If
    ''' Cod_atvs and UsrCad_atvs are Nothing, the list is "Cod_atvs,UsrCad_atvs," with a trailing
    ''' comma. Is Nothing tests only the reference, so an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAtividadeShoppingInfo As AtividadeShoppingInfo)

        Dim colunasNull As String = ""
        Try

            If objAtividadeShoppingInfo.Cod_atvs Is Nothing Then
                colunasNull += "Cod_atvs,"
            End If
            If objAtividadeShoppingInfo.Desc_atvs Is Nothing Then
                colunasNull += "Desc_atvs,"
            End If
            If objAtividadeShoppingInfo.UsrCad_atvs Is Nothing Then
                colunasNull += "UsrCad_atvs,"
            End If

            ' Throws only when at least one name was collected; a fully populated object returns
            ' without effect.
            If colunasNull <> "" Then
                Throw New ExceptionValoresInvalidos("", colunasNull)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then chooses the target row in the loaded recordset. If rows are loaded,
    ''' FindByPrimaryKey positions on the row with the same Cod_atvs and that row is overwritten; if
    ''' no such row exists, or the recordset is empty, a new row is added. All eight columns are
    ''' then copied from the info object.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAtividadeShoppingInfo As AtividadeShoppingInfo)
       
        Try

            ValidaDados(objAtividadeShoppingInfo)

            ' RowCount is an Integer used as a condition, so it converts to True for any non-zero
            ' count and to False for zero.
            If Me.RowCount Then

                Me.FindByPrimaryKey(objAtividadeShoppingInfo)

                ' EOF after the search means no loaded row has this key, so a new row is added
                ' instead of overwriting the current one.
                If Me.DefaultView.EOF Then
                    Me.AddNew()
                End If

            Else

                Me.AddNew()

            End If
Me.Cod_atvs = objAtividadeShoppingInfo.Cod_atvs
Me.Desc_atvs = objAtividadeShoppingInfo.Desc_atvs
Me.NumMix_atvs = objAtividadeShoppingInfo.NumMix_atvs
        ' The info object's own null flag decides, so a null NumSeg_atvs in the info object
        ' becomes a database null here, not a zero.
        If (objAtividadeShoppingInfo.IsColumnNull(objAtividadeShoppingInfo.ColumnNames.NumSeg_atvs)) Then
Me.SetColumnNull(objAtividadeShoppingInfo.ColumnNames.NumSeg_atvs)
        Else
Me.NumSeg_atvs = objAtividadeShoppingInfo.NumSeg_atvs
        End If
Me.Tipo_atvs = objAtividadeShoppingInfo.Tipo_atvs
Me.AtInat_atvs = objAtividadeShoppingInfo.AtInat_atvs
        ' The same rule applies to DataCad_atvs: a null in the info object sets a null column
        ' rather than a default date.
        If (objAtividadeShoppingInfo.IsColumnNull(objAtividadeShoppingInfo.ColumnNames.DataCad_atvs)) Then
Me.SetColumnNull(objAtividadeShoppingInfo.ColumnNames.DataCad_atvs)
        Else
Me.DataCad_atvs = objAtividadeShoppingInfo.DataCad_atvs
        End If
Me.UsrCad_atvs = objAtividadeShoppingInfo.UsrCad_atvs

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation throws before the base Insert is reached, so an object missing Cod_atvs,
    ''' Desc_atvs or UsrCad_atvs never gets past this point.
    ''' </summary>
    Public Sub Insert(ByVal objAtividadeShoppingInfo As AtividadeShoppingInfo)
        Try
            ValidaDados(objAtividadeShoppingInfo)
            MyBase.Insert(objAtividadeShoppingInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, as in Insert, so the base Alter receives only objects whose three
    ''' required strings are set.
    ''' </summary>
    Public Sub Alter(ByVal objAtividadeShoppingInfo As AtividadeShoppingInfo)
        Try
            ValidaDados(objAtividadeShoppingInfo)
            MyBase.Alter(objAtividadeShoppingInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

''' <summary>
''' Wraps the key in an info object with only Cod_atvs set and passes it to the overload below, so
''' only the key needs a value for a delete.
''' </summary>
Public Sub Delete( ByVal Cod_atvs As String)


        Try 

            ValidaDELETE(Cod_atvs)

            Dim objAtividadeShoppingInfo As New AtividadeShoppingInfo

            objAtividadeShoppingInfo.Cod_atvs = Cod_atvs


            Me.Delete(objAtividadeShoppingInfo)
        Catch ex As Exception
            Throw
        End Try
End Sub
    ''' <summary>
    ''' Passes the info object to the base Delete first. If rows are loaded, it then finds the row
    ''' with the same key and removes it from DefaultView. The search runs between
    ''' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro, so the lookup happens inside that pair
    ''' of calls.
    ''' </summary>
    Public Sub Delete(ByVal objAtividadeShoppingInfo As AtividadeShoppingInfo)

        Dim objAtividadeShopping As New AtividadeShopping

        Try 

            ValidaDELETE(objAtividadeShoppingInfo.Cod_atvs)

            MyBase.Delete(objAtividadeShoppingInfo)
            If ( Me.RowCount() ) Then
                 Me.ArmazenarPosicaoEFiltro()

                 ' A separate info object carrying only the key is passed to FindByPrimaryKey, so
                 ' the search depends on Cod_atvs alone.
                 Dim objAtividadeShoppingInfoFPK as New AtividadeShoppingInfo
                 objAtividadeShoppingInfoFPK.Cod_atvs = objAtividadeShoppingInfo.Cod_atvs
                Me.FindByPrimaryKey(objAtividadeShoppingInfoFPK)

                 ' Not EOF means the search landed on a matching row. Delete and AcceptChanges
                 ' both act on that current row only. If no row matches, nothing is removed
                 ' locally.
                 If (Not Me.DefaultView.EOF)
                     Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                     Me.AcceptChanges(AffectEnum.adAffectCurrent)
                 End If

                ' Runs whether or not a row was removed, after every search made inside this
                ' branch.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

End Class
