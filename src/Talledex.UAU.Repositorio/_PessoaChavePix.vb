' Maps the PessoaChavePix table onto a SqlClientEntity so callers can load rows, read and write
' the current row's columns, and build insert, update and delete commands. Typed properties
' convert column values through base-class helpers, and string properties add an
' empty-string-means-NULL convention on top of them. The Where and Aggregate clauses register
' filter and aggregate items on the entity's Query as their properties are read. ColumnNames,
' Parameters and MyFields each list the same eight columns and must stay in step. The insert text
' relies on positional "?" placeholders, so the order in which CreateParameters appends parameters
' is part of the SQL's meaning.
Imports Microsoft.VisualBasic
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Text

''' <summary>
''' Represents the PessoaChavePix table.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1053:StaticHolderTypesShouldNotHaveConstructors")> _
Partial Public MustInherit Class _PessoaChavePix
Inherits SqlClientEntity

#Region "Constructors"
''' <summary>
''' Initializes a new instance of the <see cref="_PessoaChavePix"/> class.
''' </summary>
Public Sub New() 
' QuerySource is the table name that every statement here is built from: LoadAll,
' LoadByPrimaryKey, the where registrations and the insert and delete texts all read it, so
' changing it retargets all of them together.
Me.QuerySource = "PessoaChavePix"
End Sub


Public Overrides Sub AddNew()
MyBase.AddNew()
End Sub
#End Region

#Region "Fields"
''' <summary>
''' Holds one Field slot per column; every typed property below passes its slot together with the
''' matching ColumnNames constant to GetField, so a slot and its column name must stay paired.
''' </summary>
Private fields As New MyFields()
Private Class MyFields
Public Property Num_pespix() As Field
Get
	Return _Num_pespix
End Get
Set(ByVal value As Field)
	_Num_pespix = value
End Set
End Property
Private _Num_pespix As Field
Public Property CodPes_pespix() As Field
Get
	Return _CodPes_pespix
End Get
Set(ByVal value As Field)
	_CodPes_pespix = value
End Set
End Property
Private _CodPes_pespix As Field
Public Property TipoChave_pespix() As Field
Get
	Return _TipoChave_pespix
End Get
Set(ByVal value As Field)
	_TipoChave_pespix = value
End Set
End Property
Private _TipoChave_pespix As Field
Public Property Chave_pespix() As Field
Get
	Return _Chave_pespix
End Get
Set(ByVal value As Field)
	_Chave_pespix = value
End Set
End Property
Private _Chave_pespix As Field
Public Property DataCad_pespix() As Field
Get
	Return _DataCad_pespix
End Get
Set(ByVal value As Field)
	_DataCad_pespix = value
End Set
End Property
Private _DataCad_pespix As Field
Public Property UsrCad_pespix() As Field
Get
	Return _UsrCad_pespix
End Get
Set(ByVal value As Field)
	_UsrCad_pespix = value
End Set
End Property
Private _UsrCad_pespix As Field
Public Property AtInat_pespix() As Field
Get
	Return _AtInat_pespix
End Get
Set(ByVal value As Field)
	_AtInat_pespix = value
End Set
End Property
Private _AtInat_pespix As Field
Public Property Padrao_pespix() As Field
Get
	Return _Padrao_pespix
End Get
Set(ByVal value As Field)
	_Padrao_pespix = value
End Set
End Property
Private _Padrao_pespix As Field
End Class
#End Region	

#Region "Methods"
''' <summary>
''' Reads every row with no filter and no parameters; the Boolean result is whatever LoadFromSql
''' reports.
''' </summary>
Public Function LoadAll() As Boolean			
Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), Nothing, CommandTypeEnum.adCmdText)

End Function

''' <summary>
''' Loads a single row of via the primary key.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal Num_pespix As Integer) As Boolean


' The key value travels as a parameter rather than as literal SQL text, and
' CriaDeclaracaoParametros turns this collection into a declaration prefix placed before the
' SELECT.
Dim parameters As ListDictionary = New ListDictionary()
Dim wherePrimaryKey As String = ""            ' the complete where clause to load by primary key

parameters.Add(_PessoaChavePix.Parameters.Num_pespix, Num_pespix)

Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
' wherePrimaryKey is still empty at this point, so this text ends in "WHERE " and the actual key
' condition is appended on the return line, after GetWherePrimaryKey has supplied it.
strSQL += ("SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey)

wherePrimaryKey = Me.GetWherePrimaryKey()
' now AND on the where clause to load the pk values

Return MyBase.LoadFromSql((strSQL & wherePrimaryKey), parameters, CommandTypeEnum.adCmdText)

End Function
#End Region

#Region "Column Names"

''' <summary>
''' A Static local in an instance method lives once per entity instance, so each entity builds its
''' PessoaChavePixColumnNames on the first call and returns that same object on later calls.
''' </summary>
Public Function ColumnNamesCOM() As PessoaChavePixColumnNames

Static objColumnNames As PessoaChavePixColumnNames
If objColumnNames Is Nothing Then
objColumnNames = New PessoaChavePixColumnNames()
End If
Return objColumnNames

End Function


''' <summary>
''' COM-exposed mirror of ColumnNames, needed because constants are not reachable through COM; each
''' read-only property only returns the matching constant, so adding a column means adding it in
''' both classes.
''' </summary>
<ComClass()> Public Class PessoaChavePixColumnNames
Public ReadOnly Property Num_pespix() As String
Get
	Return ColumnNames.Num_pespix
End Get
End Property 		
Public ReadOnly Property CodPes_pespix() As String
Get
	Return ColumnNames.CodPes_pespix
End Get
End Property 		
Public ReadOnly Property TipoChave_pespix() As String
Get
	Return ColumnNames.TipoChave_pespix
End Get
End Property 		
Public ReadOnly Property Chave_pespix() As String
Get
	Return ColumnNames.Chave_pespix
End Get
End Property 		
Public ReadOnly Property DataCad_pespix() As String
Get
	Return ColumnNames.DataCad_pespix
End Get
End Property 		
Public ReadOnly Property UsrCad_pespix() As String
Get
	Return ColumnNames.UsrCad_pespix
End Get
End Property 		
Public ReadOnly Property AtInat_pespix() As String
Get
	Return ColumnNames.AtInat_pespix
End Get
End Property 		
Public ReadOnly Property Padrao_pespix() As String
Get
	Return ColumnNames.Padrao_pespix
End Get
End Property 		
End Class

    ''' <summary>
    ''' These names are shared by the typed properties, the null checks, GetPrimaryKeyFields and the
    ''' COM mirror. Each must equal the matching Parameters name minus its "@", because
    ''' GetInsertCommand builds its column list from the parameter names, not from these constants.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const Num_pespix As String = "Num_pespix"
        Public Const CodPes_pespix As String = "CodPes_pespix"
        Public Const TipoChave_pespix As String = "TipoChave_pespix"
        Public Const Chave_pespix As String = "Chave_pespix"
        Public Const DataCad_pespix As String = "DataCad_pespix"
        Public Const UsrCad_pespix As String = "UsrCad_pespix"
        Public Const AtInat_pespix As String = "AtInat_pespix"
        Public Const Padrao_pespix As String = "Padrao_pespix"
    End Class
#End Region

#Region "Properties"

''' <summary>
''' Integer key column; like every typed property, it reads and writes the current row through
''' GetField and the base Get/Set helper for its type.
''' </summary>
Public Overridable Property  Num_pespix As Integer 
Get
Return MyBase.GetInteger(MyBase.GetField(fields.Num_pespix, _PessoaChavePix.ColumnNames.Num_pespix))
End Get
Set (ByVal Value As Integer)

MyBase.SetInteger(MyBase.GetField(fields.Num_pespix, _PessoaChavePix.ColumnNames.Num_pespix), Value)
End Set
End Property
Public Overridable Property  CodPes_pespix As Integer 
Get
Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_pespix, _PessoaChavePix.ColumnNames.CodPes_pespix))
End Get
Set (ByVal Value As Integer)

MyBase.SetInteger(MyBase.GetField(fields.CodPes_pespix, _PessoaChavePix.ColumnNames.CodPes_pespix), Value)
End Set
End Property
''' <summary>
''' TipoChave_pespix, AtInat_pespix and Padrao_pespix are Byte, matching the TinyInt parameters
''' below, so they hold only 0 through 255.
''' </summary>
Public Overridable Property  TipoChave_pespix As Byte 
Get
Return MyBase.GetByte(MyBase.GetField(fields.TipoChave_pespix, _PessoaChavePix.ColumnNames.TipoChave_pespix))
End Get
Set (ByVal Value As Byte)

MyBase.SetByte(MyBase.GetField(fields.TipoChave_pespix, _PessoaChavePix.ColumnNames.TipoChave_pespix), Value)
End Set
End Property
Public Overridable Property  Chave_pespix As String 
Get
Return MyBase.GetString(MyBase.GetField(fields.Chave_pespix, _PessoaChavePix.ColumnNames.Chave_pespix))
End Get
Set (ByVal Value As String)

MyBase.SetString(MyBase.GetField(fields.Chave_pespix, _PessoaChavePix.ColumnNames.Chave_pespix), Value)
End Set
End Property
Public Overridable Property  DataCad_pespix As DateTime 
Get
Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pespix, _PessoaChavePix.ColumnNames.DataCad_pespix))
End Get
Set (ByVal Value As DateTime)

MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pespix, _PessoaChavePix.ColumnNames.DataCad_pespix), Value)
End Set
End Property
Public Overridable Property  UsrCad_pespix As String 
Get
Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pespix, _PessoaChavePix.ColumnNames.UsrCad_pespix))
End Get
Set (ByVal Value As String)

MyBase.SetString(MyBase.GetField(fields.UsrCad_pespix, _PessoaChavePix.ColumnNames.UsrCad_pespix), Value)
End Set
End Property
Public Overridable Property  AtInat_pespix As Byte 
Get
Return MyBase.GetByte(MyBase.GetField(fields.AtInat_pespix, _PessoaChavePix.ColumnNames.AtInat_pespix))
End Get
Set (ByVal Value As Byte)

MyBase.SetByte(MyBase.GetField(fields.AtInat_pespix, _PessoaChavePix.ColumnNames.AtInat_pespix), Value)
End Set
End Property
Public Overridable Property  Padrao_pespix As Byte 
Get
Return MyBase.GetByte(MyBase.GetField(fields.Padrao_pespix, _PessoaChavePix.ColumnNames.Padrao_pespix))
End Get
Set (ByVal Value As Byte)

MyBase.SetByte(MyBase.GetField(fields.Padrao_pespix, _PessoaChavePix.ColumnNames.Padrao_pespix), Value)
End Set
End Property
#End Region	

#Region "String Properties"

''' <summary>
''' The string accessors map database NULL and "" onto each other. Reading a null column gives "",
''' and assigning "" nulls the column instead of storing a value. As a result, an empty Chave_pespix
''' or UsrCad_pespix is never saved as an empty varchar; it becomes NULL.
''' </summary>
Public Overridable Property [s_Num_pespix] As String
Get
If Me.IsColumnNull(_PessoaChavePix.ColumnNames.Num_pespix) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_pespix, _PessoaChavePix.ColumnNames.Num_pespix))
End If
End Get
Set (ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_PessoaChavePix.ColumnNames.Num_pespix)
Else
	' Non-empty text is converted by the base SetIntegerAsString helper and then stored through
	' the typed setter, so any conversion failure comes from that helper.
	Me.Num_pespix = MyBase.SetIntegerAsString(value)
End If
End Set
End Property
Public Overridable Property [s_CodPes_pespix] As String
Get
If Me.IsColumnNull(_PessoaChavePix.ColumnNames.CodPes_pespix) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_pespix, _PessoaChavePix.ColumnNames.CodPes_pespix))
End If
End Get
Set (ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_PessoaChavePix.ColumnNames.CodPes_pespix)
Else
	Me.CodPes_pespix = MyBase.SetIntegerAsString(value)
End If
End Set
End Property
Public Overridable Property [s_TipoChave_pespix] As String
Get
If Me.IsColumnNull(_PessoaChavePix.ColumnNames.TipoChave_pespix) Then
	Return String.Empty
Else
	Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoChave_pespix, _PessoaChavePix.ColumnNames.TipoChave_pespix))
End If
End Get
Set (ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_PessoaChavePix.ColumnNames.TipoChave_pespix)
Else
	Me.TipoChave_pespix = MyBase.SetByteAsString(value)
End If
End Set
End Property
Public Overridable Property [s_Chave_pespix] As String
Get
If Me.IsColumnNull(_PessoaChavePix.ColumnNames.Chave_pespix) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(MyBase.GetField(fields.Chave_pespix, _PessoaChavePix.ColumnNames.Chave_pespix))
End If
End Get
Set (ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_PessoaChavePix.ColumnNames.Chave_pespix)
Else
	Me.Chave_pespix = MyBase.SetStringAsString(value)
End If
End Set
End Property
Public Overridable Property [s_DataCad_pespix] As String
Get
If Me.IsColumnNull(_PessoaChavePix.ColumnNames.DataCad_pespix) Then
	Return String.Empty
Else
	Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pespix, _PessoaChavePix.ColumnNames.DataCad_pespix))
End If
End Get
Set (ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_PessoaChavePix.ColumnNames.DataCad_pespix)
Else
	' Dates follow the same path, so how the text is parsed depends on the base
	' SetDateTimeAsString helper.
	Me.DataCad_pespix = MyBase.SetDateTimeAsString(value)
End If
End Set
End Property
Public Overridable Property [s_UsrCad_pespix] As String
Get
If Me.IsColumnNull(_PessoaChavePix.ColumnNames.UsrCad_pespix) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pespix, _PessoaChavePix.ColumnNames.UsrCad_pespix))
End If
End Get
Set (ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_PessoaChavePix.ColumnNames.UsrCad_pespix)
Else
	Me.UsrCad_pespix = MyBase.SetStringAsString(value)
End If
End Set
End Property
Public Overridable Property [s_AtInat_pespix] As String
Get
If Me.IsColumnNull(_PessoaChavePix.ColumnNames.AtInat_pespix) Then
	Return String.Empty
Else
	Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_pespix, _PessoaChavePix.ColumnNames.AtInat_pespix))
End If
End Get
Set (ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_PessoaChavePix.ColumnNames.AtInat_pespix)
Else
	Me.AtInat_pespix = MyBase.SetByteAsString(value)
End If
End Set
End Property
Public Overridable Property [s_Padrao_pespix] As String
Get
If Me.IsColumnNull(_PessoaChavePix.ColumnNames.Padrao_pespix) Then
	Return String.Empty
Else
	Return MyBase.GetByteAsString(MyBase.GetField(fields.Padrao_pespix, _PessoaChavePix.ColumnNames.Padrao_pespix))
End If
End Get
Set (ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_PessoaChavePix.ColumnNames.Padrao_pespix)
Else
	Me.Padrao_pespix = MyBase.SetByteAsString(value)
End If
End Set
End Property		

#End Region	

#Region "Where Clause"
''' <summary>
''' Each TearOff property creates a new Equal WhereParameter and registers it with the entity's
''' Query every time it is read. The named properties further down keep the first one they get, so
''' reading Where.X twice adds one condition, while reading TearOff.X twice adds two. Use TearOff
''' when the same column needs more than one condition.
''' </summary>
<ComVisible(False)> Public Class WhereClause

Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub

''' <summary>
''' Created on first use and then reused for the life of this WhereClause.
''' </summary>
Public ReadOnly Property TearOff() As TearOffWhereParameter
Get
	If _tearOff Is Nothing Then
		_tearOff = New TearOffWhereParameter(Me)
	End If
	Return _tearOff
End Get
End Property

#Region "TearOff's"
<ComVisible(False)> Public Class TearOffWhereParameter

Public Sub New(ByVal clause As WhereClause)
	Me._clause = clause
End Sub

Public ReadOnly Property Num_pespix() As WhereParameter
	Get
		' The parameter is registered under the entity's QuerySource, so the condition is tied to
		' this entity's table.
		Dim objWhere As WhereParameter = New WhereParameter("Num_pespix", _PessoaChavePix.Parameters.Num_pespix, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
		Return objWhere
	End Get
End Property

Public ReadOnly Property CodPes_pespix() As WhereParameter
	Get
		Dim objWhere As WhereParameter = New WhereParameter("CodPes_pespix", _PessoaChavePix.Parameters.CodPes_pespix, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
		Return objWhere
	End Get
End Property

Public ReadOnly Property TipoChave_pespix() As WhereParameter
	Get
		Dim objWhere As WhereParameter = New WhereParameter("TipoChave_pespix", _PessoaChavePix.Parameters.TipoChave_pespix, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
		Return objWhere
	End Get
End Property

Public ReadOnly Property Chave_pespix() As WhereParameter
	Get
		Dim objWhere As WhereParameter = New WhereParameter("Chave_pespix", _PessoaChavePix.Parameters.Chave_pespix, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
		Return objWhere
	End Get
End Property

Public ReadOnly Property DataCad_pespix() As WhereParameter
	Get
		Dim objWhere As WhereParameter = New WhereParameter("DataCad_pespix", _PessoaChavePix.Parameters.DataCad_pespix, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
		Return objWhere
	End Get
End Property

Public ReadOnly Property UsrCad_pespix() As WhereParameter
	Get
		Dim objWhere As WhereParameter = New WhereParameter("UsrCad_pespix", _PessoaChavePix.Parameters.UsrCad_pespix, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
		Return objWhere
	End Get
End Property

Public ReadOnly Property AtInat_pespix() As WhereParameter
	Get
		Dim objWhere As WhereParameter = New WhereParameter("AtInat_pespix", _PessoaChavePix.Parameters.AtInat_pespix, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
		Return objWhere
	End Get
End Property

Public ReadOnly Property Padrao_pespix() As WhereParameter
	Get
		Dim objWhere As WhereParameter = New WhereParameter("Padrao_pespix", _PessoaChavePix.Parameters.Padrao_pespix, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
		Return objWhere
	End Get
End Property

Private _clause As WhereClause
End Class
#End Region

''' <summary>
''' Caches the first parameter from TearOff, so later reads return that same registered condition
''' instead of adding a new one; WhereClauseReset is the only code that clears this cache.
''' </summary>
Public ReadOnly Property Num_pespix() As WhereParameter
Get
	If _Num_pespix_W Is Nothing Then
		_Num_pespix_W = TearOff.Num_pespix
	End If
	Return _Num_pespix_W
End Get
End Property

Public ReadOnly Property CodPes_pespix() As WhereParameter
Get
	If _CodPes_pespix_W Is Nothing Then
		_CodPes_pespix_W = TearOff.CodPes_pespix
	End If
	Return _CodPes_pespix_W
End Get
End Property

Public ReadOnly Property TipoChave_pespix() As WhereParameter
Get
	If _TipoChave_pespix_W Is Nothing Then
		_TipoChave_pespix_W = TearOff.TipoChave_pespix
	End If
	Return _TipoChave_pespix_W
End Get
End Property

Public ReadOnly Property Chave_pespix() As WhereParameter
Get
	If _Chave_pespix_W Is Nothing Then
		_Chave_pespix_W = TearOff.Chave_pespix
	End If
	Return _Chave_pespix_W
End Get
End Property

Public ReadOnly Property DataCad_pespix() As WhereParameter
Get
	If _DataCad_pespix_W Is Nothing Then
		_DataCad_pespix_W = TearOff.DataCad_pespix
	End If
	Return _DataCad_pespix_W
End Get
End Property

Public ReadOnly Property UsrCad_pespix() As WhereParameter
Get
	If _UsrCad_pespix_W Is Nothing Then
		_UsrCad_pespix_W = TearOff.UsrCad_pespix
	End If
	Return _UsrCad_pespix_W
End Get
End Property

Public ReadOnly Property AtInat_pespix() As WhereParameter
Get
	If _AtInat_pespix_W Is Nothing Then
		_AtInat_pespix_W = TearOff.AtInat_pespix
	End If
	Return _AtInat_pespix_W
End Get
End Property

Public ReadOnly Property Padrao_pespix() As WhereParameter
Get
	If _Padrao_pespix_W Is Nothing Then
		_Padrao_pespix_W = TearOff.Padrao_pespix
	End If
	Return _Padrao_pespix_W
End Get
End Property

Private _Num_pespix_W As WhereParameter = Nothing
Private _CodPes_pespix_W As WhereParameter = Nothing
Private _TipoChave_pespix_W As WhereParameter = Nothing
Private _Chave_pespix_W As WhereParameter = Nothing
Private _DataCad_pespix_W As WhereParameter = Nothing
Private _UsrCad_pespix_W As WhereParameter = Nothing
Private _AtInat_pespix_W As WhereParameter = Nothing
Private _Padrao_pespix_W As WhereParameter = Nothing

''' <summary>
''' Clears both the cached parameters and the Query's registered where parameters. Clearing only the
''' cache would leave old conditions in the query. Flushing only the query would let the cached
''' properties return parameters that are no longer registered.
''' </summary>
Public Sub WhereClauseReset()

_Num_pespix_W = Nothing
_CodPes_pespix_W = Nothing
_TipoChave_pespix_W = Nothing
_Chave_pespix_W = Nothing
_DataCad_pespix_W = Nothing
_UsrCad_pespix_W = Nothing
_AtInat_pespix_W = Nothing
_Padrao_pespix_W = Nothing
Me._entity.Query.FlushWhereParameters()

End Sub

Private _entity As BusinessEntity
Private _tearOff As TearOffWhereParameter

End Class

Private _whereClause As WhereClause = Nothing 
''' <summary>
''' Creates one WhereClause for this entity on first read; every later read returns the same clause
''' and so the same cached parameters.
''' </summary>
Public ReadOnly Property Where() As WhereClause
Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
End Get
End Property
#End Region

#Region "Aggregate Clause"
''' <summary>
''' Works like WhereClause but registers AggregateParameter items through AddAggregateParameter,
''' which takes no table name and no operand.
''' </summary>
<ComVisible(False)> Public Class AggregateClause

Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub

Public ReadOnly Property TearOff() As TearOffAggregateParameter
Get
	If _tearOff Is Nothing Then
		_tearOff = New TearOffAggregateParameter(Me)
	End If
	Return _tearOff
End Get
End Property

#Region "AggregateParameter TearOff's"
<ComVisible(False)> Public Class TearOffAggregateParameter

Public Sub New(ByVal clause As AggregateClause)
	Me._clause = clause
End Sub

Public ReadOnly Property Num_pespix() As AggregateParameter
	Get
		' Each read creates and registers a new aggregate item; the named properties on
		' AggregateClause cache the first one, exactly as WhereClause does.
		Dim objAggregate As AggregateParameter = New AggregateParameter("Num_pespix", _PessoaChavePix.Parameters.Num_pespix)
		Me._clause._entity.Query.AddAggregateParameter(objAggregate)
		Return objAggregate
	End Get
End Property

Public ReadOnly Property CodPes_pespix() As AggregateParameter
	Get
		Dim objAggregate As AggregateParameter = New AggregateParameter("CodPes_pespix", _PessoaChavePix.Parameters.CodPes_pespix)
		Me._clause._entity.Query.AddAggregateParameter(objAggregate)
		Return objAggregate
	End Get
End Property

Public ReadOnly Property TipoChave_pespix() As AggregateParameter
	Get
		Dim objAggregate As AggregateParameter = New AggregateParameter("TipoChave_pespix", _PessoaChavePix.Parameters.TipoChave_pespix)
		Me._clause._entity.Query.AddAggregateParameter(objAggregate)
		Return objAggregate
	End Get
End Property

Public ReadOnly Property Chave_pespix() As AggregateParameter
	Get
		Dim objAggregate As AggregateParameter = New AggregateParameter("Chave_pespix", _PessoaChavePix.Parameters.Chave_pespix)
		Me._clause._entity.Query.AddAggregateParameter(objAggregate)
		Return objAggregate
	End Get
End Property

Public ReadOnly Property DataCad_pespix() As AggregateParameter
	Get
		Dim objAggregate As AggregateParameter = New AggregateParameter("DataCad_pespix", _PessoaChavePix.Parameters.DataCad_pespix)
		Me._clause._entity.Query.AddAggregateParameter(objAggregate)
		Return objAggregate
	End Get
End Property

Public ReadOnly Property UsrCad_pespix() As AggregateParameter
	Get
		Dim objAggregate As AggregateParameter = New AggregateParameter("UsrCad_pespix", _PessoaChavePix.Parameters.UsrCad_pespix)
		Me._clause._entity.Query.AddAggregateParameter(objAggregate)
		Return objAggregate
	End Get
End Property

Public ReadOnly Property AtInat_pespix() As AggregateParameter
	Get
		Dim objAggregate As AggregateParameter = New AggregateParameter("AtInat_pespix", _PessoaChavePix.Parameters.AtInat_pespix)
		Me._clause._entity.Query.AddAggregateParameter(objAggregate)
		Return objAggregate
	End Get
End Property

Public ReadOnly Property Padrao_pespix() As AggregateParameter
	Get
		Dim objAggregate As AggregateParameter = New AggregateParameter("Padrao_pespix", _PessoaChavePix.Parameters.Padrao_pespix)
		Me._clause._entity.Query.AddAggregateParameter(objAggregate)
		Return objAggregate
	End Get
End Property

Private _clause As AggregateClause
End Class
#End Region

''' <summary>
''' Cached the same way as the where properties; these fields reuse the _W suffix but hold aggregate
''' parameters.
''' </summary>
Public ReadOnly Property Num_pespix() As AggregateParameter
Get
	If _Num_pespix_W Is Nothing Then
		_Num_pespix_W = TearOff.Num_pespix
	End If
	Return _Num_pespix_W
End Get
End Property

Public ReadOnly Property CodPes_pespix() As AggregateParameter
Get
	If _CodPes_pespix_W Is Nothing Then
		_CodPes_pespix_W = TearOff.CodPes_pespix
	End If
	Return _CodPes_pespix_W
End Get
End Property

Public ReadOnly Property TipoChave_pespix() As AggregateParameter
Get
	If _TipoChave_pespix_W Is Nothing Then
		_TipoChave_pespix_W = TearOff.TipoChave_pespix
	End If
	Return _TipoChave_pespix_W
End Get
End Property

Public ReadOnly Property Chave_pespix() As AggregateParameter
Get
	If _Chave_pespix_W Is Nothing Then
		_Chave_pespix_W = TearOff.Chave_pespix
	End If
	Return _Chave_pespix_W
End Get
End Property

Public ReadOnly Property DataCad_pespix() As AggregateParameter
Get
	If _DataCad_pespix_W Is Nothing Then
		_DataCad_pespix_W = TearOff.DataCad_pespix
	End If
	Return _DataCad_pespix_W
End Get
End Property

Public ReadOnly Property UsrCad_pespix() As AggregateParameter
Get
	If _UsrCad_pespix_W Is Nothing Then
		_UsrCad_pespix_W = TearOff.UsrCad_pespix
	End If
	Return _UsrCad_pespix_W
End Get
End Property

Public ReadOnly Property AtInat_pespix() As AggregateParameter
Get
	If _AtInat_pespix_W Is Nothing Then
		_AtInat_pespix_W = TearOff.AtInat_pespix
	End If
	Return _AtInat_pespix_W
End Get
End Property

Public ReadOnly Property Padrao_pespix() As AggregateParameter
Get
	If _Padrao_pespix_W Is Nothing Then
		_Padrao_pespix_W = TearOff.Padrao_pespix
	End If
	Return _Padrao_pespix_W
End Get
End Property

Private _Num_pespix_W As AggregateParameter = Nothing
Private _CodPes_pespix_W As AggregateParameter = Nothing
Private _TipoChave_pespix_W As AggregateParameter = Nothing
Private _Chave_pespix_W As AggregateParameter = Nothing
Private _DataCad_pespix_W As AggregateParameter = Nothing
Private _UsrCad_pespix_W As AggregateParameter = Nothing
Private _AtInat_pespix_W As AggregateParameter = Nothing
Private _Padrao_pespix_W As AggregateParameter = Nothing

''' <summary>
''' Resets both sides, the cached aggregate items and the Query's registered list, for the same
''' reason as WhereClauseReset.
''' </summary>
Public Sub AggregateClauseReset()

_Num_pespix_W = Nothing
_CodPes_pespix_W = Nothing
_TipoChave_pespix_W = Nothing
_Chave_pespix_W = Nothing
_DataCad_pespix_W = Nothing
_UsrCad_pespix_W = Nothing
_AtInat_pespix_W = Nothing
_Padrao_pespix_W = Nothing
Me._entity.Query.FlushAggregateParameters()

End Sub

Private _entity As BusinessEntity
Private _tearOff As TearOffAggregateParameter

End Class

Private _aggregateClause As AggregateClause
''' <summary>
''' Created lazily and bound to this entity, the same way as Where.
''' </summary>
Public ReadOnly Property Aggregate() As AggregateClause
Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
End Get
End Property
#End Region

#Region "Commands"

''' <summary>
''' Builds a parameterized INSERT that also returns the new identity. With the seven data columns it
''' produces "INSERT INTO [PessoaChavePix] ([CodPes_pespix],...,[Padrao_pespix]) VALUES (?,...,?)
''' SELECT ? = SCOPE_IDENTITY()". The last "?" is bound to Num_pespix, which is marked as an output
''' parameter.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command

Dim cmdRetorno As Command = New Command()
Dim strCampos As New System.Text.StringBuilder()
Dim strValores As New System.Text.StringBuilder()

cmdRetorno.CommandType = CommandTypeEnum.adCmdText
Me.CreateParameters(cmdRetorno)

' The loop skips the key, because the database assigns it. Each remaining parameter name loses its
' "@" to become a bracketed column, and each adds one "?" placeholder.
For Each prmLoop As Parameter In cmdRetorno.Parameters
If Not (prmLoop.Name = _PessoaChavePix.Parameters.Num_pespix.Name) Then
	strCampos.Append("[")
	strCampos.Append(prmLoop.Name.Replace("@", ""))
	strCampos.Append("],")
	strValores.Append("?,")
End If
Next

Dim pmtRetorno As Parameter = New ParameterClass()
pmtRetorno = cmdRetorno.Parameters.Item(_PessoaChavePix.Parameters.Num_pespix.Name)
' Marking the key as output lets the trailing SELECT ? = SCOPE_IDENTITY() write the new identity
' into this parameter.
pmtRetorno.Direction = ParameterDirectionEnum.adParamOutput

' ADO binds "?" placeholders by position. Because CreateParameters appends Num_pespix last, the
' seven value placeholders line up with the seven data parameters in order, and the final "?"
' lines up with the output key. ToString(0, Length-1) drops the trailing comma from both lists.
cmdRetorno.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() { Me.QuerySource , strCampos.ToString(0,strCampos.Length-1) , strValores.ToString(0,strValores.Length-1) , "?" })				

Return cmdRetorno

End Function

''' <summary>
''' Supplies the same eight parameters in the same order as the insert; the statement text itself
''' comes from the base GetSQLUpdate.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command

Dim cmdRetorno As Command = New Command()

cmdRetorno.CommandType = CommandTypeEnum.adCmdText
Me.CreateParameters(cmdRetorno)
	
cmdRetorno.CommandText = MyBase.GetSQLUpdate(cmdRetorno.Parameters)

Return cmdRetorno
End Function

''' <summary>
''' Deletes a single row by key; the only parameter is Num_pespix, and the WHERE condition comes
''' from GetWherePrimaryKey.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command

Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder()

Dim cmdRetorno As Command = New Command()

cmdRetorno.CommandType = CommandTypeEnum.adCmdText	
cmdRetorno.Parameters.Append(_PessoaChavePix.Parameters.Num_pespix)
' The parameter declaration prefix comes first, so that the DELETE appended after it can refer to
' @Num_pespix.
cmdRetorno.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdRetorno)

cmdRetorno.CommandText &= ("DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey())
Return cmdRetorno

End Function

''' <summary>
''' The append order is fixed: the insert's column list, its placeholders and its output binding all
''' assume the seven data columns in this order, followed by Num_pespix.
''' </summary>
Private Sub CreateParameters(ByVal cmd As Command)

cmd.Parameters.Append(_PessoaChavePix.Parameters.CodPes_pespix)
cmd.Parameters.Append(_PessoaChavePix.Parameters.TipoChave_pespix)
cmd.Parameters.Append(_PessoaChavePix.Parameters.Chave_pespix)
cmd.Parameters.Append(_PessoaChavePix.Parameters.DataCad_pespix)
cmd.Parameters.Append(_PessoaChavePix.Parameters.UsrCad_pespix)
cmd.Parameters.Append(_PessoaChavePix.Parameters.AtInat_pespix)
cmd.Parameters.Append(_PessoaChavePix.Parameters.Padrao_pespix)
' Must stay last; moving it would shift every positional placeholder in the insert text.
cmd.Parameters.Append(_PessoaChavePix.Parameters.Num_pespix)
End Sub


''' <summary>
''' The key is the single column Num_pespix, which is also the identity column named below.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()

Return New String() {_PessoaChavePix.ColumnNames.Num_pespix}

End Function

Protected Overrides Function GetIdentityField() As String

' Literal that must match ColumnNames.Num_pespix, because the key and identity definitions both
' rely on it.
Return "Num_pespix"

End Function

#End Region	

#Region "Parameters"
''' <summary>
''' Each shared property builds a new Parameter on every read, so commands never share parameter
''' instances. Names carry the "@" prefix, which the insert and join code strip to recover column
''' names. Sizes matter only for VarChar; fixed-width types pass 0.
''' </summary>
<ComVisible(False)> Public Class Parameters


Public Shared ReadOnly Property Num_pespix() As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Num_pespix", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property CodPes_pespix() As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@CodPes_pespix", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property TipoChave_pespix() As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@TipoChave_pespix", SqlDbType.TinyInt, 0)
End Get
End Property

Public Shared ReadOnly Property Chave_pespix() As Parameter
Get
	' Chave_pespix is sent as VarChar with a size of 77, and UsrCad_pespix below as VarChar with a
	' size of 8.
	Return UAUADODBUtil.CriaADODBAParameter("@Chave_pespix", SqlDbType.VarChar, 77)
End Get
End Property

Public Shared ReadOnly Property DataCad_pespix() As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pespix", SqlDbType.DateTime, 0)
End Get
End Property

Public Shared ReadOnly Property UsrCad_pespix() As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pespix", SqlDbType.VarChar, 8)
End Get
End Property

Public Shared ReadOnly Property AtInat_pespix() As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@AtInat_pespix", SqlDbType.TinyInt, 0)
End Get
End Property

Public Shared ReadOnly Property Padrao_pespix() As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Padrao_pespix", SqlDbType.TinyInt, 0)
End Get
End Property

End Class

#End Region	

End Class
