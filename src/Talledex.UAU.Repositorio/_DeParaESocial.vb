' Provides a typed data-access entity for the DeParaESocial table, built on SqlClientEntity and
' UAUADODB commands and recordsets. The Where, Aggregate and Joins builders each register
' parameters into the shared base Query object, and the base class later turns them into SQL. The
' typed and string properties read and write the current row's columns through the base GetField
' helpers. Insert, update and delete commands are assembled from the ordered parameter list made
' by CreateParameters, with Num_dpes as the identity key. The Info-based methods run validation
' first, then hand off to the base insert, alter and delete, keeping the loaded recordset in step.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB


Public MustInherit Class _DeParaESocial
	Inherits SqlClientEntity

#Region "Where Clause"
   ''' <summary>
   ''' Collects equality filters for this entity's query, and each filter is attached to the
   ''' entity's Query as soon as it is first requested.
   ''' </summary>
   <ComVisible(False)>
   Public Class WhereClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub

       ''' <summary>
       ''' Creates the tear-off on first use and reuses it afterwards, so every property here shares
       ''' one instance bound to this clause.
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
	''' <summary>
	''' Each property read creates a new equality WhereParameter and adds it to the entity's Query
	''' at once, so reading the same property twice adds two filters. The cached properties on
	''' WhereClause prevent this for normal callers.
	''' </summary>
	<ComVisible(False)>
	Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub

		Public ReadOnly Property Num_dpes() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_dpes, Parameters.Num_dpes, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property Tipo_dpes() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Tipo_dpes, Parameters.Tipo_dpes, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property CodUAU_dpes() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodUAU_dpes, Parameters.CodUAU_dpes, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property CodESocial_dpes() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodESocial_dpes, Parameters.CodESocial_dpes, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property UsrAlt_dpes() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_dpes, Parameters.UsrAlt_dpes, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property DataAlt_dpes() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAlt_dpes, Parameters.DataAlt_dpes, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property


		Private _clause as WhereClause
	End Class
#End Region

	''' <summary>
	''' Caches the tear-off's parameter so repeated reads return the same filter and register it
	''' with the Query only once.
	''' </summary>
	Public ReadOnly Property Num_dpes() As WhereParameter 
		Get
			If _Num_dpes_W Is Nothing Then
				_Num_dpes_W = TearOff.Num_dpes
			End If
			Return _Num_dpes_W
		End Get
	End Property

	Public ReadOnly Property Tipo_dpes() As WhereParameter 
		Get
			If _Tipo_dpes_W Is Nothing Then
				_Tipo_dpes_W = TearOff.Tipo_dpes
			End If
			Return _Tipo_dpes_W
		End Get
	End Property

	Public ReadOnly Property CodUAU_dpes() As WhereParameter 
		Get
			If _CodUAU_dpes_W Is Nothing Then
				_CodUAU_dpes_W = TearOff.CodUAU_dpes
			End If
			Return _CodUAU_dpes_W
		End Get
	End Property

	Public ReadOnly Property CodESocial_dpes() As WhereParameter 
		Get
			If _CodESocial_dpes_W Is Nothing Then
				_CodESocial_dpes_W = TearOff.CodESocial_dpes
			End If
			Return _CodESocial_dpes_W
		End Get
	End Property

	Public ReadOnly Property UsrAlt_dpes() As WhereParameter 
		Get
			If _UsrAlt_dpes_W Is Nothing Then
				_UsrAlt_dpes_W = TearOff.UsrAlt_dpes
			End If
			Return _UsrAlt_dpes_W
		End Get
	End Property

	Public ReadOnly Property DataAlt_dpes() As WhereParameter 
		Get
			If _DataAlt_dpes_W Is Nothing Then
				_DataAlt_dpes_W = TearOff.DataAlt_dpes
			End If
			Return _DataAlt_dpes_W
		End Get
	End Property

''' <summary>
''' Cache slots for the outer Where properties, and each stays Nothing until its property is first
''' read or after WhereClauseReset.
''' </summary>
Private _Num_dpes_W As WhereParameter = Nothing
Private _Tipo_dpes_W As WhereParameter = Nothing
Private _CodUAU_dpes_W As WhereParameter = Nothing
Private _CodESocial_dpes_W As WhereParameter = Nothing
Private _UsrAlt_dpes_W As WhereParameter = Nothing
Private _DataAlt_dpes_W As WhereParameter = Nothing

   ''' <summary>
   ''' Both parts are needed. Flushing the Query alone would leave cached parameters that are no
   ''' longer in the query. Clearing the cache alone would leave the old filters active and let the
   ''' next read add a duplicate.
   ''' </summary>
   Public Sub WhereClauseReset()

_Num_dpes_W = Nothing
_Tipo_dpes_W = Nothing
_CodUAU_dpes_W = Nothing
_CodESocial_dpes_W = Nothing
_UsrAlt_dpes_W = Nothing
_DataAlt_dpes_W = Nothing
	Me._entity.Query.FlushWhereParameters()

End Sub

Private _entity As BusinessEntity
Private _tearOff As TearOffWhereParameter
   End Class	

   ''' <summary>
   ''' The clause is created lazily and bound to this entity, so all filters set through Where share
   ''' the one Query.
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
   ''' Mirrors WhereClause for aggregate parameters, which go into the Query's aggregate list and
   ''' not its filter list.
   ''' </summary>
   <ComVisible(False)>
   Public Class AggregateClause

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
''' <summary>
''' Unlike the where tear-off, these add an AggregateParameter with no operand. Each read still
''' appends one more parameter to the Query.
''' </summary>
<ComVisible(False)>
Public Class TearOffAggregateParameter

	Public Sub New(ByVal clause As AggregateClause)
		Me._clause = clause
	End Sub

	Public ReadOnly Property Num_dpes() As AggregateParameter
		Get
			Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_dpes, Parameters.Num_dpes)
			Me._clause._entity.Query.AddAggregateParameter(aggParam)
			Return aggParam
		End Get
	End Property

	Public ReadOnly Property Tipo_dpes() As AggregateParameter
		Get
			Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_dpes, Parameters.Tipo_dpes)
			Me._clause._entity.Query.AddAggregateParameter(aggParam)
			Return aggParam
		End Get
	End Property

	Public ReadOnly Property CodUAU_dpes() As AggregateParameter
		Get
			Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodUAU_dpes, Parameters.CodUAU_dpes)
			Me._clause._entity.Query.AddAggregateParameter(aggParam)
			Return aggParam
		End Get
	End Property

	Public ReadOnly Property CodESocial_dpes() As AggregateParameter
		Get
			Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodESocial_dpes, Parameters.CodESocial_dpes)
			Me._clause._entity.Query.AddAggregateParameter(aggParam)
			Return aggParam
		End Get
	End Property

	Public ReadOnly Property UsrAlt_dpes() As AggregateParameter
		Get
			Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_dpes, Parameters.UsrAlt_dpes)
			Me._clause._entity.Query.AddAggregateParameter(aggParam)
			Return aggParam
		End Get
	End Property

	Public ReadOnly Property DataAlt_dpes() As AggregateParameter
		Get
			Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_dpes, Parameters.DataAlt_dpes)
			Me._clause._entity.Query.AddAggregateParameter(aggParam)
			Return aggParam
		End Get
	End Property


	Private _clause as AggregateClause
End Class
#End Region

	''' <summary>
	''' Cached like the Where properties, so the aggregate is registered once until
	''' AggregateClauseReset runs.
	''' </summary>
	Public ReadOnly Property Num_dpes() As AggregateParameter 
		Get
			If _Num_dpes_W Is Nothing Then
				_Num_dpes_W = TearOff.Num_dpes
			End If
			Return _Num_dpes_W
		End Get
	End Property

	Public ReadOnly Property Tipo_dpes() As AggregateParameter 
		Get
			If _Tipo_dpes_W Is Nothing Then
				_Tipo_dpes_W = TearOff.Tipo_dpes
			End If
			Return _Tipo_dpes_W
		End Get
	End Property

	Public ReadOnly Property CodUAU_dpes() As AggregateParameter 
		Get
			If _CodUAU_dpes_W Is Nothing Then
				_CodUAU_dpes_W = TearOff.CodUAU_dpes
			End If
			Return _CodUAU_dpes_W
		End Get
	End Property

	Public ReadOnly Property CodESocial_dpes() As AggregateParameter 
		Get
			If _CodESocial_dpes_W Is Nothing Then
				_CodESocial_dpes_W = TearOff.CodESocial_dpes
			End If
			Return _CodESocial_dpes_W
		End Get
	End Property

	Public ReadOnly Property UsrAlt_dpes() As AggregateParameter 
		Get
			If _UsrAlt_dpes_W Is Nothing Then
				_UsrAlt_dpes_W = TearOff.UsrAlt_dpes
			End If
			Return _UsrAlt_dpes_W
		End Get
	End Property

	Public ReadOnly Property DataAlt_dpes() As AggregateParameter 
		Get
			If _DataAlt_dpes_W Is Nothing Then
				_DataAlt_dpes_W = TearOff.DataAlt_dpes
			End If
			Return _DataAlt_dpes_W
		End Get
	End Property

Private _Num_dpes_W As AggregateParameter = Nothing
Private _Tipo_dpes_W As AggregateParameter = Nothing
Private _CodUAU_dpes_W As AggregateParameter = Nothing
Private _CodESocial_dpes_W As AggregateParameter = Nothing
Private _UsrAlt_dpes_W As AggregateParameter = Nothing
Private _DataAlt_dpes_W As AggregateParameter = Nothing

   ''' <summary>
   ''' Clears the cached aggregates and flushes them from the Query, for the same pairing reason as
   ''' WhereClauseReset.
   ''' </summary>
   Public Sub AggregateClauseReset()

_Num_dpes_W = Nothing
_Tipo_dpes_W = Nothing
_CodUAU_dpes_W = Nothing
_CodESocial_dpes_W = Nothing
_UsrAlt_dpes_W = Nothing
_DataAlt_dpes_W = Nothing
	Me._entity.Query.FlushAggregateParameters()

End Sub

Private _entity As BusinessEntity
Private _tearOff As TearOffAggregateParameter
   End Class	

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

#Region "Fields Collection"
   ''' <summary>
   ''' Holds one Field slot per column, and every typed property passes its slot to MyBase.GetField
   ''' together with the column name.
   ''' </summary>
   Private Class MyFields
Public Property Num_dpes As Field
Public Property Tipo_dpes As Field
Public Property CodUAU_dpes As Field
Public Property CodESocial_dpes As Field
Public Property UsrAlt_dpes As Field
Public Property DataAlt_dpes As Field
   End Class

   Private fields As New MyFields()

#End Region	

#Region "Parameters"
   ''' <summary>
   ''' Each property read calls the parameter factory again with the column's name, SQL type and
   ''' size. Callers such as GetInsertCommand and GetDeleteCommand compare or look up parameters by
   ''' Name.
   ''' </summary>
   <ComVisible(False)>
   Public class Parameters

Public Shared ReadOnly Property Num_dpes as Parameter
	Get
		Return UAUADODBUtil.CriaADODBAParameter("@Num_dpes", SqlDbType.Int, 0)
	End Get
End Property

Public Shared ReadOnly Property Tipo_dpes as Parameter
	Get
		Return UAUADODBUtil.CriaADODBAParameter("@Tipo_dpes", SqlDbType.Int, 0)
	End Get
End Property

Public Shared ReadOnly Property CodUAU_dpes as Parameter
	Get
		' The size of 10 matches the width given for the other short code column and caps the
		' length bound to the parameter.
		Return UAUADODBUtil.CriaADODBAParameter("@CodUAU_dpes", SqlDbType.VarChar, 10)
	End Get
End Property

Public Shared ReadOnly Property CodESocial_dpes as Parameter
	Get
		Return UAUADODBUtil.CriaADODBAParameter("@CodESocial_dpes", SqlDbType.VarChar, 10)
	End Get
End Property

Public Shared ReadOnly Property UsrAlt_dpes as Parameter
	Get
		' Size 8 bounds the user value passed through this parameter.
		Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_dpes", SqlDbType.VarChar, 8)
	End Get
End Property

Public Shared ReadOnly Property DataAlt_dpes as Parameter
	Get
		Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_dpes", SqlDbType.DateTime, 0)
	End Get
End Property

   End Class
#End Region	

#Region "Parameters Functions"
   ''' <summary>
   ''' String form of Num_dpes. A null column reads as an empty string, and writing an empty string
   ''' sets the column to null. Any other text is converted with SetIntegerAsString and stored
   ''' through the typed Num_dpes setter.
   ''' </summary>
   Public Overridable Property s_Num_dpes() As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Num_dpes) Then
			Return string.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_dpes, ColumnNames.Num_dpes))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Num_dpes)
		Else
			Me.Num_dpes = MyBase.SetIntegerAsString(Value)
		End If
	End Set
End Property

''' <summary>
''' Typed accessor on the current row. It does not check for null, so callers that need to tell null
''' from a value should use s_Num_dpes or IsColumnNull.
''' </summary>
Public Overridable Property Num_dpes() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.Num_dpes, ColumnNames.Num_dpes))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(fields.Num_dpes, ColumnNames.Num_dpes), Value)
	End Set
End Property

''' <summary>
''' Same empty-string and null mapping as s_Num_dpes. For example, assigning "3" stores the integer
''' 3 and assigning "" sets Tipo_dpes to null.
''' </summary>
Public Overridable Property s_Tipo_dpes() As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Tipo_dpes) Then
			Return string.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Tipo_dpes, ColumnNames.Tipo_dpes))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Tipo_dpes)
		Else
			Me.Tipo_dpes = MyBase.SetIntegerAsString(Value)
		End If
	End Set
End Property

Public Overridable Property Tipo_dpes() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.Tipo_dpes, ColumnNames.Tipo_dpes))
	End Get
	Set
		MyBase.SetInteger(MyBase.GetField(fields.Tipo_dpes, ColumnNames.Tipo_dpes), Value)
	End Set
End Property

''' <summary>
''' Null and empty string are treated alike here. A column that holds an empty string therefore
''' reads back as "" just as a null one does, and writing "" always stores null.
''' </summary>
Public Overridable Property s_CodUAU_dpes() As String
	Get
		If MyBase.IsColumnNull(ColumnNames.CodUAU_dpes) Then
			Return string.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodUAU_dpes, ColumnNames.CodUAU_dpes))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.CodUAU_dpes)
		Else
			Me.CodUAU_dpes = MyBase.SetStringAsString(Value)
		End If
	End Set
End Property

Public Overridable Property CodUAU_dpes() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.CodUAU_dpes, ColumnNames.CodUAU_dpes))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(fields.CodUAU_dpes, ColumnNames.CodUAU_dpes), Value)
	End Set
End Property

''' <summary>
''' Uses the same string-to-null mapping as s_CodUAU_dpes.
''' </summary>
Public Overridable Property s_CodESocial_dpes() As String
	Get
		If MyBase.IsColumnNull(ColumnNames.CodESocial_dpes) Then
			Return string.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodESocial_dpes, ColumnNames.CodESocial_dpes))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.CodESocial_dpes)
		Else
			Me.CodESocial_dpes = MyBase.SetStringAsString(Value)
		End If
	End Set
End Property

Public Overridable Property CodESocial_dpes() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.CodESocial_dpes, ColumnNames.CodESocial_dpes))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(fields.CodESocial_dpes, ColumnNames.CodESocial_dpes), Value)
	End Set
End Property

''' <summary>
''' Uses the same string-to-null mapping as s_CodUAU_dpes.
''' </summary>
Public Overridable Property s_UsrAlt_dpes() As String
	Get
		If MyBase.IsColumnNull(ColumnNames.UsrAlt_dpes) Then
			Return string.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_dpes, ColumnNames.UsrAlt_dpes))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.UsrAlt_dpes)
		Else
			Me.UsrAlt_dpes = MyBase.SetStringAsString(Value)
		End If
	End Set
End Property

Public Overridable Property UsrAlt_dpes() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_dpes, ColumnNames.UsrAlt_dpes))
	End Get
	Set
		MyBase.SetString(MyBase.GetField(fields.UsrAlt_dpes, ColumnNames.UsrAlt_dpes), Value)
	End Set
End Property

''' <summary>
''' Dates go through GetDateTimeAsString and SetDateTimeAsString, so the text format follows those
''' base helpers. An empty string maps to a null column.
''' </summary>
Public Overridable Property s_DataAlt_dpes() As String
	Get
		If MyBase.IsColumnNull(ColumnNames.DataAlt_dpes) Then
			Return string.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_dpes, ColumnNames.DataAlt_dpes))
		End If
	End Get
	Set
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.DataAlt_dpes)
		Else
			Me.DataAlt_dpes = MyBase.SetDateTimeAsString(Value)
		End If
	End Set
End Property

Public Overridable Property DataAlt_dpes() As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_dpes, ColumnNames.DataAlt_dpes))
	End Get
	Set
		MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_dpes, ColumnNames.DataAlt_dpes), Value)
	End Set
End Property


#End Region	

#Region "Column Names"
   ''' <summary>
   ''' Constant column names used as WhereParameter and AggregateParameter keys and as GetField
   ''' names. They must match the table's column names exactly.
   ''' </summary>
   <ComVisible(False)>
   Public class ColumnNames

	Public Const Num_dpes As String = "Num_dpes"
	Public Const Tipo_dpes As String = "Tipo_dpes"
	Public Const CodUAU_dpes As String = "CodUAU_dpes"
	Public Const CodESocial_dpes As String = "CodESocial_dpes"
	Public Const UsrAlt_dpes As String = "UsrAlt_dpes"
	Public Const DataAlt_dpes As String = "DataAlt_dpes"
   End Class
#End Region	

#Region "Column Names COM"
   ''' <summary>
   ''' Exposes the same column names as instance properties for COM clients, which cannot read the
   ''' shared constants of ColumnNames.
   ''' </summary>
   <ComClass()>
   Public class DeParaESocialColumnNames

           Public ReadOnly Property Num_dpes As String
               Get
                   Return "Num_dpes"
               End Get
           End Property

           Public ReadOnly Property Tipo_dpes As String
               Get
                   Return "Tipo_dpes"
               End Get
           End Property

           Public ReadOnly Property CodUAU_dpes As String
               Get
                   Return "CodUAU_dpes"
               End Get
           End Property

           Public ReadOnly Property CodESocial_dpes As String
               Get
                   Return "CodESocial_dpes"
               End Get
           End Property

           Public ReadOnly Property UsrAlt_dpes As String
               Get
                   Return "UsrAlt_dpes"
               End Get
           End Property

           Public ReadOnly Property DataAlt_dpes As String
               Get
                   Return "DataAlt_dpes"
               End Get
           End Property
End Class

Private oc As DeParaESocialColumnNames

''' <summary>
''' Lazily creates one shared instance per entity, so COM callers receive the same object each time.
''' </summary>
Public Function ColumnNamesCOM() As DeParaESocialColumnNames
	If oc Is Nothing Then oc = New DeParaESocialColumnNames()
	return oc
End Function
#End Region	

''' <summary>
''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey and the insert and delete
''' command builders.
''' </summary>
Public Sub New() 
	MyBase.QuerySource = "DeParaESocial"
End Sub

   Public Overrides Sub AddNew()
       MyBase.AddNew()
   End Sub


''' <summary>
''' Passes Nothing for the parameters because the statement has no placeholders.
''' </summary>
Public Function LoadAll() As Boolean

	Dim sqlParameters As ListDictionary = Nothing
	
	
   	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, sqlParameters, CommandTypeEnum.adCmdText)
End Function

Public Overridable Function LoadByPrimaryKey(ByVal Num_dpes As Int32) As Boolean

	Dim sqlParameters As ListDictionary = New ListDictionary()
	Dim pkWhere as String = ""
       sqlParameters.Add(_DeParaESocial.Parameters.Num_dpes, Num_dpes)

	Dim sqlDeclaration as String = UAUADODBUtil.CriaDeclaracaoParametros(sqlParameters)
	sqlDeclaration = sqlDeclaration & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & pkWhere
	pkWhere = MyBase.GetWherePrimaryKey()

	Return MyBase.LoadFromSql(sqlDeclaration & pkWhere, sqlParameters, CommandTypeEnum.adCmdText)
End Function

''' <summary>
''' Builds a positional INSERT that leaves out the identity column and reads the new key back. With
''' the five data parameters the text becomes INSERT INTO [DeParaESocial]
''' ([Tipo_dpes],[CodUAU_dpes],[CodESocial_dpes],[UsrAlt_dpes],[DataAlt_dpes]) VALUES (?,?,?,?,?)
''' SELECT ? = SCOPE_IDENTITY().
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command

	Dim cmd As UAUADODB.Command = New CommandClass()
	Dim fieldNames As StringBuilder = New StringBuilder()
	Dim parameterNames As StringBuilder = New StringBuilder()

	cmd.CommandType = CommandTypeEnum.adCmdText

	' CreateParameters appends Num_dpes last. This order matters, because the trailing ? in SELECT
	' ? = SCOPE_IDENTITY() binds positionally to that final parameter.
	Me.CreateParameters(cmd)

	For each parametro As Parameter in cmd.Parameters
	    ' Skips the identity column because the database assigns it. Each remaining parameter name
	    ' with the @ removed becomes a bracketed column, and each column gets one ? placeholder.
	    If parametro.Name <> Parameters.Num_dpes.Name Then
	        fieldNames.Append("[")
	        fieldNames.Append(parametro.Name.Replace("@", ""))
	        fieldNames.Append("],")
	    
	        parameterNames.Append("?,")
	    End If
	Next

       Dim iParameter As UAUADODB.Parameter
       iParameter = New ParameterClass
	' Marks the key parameter as output so that the SCOPE_IDENTITY() value assigned in the SELECT
	' can be read back after execution.
	cmd.Parameters(Parameters.Num_dpes.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

	' ToString(0, Length - 1) drops the trailing comma from both lists. The fourth format argument
	' is a literal ?, the placeholder for the output key.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, fieldNames.ToString(0, fieldNames.Length-1), parameterNames.ToString(0, parameterNames.Length-1), "?")

	Return cmd
End Function

''' <summary>
''' Uses the same parameter order as the insert, with the SQL text produced by the base GetSQLUpdate
''' from that parameter collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

    Dim cmd As UAUADODB.Command = New CommandClass()
	cmd.CommandType = CommandTypeEnum.adCmdText

	Me.CreateParameters(cmd)
	cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

	return cmd
End Function

''' <summary>
''' Binds only the key parameter. The statement is the parameter declaration followed by a DELETE
''' whose WHERE comes from GetWherePrimaryKey.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

	Dim pkWhere as StringBuilder = New StringBuilder()
	Dim cmd As UAUADODB.Command = New CommandClass()

	cmd.CommandType = CommandTypeEnum.adCmdText
	cmd.Parameters.Append(Parameters.Num_dpes)
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

	' Dynamic Set Where Statement From Primary Key
	cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

	Return cmd
End Function

''' <summary>
''' Order matters: data columns first and Num_dpes last. GetInsertCommand relies on the key being
''' the final positional placeholder.
''' </summary>
Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	cmd.Parameters.Append(Parameters.Tipo_dpes)
	cmd.Parameters.Append(Parameters.CodUAU_dpes)
	cmd.Parameters.Append(Parameters.CodESocial_dpes)
	cmd.Parameters.Append(Parameters.UsrAlt_dpes)
	cmd.Parameters.Append(Parameters.DataAlt_dpes)
	cmd.Parameters.Append(Parameters.Num_dpes)

End Sub

''' <summary>
''' The single primary key column, also returned by GetIdentityField, so the key is generated by the
''' database and not supplied on insert.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
	Dim pks(0) As String
	pks(0) = "Num_dpes"


	Return pks
End Function

Protected Overrides Function GetIdentityField() As String
	Return "Num_dpes"
End Function


''' <summary>
''' Positions the cursor on a zero-based row index. Index 0 or less rewinds to the first row. An
''' index at or past RowCount lands on the last row. Otherwise it rewinds and moves forward Index
''' times, so Index 2 ends on the third row. With no rows, the first branch only rewinds.
''' </summary>
Public Sub Item(Index as Integer)
	Dim I As Integer

	' With RowCount 0 the loop range is 0 to -2, so nothing moves and only the rewind happens.
	If Index >= Me.RowCount Then ' item fora do range. Replica o VB6		
	    Me.Rewind()
		' Moving RowCount - 1 times from the first row leaves the cursor on the last row.
		For I = 0 To Me.RowCount - 2
			Me.MoveNext()
		Next
	Else	
		If Index <= 0 Then 
			Me.Rewind()
			Exit Sub
		End If
	
		Me.Rewind()
		For I = 0 To Index - 1
			Me.MoveNext()
		Next
	End If

End Sub

   ''' <summary>
   ''' Created once and registered with Query.SetJoins on first read, so later joins added through
   ''' the proxy are seen by the same query.
   ''' </summary>
   Private _joins As JoinsProxy = Nothing
   Public ReadOnly Property Joins As JoinsProxy
       Get
           If _joins Is Nothing Then
               _joins = New JoinsProxy
               MyBase.Query.SetJoins(_joins)
           End If
           Return _joins
       End Get
   End Property

<ComVisible(False)>
   Public Class JoinsProxy
           Inherits DynamicQuery.ListJoinsParameter

           ''' <summary>
           ''' Returns Nothing for an alias that was never added. Otherwise it wraps the stored
           ''' JoinParameter in a new JoinClause on every access, so the JoinClause caches below
           ''' live only as long as that wrapper.
           ''' </summary>
           Public Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
               Get
                   If MyBase.Contains(JoinedAlias) Then
                       Return New JoinClause(MyBase.Item(JoinedAlias))
                   Else
                       Return Nothing
                   End If
               End Get
           End Property

   End Class
   
   ''' <summary>
   ''' Wraps one joined table's JoinParameter and builds equality conditions on this entity's
   ''' columns against it.
   ''' </summary>
   <ComVisible(False)>
   Public Class JoinClause

       Public Sub New(ByVal JParameter As JoinParameter)
           Me._joinparameter = JParameter
       End Sub

       Private _joinparameter As JoinParameter

       Public ReadOnly Property TearOff() As TearOffJoinParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = New TearOffJoinParameter(_joinparameter)
               End If
               Return _tearOff
           End Get
       End Property

       ''' <summary>
       ''' Each property looks up its condition by the plain column name in the join's
       ''' JoinConditions dictionary before creating one. Repeated reads, even through new
       ''' JoinClause wrappers, therefore reuse one condition and add no duplicate.
       ''' </summary>
       <ComVisible(False)>
       Public Class TearOffJoinParameter

           Public Sub New(ByVal clause As JoinParameter)
               Me._clause = clause
           End Sub

           Public ReadOnly Property Num_dpes() As JoinCondition
               Get
                   Dim joinCond As JoinCondition

                   If _clause.JoinConditions.ContainsKey("Num_dpes") Then
                       joinCond = _clause.JoinConditions("Num_dpes")
                   Else
                       ' New conditions use the equality operand and name DeParaESocial as the
                       ' table the column belongs to.
                       joinCond = New JoinCondition("Num_dpes", Parameters.Num_dpes, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "DeParaESocial")
                       _clause.AddJoinCondition(joinCond)
                   End If
                   Return joinCond
               End Get
           End Property

           Public ReadOnly Property Tipo_dpes() As JoinCondition
               Get
                   Dim joinCond As JoinCondition

                   If _clause.JoinConditions.ContainsKey("Tipo_dpes") Then
                       joinCond = _clause.JoinConditions("Tipo_dpes")
                   Else
                       joinCond = New JoinCondition("Tipo_dpes", Parameters.Tipo_dpes, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "DeParaESocial")
                       _clause.AddJoinCondition(joinCond)
                   End If
                   Return joinCond
               End Get
           End Property

           Public ReadOnly Property CodUAU_dpes() As JoinCondition
               Get
                   Dim joinCond As JoinCondition

                   If _clause.JoinConditions.ContainsKey("CodUAU_dpes") Then
                       joinCond = _clause.JoinConditions("CodUAU_dpes")
                   Else
                       joinCond = New JoinCondition("CodUAU_dpes", Parameters.CodUAU_dpes, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "DeParaESocial")
                       _clause.AddJoinCondition(joinCond)
                   End If
                   Return joinCond
               End Get
           End Property

           Public ReadOnly Property CodESocial_dpes() As JoinCondition
               Get
                   Dim joinCond As JoinCondition

                   If _clause.JoinConditions.ContainsKey("CodESocial_dpes") Then
                       joinCond = _clause.JoinConditions("CodESocial_dpes")
                   Else
                       joinCond = New JoinCondition("CodESocial_dpes", Parameters.CodESocial_dpes, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "DeParaESocial")
                       _clause.AddJoinCondition(joinCond)
                   End If
                   Return joinCond
               End Get
           End Property

           Public ReadOnly Property UsrAlt_dpes() As JoinCondition
               Get
                   Dim joinCond As JoinCondition

                   If _clause.JoinConditions.ContainsKey("UsrAlt_dpes") Then
                       joinCond = _clause.JoinConditions("UsrAlt_dpes")
                   Else
                       joinCond = New JoinCondition("UsrAlt_dpes", Parameters.UsrAlt_dpes, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "DeParaESocial")
                       _clause.AddJoinCondition(joinCond)
                   End If
                   Return joinCond
               End Get
           End Property

           Public ReadOnly Property DataAlt_dpes() As JoinCondition
               Get
                   Dim joinCond As JoinCondition

                   If _clause.JoinConditions.ContainsKey("DataAlt_dpes") Then
                       joinCond = _clause.JoinConditions("DataAlt_dpes")
                   Else
                       joinCond = New JoinCondition("DataAlt_dpes", Parameters.DataAlt_dpes, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "DeParaESocial")
                       _clause.AddJoinCondition(joinCond)
                   End If
                   Return joinCond
               End Get
           End Property

	Private _clause as JoinParameter
       End Class	
           ''' <summary>
           ''' Caches per JoinClause instance. Since the Joins indexer returns a new wrapper each
           ''' time, the dictionary check in the tear-off is what keeps conditions unique across
           ''' accesses.
           ''' </summary>
           Public ReadOnly Property Num_dpes() As JoinCondition
               Get
                   If _Num_dpes_J Is Nothing Then
                       _Num_dpes_J = Me.TearOff.Num_dpes
                   End If
                   Return _Num_dpes_J
               End Get
           End Property
	
           Public ReadOnly Property Tipo_dpes() As JoinCondition
               Get
                   If _Tipo_dpes_J Is Nothing Then
                       _Tipo_dpes_J = Me.TearOff.Tipo_dpes
                   End If
                   Return _Tipo_dpes_J
               End Get
           End Property
	
           Public ReadOnly Property CodUAU_dpes() As JoinCondition
               Get
                   If _CodUAU_dpes_J Is Nothing Then
                       _CodUAU_dpes_J = Me.TearOff.CodUAU_dpes
                   End If
                   Return _CodUAU_dpes_J
               End Get
           End Property
	
           Public ReadOnly Property CodESocial_dpes() As JoinCondition
               Get
                   If _CodESocial_dpes_J Is Nothing Then
                       _CodESocial_dpes_J = Me.TearOff.CodESocial_dpes
                   End If
                   Return _CodESocial_dpes_J
               End Get
           End Property
	
           Public ReadOnly Property UsrAlt_dpes() As JoinCondition
               Get
                   If _UsrAlt_dpes_J Is Nothing Then
                       _UsrAlt_dpes_J = Me.TearOff.UsrAlt_dpes
                   End If
                   Return _UsrAlt_dpes_J
               End Get
           End Property
	
           Public ReadOnly Property DataAlt_dpes() As JoinCondition
               Get
                   If _DataAlt_dpes_J Is Nothing Then
                       _DataAlt_dpes_J = Me.TearOff.DataAlt_dpes
                   End If
                   Return _DataAlt_dpes_J
               End Get
           End Property

	Private _Num_dpes_J As JoinCondition = Nothing		
	Private _Tipo_dpes_J As JoinCondition = Nothing		
	Private _CodUAU_dpes_J As JoinCondition = Nothing		
	Private _CodESocial_dpes_J As JoinCondition = Nothing		
	Private _UsrAlt_dpes_J As JoinCondition = Nothing		
	Private _DataAlt_dpes_J As JoinCondition = Nothing		
	Private _tearOff as TearOffJoinParameter
		''' <summary>
		''' Clears both the join's stored conditions and the cached ones. If only one were cleared,
		''' the cache and the JoinParameter would disagree about which conditions exist.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()			
			_Num_dpes_J = Nothing
			_Tipo_dpes_J = Nothing
			_CodUAU_dpes_J = Nothing
			_CodESocial_dpes_J = Nothing
			_UsrAlt_dpes_J = Nothing
			_DataAlt_dpes_J = Nothing
		End Sub
            ''' <summary>
            ''' Adds a column from the joined table to the result set through the JoinParameter.
            ''' </summary>
            Public Sub AddResultColumn (ByVal ColumnName as String)
               _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
            End Sub
            Public Sub ClearResultColumn()
                   _joinparameter.ClearResultColumnFromJoinedTable()
               End Sub	

		''' <summary>
		''' Adds a condition between a column and the joined table, reusing one that already exists
		''' under the same key. The key is the bare column name when FromJoinClause is Nothing, for
		''' example CodUAU_dpes. Otherwise it is the bracketed alias and column, for example
		''' [A].[CodUAU_dpes]. Bracketed keys never collide with the plain keys used by the
		''' tear-off.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
               Dim jCondition as JoinCondition
               Dim cName as String
               
               if FromJoinClause Is Nothing Then
                       cName = ColumnParameter.Name.Replace("@","")
                   Else
                       cName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
               End If
               If _joinparameter.JoinConditions.ContainsKey(cName) Then
                   jCondition = _joinparameter.JoinConditions(cName)
               Else
                   jCondition = New JoinCondition(cName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                   _joinparameter.AddJoinCondition(jCondition)
               End If
               Return jCondition
           End Function
	
   End Class

   ''' <summary>
   ''' Runs the not-null checks for an Info object and rethrows their exception unchanged. Insert,
   ''' Alter and the Info overload of AddNew call it before touching data.
   ''' </summary>
   Private Sub ValidaDados(ByVal objDeParaESocialInfo As DeParaESocialInfo)
	Try
	    ValidaDadosNotNull(objDeParaESocialInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

   Private Sub ValidaDELETE(ByVal Num_dpes As Int32)
   End Sub

   ' Validação dos campos não nulos.
   Private Sub ValidaDadosNotNull(ByVal objDeParaESocialInfo As DeParaESocialInfo)
       Dim strCamposNulos As String = ""

	Try
	    ' CodUAU_dpes
		if( objDeParaESocialInfo.CodUAU_dpes Is Nothing) Then
	    	strCamposNulos = strCamposNulos & "CodUAU_dpes,"
		End If

	    ' CodESocial_dpes
		if( objDeParaESocialInfo.CodESocial_dpes Is Nothing) Then
	    	strCamposNulos = strCamposNulos & "CodESocial_dpes,"
		End If

	    ' UsrAlt_dpes
		if( objDeParaESocialInfo.UsrAlt_dpes Is Nothing) Then
	    	strCamposNulos = strCamposNulos & "UsrAlt_dpes,"
		End If

	    ' DataAlt_dpes
		if( objDeParaESocialInfo.DataAlt_dpes = CDate("#12:00:00 AM#")) Then
	    	strCamposNulos = strCamposNulos & "DataAlt_dpes,"
		End If


		if( strCamposNulos<>"" ) Then
			throw new ExceptionValoresInvalidos("",strCamposNulos)
		end if
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Validates first. When rows are loaded it searches for the Info's key. If the key is found, the
''' cursor stays on that row and its columns are overwritten. If it is not found, a new row is
''' added. An empty recordset always adds. Num_dpes is never assigned here, because the database
''' generates it.
''' </summary>
Public Overloads Sub AddNew(ByVal objDeParaESocialInfo As DeParaESocialInfo)
	Try
		ValidaDados(objDeParaESocialInfo)
    		
		If(Not MyBase.RowCount = 0) Then
			MyBase.FindByPrimaryKey(objDeParaESocialInfo)
			    If(Me.DefaultView.EOF) Then
			    	MyBase.AddNew()
			    End If
		Else
   			MyBase.AddNew()
		End If
		
	    Tipo_dpes = objDeParaESocialInfo.Tipo_dpes
	    CodUAU_dpes = objDeParaESocialInfo.CodUAU_dpes
	    CodESocial_dpes = objDeParaESocialInfo.CodESocial_dpes
	    UsrAlt_dpes = objDeParaESocialInfo.UsrAlt_dpes
	    DataAlt_dpes = objDeParaESocialInfo.DataAlt_dpes

	Catch ex As Exception
		Throw
	End Try
End Sub


''' <summary>
''' Validates, lets the base Insert persist the Info, then returns whatever Num_dpes the Info object
''' holds after that call.
''' </summary>
Public Function Insert(ByVal objDeParaESocialInfo As DeParaESocialInfo) As Integer
	Try
		ValidaDados(objDeParaESocialInfo)
		MyBase.Insert(objDeParaESocialInfo)
		Return objDeParaESocialInfo.Num_dpes
	Catch ex As Exception
		Throw
	End Try
End Function

	
''' <summary>
''' Validates and then delegates the update of the row identified by the Info to the base Alter.
''' </summary>
Public Sub Alter(ByVal objDeParaESocialInfo As DeParaESocialInfo)
	Try
		ValidaDados(objDeParaESocialInfo)
		MyBase.Alter(objDeParaESocialInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub


''' <summary>
''' Builds an Info object carrying only the key and forwards it to the Info overload, which does the
''' database and local removal.
''' </summary>
Public Sub Delete(ByVal Num_dpes As Int32)
	Try
		ValidaDELETE(Num_dpes)
		Dim objDeParaESocialInfo As DeParaESocialInfo = New DeParaESocialInfo()
		objDeParaESocialInfo.Num_dpes = Num_dpes
		Me.Delete(objDeParaESocialInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

   ''' <summary>
   ''' After the base delete, it also removes the matching row from the loaded recordset so the
   ''' in-memory data matches the table. The current position and filter are saved before the search
   ''' and restored afterwards, so the caller's cursor is not left on the search result.
   ''' </summary>
   Public Sub Delete(ByVal objDeParaESocialInfo As DeParaESocialInfo)
       Dim objDeParaESocial As DeParaESocial = New DeParaESocial()
	Try
		ValidaDELETE(objDeParaESocialInfo.Num_dpes)

		MyBase.Delete(objDeParaESocialInfo)

		If(Not MyBase.RowCount = 0) Then
			MyBase.ArmazenarPosicaoEFiltro()
			Dim objDeParaESocialInfoFilter As DeParaESocialInfo = New DeParaESocialInfo()
			objDeParaESocialInfoFilter.Num_dpes = objDeParaESocialInfo.Num_dpes
			MyBase.FindByPrimaryKey(objDeParaESocialInfoFilter)
			    ' Deletes and accepts only the current row. If the key was not loaded locally, EOF
			    ' is true and the recordset is left untouched.
			    If(Not Me.DefaultView.EOF) Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
			    End If
			MyBase.RestaurarPosicaoFiltro()
		End If

		
	Catch ex As Exception
		Throw
	End Try
End Sub

   ''' <summary>
   ''' Copies the current row into a new Info object. When the cursor is before the first row or
   ''' after the last, which includes an empty recordset, it returns the Info with its default
   ''' values and reads no column.
   ''' </summary>
   Public Function GetInfoData() As DeParaESocialInfo
       Dim objDeParaESocialInfo As DeParaESocialInfo

       objDeParaESocialInfo = New DeParaESocialInfo()

       ' Caso o Recordset Esteja Vazio
       If ((Me.DefaultView.EOF) OrElse (Me.DefaultView.BOF))Then
           Return objDeParaESocialInfo
       End If

       objDeParaESocialInfo.Num_dpes = Num_dpes

       objDeParaESocialInfo.Tipo_dpes = Tipo_dpes

       objDeParaESocialInfo.CodUAU_dpes = CodUAU_dpes

       objDeParaESocialInfo.CodESocial_dpes = CodESocial_dpes

       objDeParaESocialInfo.UsrAlt_dpes = UsrAlt_dpes

       objDeParaESocialInfo.DataAlt_dpes = DataAlt_dpes

       Return objDeParaESocialInfo
   End Function    

   End Class
