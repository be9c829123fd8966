' Maps the LocalArquivoBancario table onto a row-set entity built on SqlClientEntity. Typed and
' string properties read and write the columns of the current row, and the Load, Insert, Alter and
' Delete methods move rows between the table and the loaded set. Queries are composed through the
' Where, Aggregate and Joins properties, whose per-column members register parameters on the
' shared Query object before a load runs. Insert commands are built from CreateParameters, which
' appends the identity column last so that the final placeholder receives SCOPE_IDENTITY().
' Info-object methods run ValidaDados before any write, and GetInfoData copies the current row
' back into an info object.
#Region "Includes"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB

#End Region

''' <summary>
''' Declared MustInherit, so callers work through a derived class. Every row-level member here
''' depends on the base entity's cursor over the loaded rows (DefaultView, RowCount, Rewind,
''' MoveNext), so results always refer to whichever row is current.
''' </summary>
Public MustInherit Class _LocalArquivoBancario
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one field slot per column. Every typed property passes its slot together with the
	''' column name to GetField, so the slot and the name must stay paired for each column.
	''' </summary>
	Private fields As MyFields = New MyFields()

#Region "Constructors"
	Public Sub New()
		' QuerySource is the table name placed in every statement this class builds: the SELECTs,
		' the INSERT and DELETE text, and the key passed to AddWhereParemeter. Changing it
		' redirects all of them together.
		Me.QuerySource = "LocalArquivoBancario"
	End Sub

#End Region

#Region "AddNew"
	''' <summary>
	''' Only delegates to the base. The overload that takes an info object adds validation and
	''' copies the values in.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#End Region

#Region "Load"
	Public Function LoadAll() As Boolean
		Dim params As ListDictionary = Nothing
		' Passes no parameters and no WHERE clause, so every row of the table is loaded into the
		' entity.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads at most the row whose identity key matches. It returns whatever LoadFromSql reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumLocArqBancario_clab As Integer) As Boolean
		Dim params As ListDictionary = New ListDictionary()
		Dim filtro As String = ""
		' The parameter name must match the one GetWherePrimaryKey refers to, because the WHERE
		' text and the parameter list are built separately.
		params.Add(Parameters.NumLocArqBancario_clab, NumLocArqBancario_clab)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' At this point filtro is still empty, so sql ends in "WHERE ". The real condition is
		' assigned on the next line and joined on in the LoadFromSql call, so moving or removing
		' that final concatenation would leave a dangling WHERE.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & filtro
		filtro = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & filtro, params, CommandTypeEnum.adCmdText)
	End Function

#End Region

#Region "Shortcuts"
	''' <summary>
	''' Each property returns a parameter built from a fixed name, SQL type and size.
	''' GetInsertCommand, GetDeleteCommand and the clause classes compare and bind parameters by
	''' these names, so a rename here must be matched in the column names.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class Parameters

		Public Shared ReadOnly Property NumLocArqBancario_clab() As UAUADODB.Parameter
			Get
				' A size of 0 is passed for fixed-width types (Int, TinyInt, DateTime, Bit). Only
				' VarChar columns carry a length.
				Return UAUADODBUtil.CriaADODBAParameter("@NumLocArqBancario_clab", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_clab() As UAUADODB.Parameter
			Get
				' The VarChar size of 100 sets the parameter length for Descr_clab.
				' NomeArquivo_clab uses the same size, and the two path columns use 256.
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_clab", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property TipoArq_clab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoArq_clab", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NomeArquivo_clab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NomeArquivo_clab", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property CaminhoRemessa_clab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CaminhoRemessa_clab", SqlDbType.VarChar, 256)
			End Get
		End Property

		Public Shared ReadOnly Property CaminhoRetorno_clab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CaminhoRetorno_clab", SqlDbType.VarChar, 256)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_clab() As UAUADODB.Parameter
			Get
				' UsrCad_clab is limited to 8 characters by this parameter size.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_clab", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_clab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_clab", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UtilizarPadraoBanco_clab() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UtilizarPadraoBanco_clab", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' The constants double as dictionary keys. TearOffJoinParameter looks up JoinConditions by
	''' these exact strings, and IsColumnNull and SetColumnNull take them as column identifiers.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class ColumnNames
		Public Const NumLocArqBancario_clab As String = "NumLocArqBancario_clab"
		Public Const Descr_clab As String = "Descr_clab"
		Public Const TipoArq_clab As String = "TipoArq_clab"
		Public Const NomeArquivo_clab As String = "NomeArquivo_clab"
		Public Const CaminhoRemessa_clab As String = "CaminhoRemessa_clab"
		Public Const CaminhoRetorno_clab As String = "CaminhoRetorno_clab"
		Public Const UsrCad_clab As String = "UsrCad_clab"
		Public Const DataCad_clab As String = "DataCad_clab"
		Public Const UtilizarPadraoBanco_clab As String = "UtilizarPadraoBanco_clab"
	End Class

	''' <summary>
	''' Exposes the same column names as instance properties for COM clients, because ColumnNames is
	''' marked ComVisible(False) and its constants are not reachable that way.
	''' </summary>
	<ComClass()>
	Public Class LocalArquivoBancarioColumnNames

		Public ReadOnly Property NumLocArqBancario_clab() As String
			Get
				Return "NumLocArqBancario_clab"
			End Get
		End Property

		Public ReadOnly Property Descr_clab() As String
			Get
				Return "Descr_clab"
			End Get
		End Property

		Public ReadOnly Property TipoArq_clab() As String
			Get
				Return "TipoArq_clab"
			End Get
		End Property

		Public ReadOnly Property NomeArquivo_clab() As String
			Get
				Return "NomeArquivo_clab"
			End Get
		End Property

		Public ReadOnly Property CaminhoRemessa_clab() As String
			Get
				Return "CaminhoRemessa_clab"
			End Get
		End Property

		Public ReadOnly Property CaminhoRetorno_clab() As String
			Get
				Return "CaminhoRetorno_clab"
			End Get
		End Property

		Public ReadOnly Property UsrCad_clab() As String
			Get
				Return "UsrCad_clab"
			End Get
		End Property

		Public ReadOnly Property DataCad_clab() As String
			Get
				Return "DataCad_clab"
			End Get
		End Property

		Public ReadOnly Property UtilizarPadraoBanco_clab() As String
			Get
				Return "UtilizarPadraoBanco_clab"
			End Get
		End Property

	End Class

	Private aba As LocalArquivoBancarioColumnNames

	''' <summary>
	''' Creates the names object on first call and returns that same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As LocalArquivoBancarioColumnNames
		If aba Is Nothing Then
			aba = New LocalArquivoBancarioColumnNames()
		End If
		Return aba
	End Function
#End Region

#Region "Properties"
	''' <summary>
	''' Each typed property reads or writes the current row through the base Get/Set helper for its
	''' type. There must be a current row for the value to belong to a record.
	''' </summary>
	Public Overridable Property NumLocArqBancario_clab() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumLocArqBancario_clab, ColumnNames.NumLocArqBancario_clab))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumLocArqBancario_clab, ColumnNames.NumLocArqBancario_clab), Value)
		End Set
	End Property

	Public Overridable Property Descr_clab() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_clab, ColumnNames.Descr_clab))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_clab, ColumnNames.Descr_clab), Value)
		End Set
	End Property

	''' <summary>
	''' TipoArq_clab is a TinyInt column, so values are held as Byte (0 to 255).
	''' </summary>
	Public Overridable Property TipoArq_clab() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoArq_clab, ColumnNames.TipoArq_clab))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoArq_clab, ColumnNames.TipoArq_clab), Value)
		End Set
	End Property

	Public Overridable Property NomeArquivo_clab() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NomeArquivo_clab, ColumnNames.NomeArquivo_clab))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NomeArquivo_clab, ColumnNames.NomeArquivo_clab), Value)
		End Set
	End Property

	Public Overridable Property CaminhoRemessa_clab() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CaminhoRemessa_clab, ColumnNames.CaminhoRemessa_clab))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CaminhoRemessa_clab, ColumnNames.CaminhoRemessa_clab), Value)
		End Set
	End Property

	Public Overridable Property CaminhoRetorno_clab() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CaminhoRetorno_clab, ColumnNames.CaminhoRetorno_clab))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CaminhoRetorno_clab, ColumnNames.CaminhoRetorno_clab), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_clab() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_clab, ColumnNames.UsrCad_clab))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_clab, ColumnNames.UsrCad_clab), Value)
		End Set
	End Property

	Public Overridable Property DataCad_clab() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_clab, ColumnNames.DataCad_clab))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_clab, ColumnNames.DataCad_clab), Value)
		End Set
	End Property

	Public Overridable Property UtilizarPadraoBanco_clab() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.UtilizarPadraoBanco_clab, ColumnNames.UtilizarPadraoBanco_clab))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.UtilizarPadraoBanco_clab, ColumnNames.UtilizarPadraoBanco_clab), Value)
		End Set
	End Property


#Region "String Properties"
	''' <summary>
	''' The string properties map database NULL to an empty string and back. For example, reading a
	''' NULL NumLocArqBancario_clab gives "", and assigning "" stores NULL rather than zero.
	''' </summary>
	Public Overridable Property s_NumLocArqBancario_clab() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumLocArqBancario_clab) Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumLocArqBancario_clab, ColumnNames.NumLocArqBancario_clab))
		End Get
		Set(ByVal Value As String)
			' An empty string always means NULL here, even for text columns. Assigning "" to
			' s_Descr_clab stores NULL, not an empty VarChar value.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumLocArqBancario_clab)
			Else
				' Non-empty text is converted by the base SetIntegerAsString and then assigned
				' through the typed property. Text that cannot be converted fails in that helper
				' before anything is written.
				Me.NumLocArqBancario_clab = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_clab() As String
		Get
			If Me.IsColumnNull(ColumnNames.Descr_clab) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_clab, ColumnNames.Descr_clab))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Descr_clab)
			Else
				Me.Descr_clab = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoArq_clab() As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoArq_clab) Then
				Return String.Empty
			End If

			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoArq_clab, ColumnNames.TipoArq_clab))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoArq_clab)
			Else
				Me.TipoArq_clab = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NomeArquivo_clab() As String
		Get
			If Me.IsColumnNull(ColumnNames.NomeArquivo_clab) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NomeArquivo_clab, ColumnNames.NomeArquivo_clab))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NomeArquivo_clab)
			Else
				Me.NomeArquivo_clab = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CaminhoRemessa_clab() As String
		Get
			If Me.IsColumnNull(ColumnNames.CaminhoRemessa_clab) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CaminhoRemessa_clab, ColumnNames.CaminhoRemessa_clab))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CaminhoRemessa_clab)
			Else
				Me.CaminhoRemessa_clab = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CaminhoRetorno_clab() As String
		Get
			If Me.IsColumnNull(ColumnNames.CaminhoRetorno_clab) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CaminhoRetorno_clab, ColumnNames.CaminhoRetorno_clab))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CaminhoRetorno_clab)
			Else
				Me.CaminhoRetorno_clab = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_clab() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_clab) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_clab, ColumnNames.UsrCad_clab))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_clab)
			Else
				Me.UsrCad_clab = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_clab() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_clab) Then
				Return String.Empty
			End If

			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_clab, ColumnNames.DataCad_clab))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_clab)
			Else
				Me.DataCad_clab = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UtilizarPadraoBanco_clab() As String
		Get
			If Me.IsColumnNull(ColumnNames.UtilizarPadraoBanco_clab) Then
				Return String.Empty
			End If

			Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.UtilizarPadraoBanco_clab, ColumnNames.UtilizarPadraoBanco_clab))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UtilizarPadraoBanco_clab)
			Else
				Me.UtilizarPadraoBanco_clab = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property


#End Region 'END String Properties

#End Region

#Region "Where Clause"
	''' <summary>
	''' Builds the WHERE conditions of the entity's Query. Each column property registers a
	''' WhereParameter under QuerySource the first time it is read, and later reads reuse that same
	''' parameter.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class WhereClause

#Region "Constructor"
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
#End Region

		''' <summary>
		''' Created lazily, and the single instance is shared by all column properties of this
		''' clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		<ComVisibleAttribute(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Every read creates and registers a new WhereParameter, unlike the cached properties
			''' below. Using TearOff lets one column carry two conditions, such as a lower and an
			''' upper bound on a date.
			''' </summary>
			Public ReadOnly Property NumLocArqBancario_clab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLocArqBancario_clab, Parameters.NumLocArqBancario_clab)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_clab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_clab, Parameters.Descr_clab)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoArq_clab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoArq_clab, Parameters.TipoArq_clab)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeArquivo_clab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeArquivo_clab, Parameters.NomeArquivo_clab)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CaminhoRemessa_clab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CaminhoRemessa_clab, Parameters.CaminhoRemessa_clab)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CaminhoRetorno_clab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CaminhoRetorno_clab, Parameters.CaminhoRetorno_clab)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_clab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_clab, Parameters.UsrCad_clab)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_clab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_clab, Parameters.DataCad_clab)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarPadraoBanco_clab() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizarPadraoBanco_clab, Parameters.UtilizarPadraoBanco_clab)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' Reading the property is itself what adds the condition to the query, so merely touching
		''' it changes the next load even if no value is set.
		''' </summary>
		Public ReadOnly Property NumLocArqBancario_clab() As WhereParameter
			Get
				If _NumLocArqBancario_clab_W Is Nothing Then
					_NumLocArqBancario_clab_W = TearOff.NumLocArqBancario_clab
				End If
				Return _NumLocArqBancario_clab_W
			End Get
		End Property

		Public ReadOnly Property Descr_clab() As WhereParameter
			Get
				If _Descr_clab_W Is Nothing Then
					_Descr_clab_W = TearOff.Descr_clab
				End If
				Return _Descr_clab_W
			End Get
		End Property

		Public ReadOnly Property TipoArq_clab() As WhereParameter
			Get
				If _TipoArq_clab_W Is Nothing Then
					_TipoArq_clab_W = TearOff.TipoArq_clab
				End If
				Return _TipoArq_clab_W
			End Get
		End Property

		Public ReadOnly Property NomeArquivo_clab() As WhereParameter
			Get
				If _NomeArquivo_clab_W Is Nothing Then
					_NomeArquivo_clab_W = TearOff.NomeArquivo_clab
				End If
				Return _NomeArquivo_clab_W
			End Get
		End Property

		Public ReadOnly Property CaminhoRemessa_clab() As WhereParameter
			Get
				If _CaminhoRemessa_clab_W Is Nothing Then
					_CaminhoRemessa_clab_W = TearOff.CaminhoRemessa_clab
				End If
				Return _CaminhoRemessa_clab_W
			End Get
		End Property

		Public ReadOnly Property CaminhoRetorno_clab() As WhereParameter
			Get
				If _CaminhoRetorno_clab_W Is Nothing Then
					_CaminhoRetorno_clab_W = TearOff.CaminhoRetorno_clab
				End If
				Return _CaminhoRetorno_clab_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_clab() As WhereParameter
			Get
				If _UsrCad_clab_W Is Nothing Then
					_UsrCad_clab_W = TearOff.UsrCad_clab
				End If
				Return _UsrCad_clab_W
			End Get
		End Property

		Public ReadOnly Property DataCad_clab() As WhereParameter
			Get
				If _DataCad_clab_W Is Nothing Then
					_DataCad_clab_W = TearOff.DataCad_clab
				End If
				Return _DataCad_clab_W
			End Get
		End Property

		Public ReadOnly Property UtilizarPadraoBanco_clab() As WhereParameter
			Get
				If _UtilizarPadraoBanco_clab_W Is Nothing Then
					_UtilizarPadraoBanco_clab_W = TearOff.UtilizarPadraoBanco_clab
				End If
				Return _UtilizarPadraoBanco_clab_W
			End Get
		End Property

		Private _NumLocArqBancario_clab_W As WhereParameter = Nothing
		Private _Descr_clab_W As WhereParameter = Nothing
		Private _TipoArq_clab_W As WhereParameter = Nothing
		Private _NomeArquivo_clab_W As WhereParameter = Nothing
		Private _CaminhoRemessa_clab_W As WhereParameter = Nothing
		Private _CaminhoRetorno_clab_W As WhereParameter = Nothing
		Private _UsrCad_clab_W As WhereParameter = Nothing
		Private _DataCad_clab_W As WhereParameter = Nothing
		Private _UtilizarPadraoBanco_clab_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's where list. Without this,
		''' conditions from an earlier query stay attached and cached properties would hand back
		''' parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumLocArqBancario_clab_W = Nothing
			_Descr_clab_W = Nothing
			_TipoArq_clab_W = Nothing
			_NomeArquivo_clab_W = Nothing
			_CaminhoRemessa_clab_W = Nothing
			_CaminhoRetorno_clab_W = Nothing
			_UsrCad_clab_W = Nothing
			_DataCad_clab_W = Nothing
			_UtilizarPadraoBanco_clab_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created on first use and bound to this entity, so all where conditions accumulate on the
	''' same Query object.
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
	''' Mirrors WhereClause for aggregate columns. Each property registers an AggregateParameter
	''' with the query through AddAggregateParameter; no table name is passed.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class AggregateClause

#Region "Aggregate Clause Constructor"
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
#End Region

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		<ComVisibleAttribute(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read appends a fresh AggregateParameter, so one column can appear in more than
			''' one aggregate.
			''' </summary>
			Public ReadOnly Property NumLocArqBancario_clab() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLocArqBancario_clab, Parameters.NumLocArqBancario_clab)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_clab() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_clab, Parameters.Descr_clab)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoArq_clab() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoArq_clab, Parameters.TipoArq_clab)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeArquivo_clab() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeArquivo_clab, Parameters.NomeArquivo_clab)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CaminhoRemessa_clab() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CaminhoRemessa_clab, Parameters.CaminhoRemessa_clab)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CaminhoRetorno_clab() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CaminhoRetorno_clab, Parameters.CaminhoRetorno_clab)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_clab() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_clab, Parameters.UsrCad_clab)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_clab() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_clab, Parameters.DataCad_clab)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarPadraoBanco_clab() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UtilizarPadraoBanco_clab, Parameters.UtilizarPadraoBanco_clab)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Cached after the first read, so repeated reads refer to one aggregate entry.
		''' </summary>
		Public ReadOnly Property NumLocArqBancario_clab() As AggregateParameter
			Get
				If _NumLocArqBancario_clab_W Is Nothing Then
					_NumLocArqBancario_clab_W = TearOff.NumLocArqBancario_clab
				End If
				Return _NumLocArqBancario_clab_W
			End Get
		End Property

		Public ReadOnly Property Descr_clab() As AggregateParameter
			Get
				If _Descr_clab_W Is Nothing Then
					_Descr_clab_W = TearOff.Descr_clab
				End If
				Return _Descr_clab_W
			End Get
		End Property

		Public ReadOnly Property TipoArq_clab() As AggregateParameter
			Get
				If _TipoArq_clab_W Is Nothing Then
					_TipoArq_clab_W = TearOff.TipoArq_clab
				End If
				Return _TipoArq_clab_W
			End Get
		End Property

		Public ReadOnly Property NomeArquivo_clab() As AggregateParameter
			Get
				If _NomeArquivo_clab_W Is Nothing Then
					_NomeArquivo_clab_W = TearOff.NomeArquivo_clab
				End If
				Return _NomeArquivo_clab_W
			End Get
		End Property

		Public ReadOnly Property CaminhoRemessa_clab() As AggregateParameter
			Get
				If _CaminhoRemessa_clab_W Is Nothing Then
					_CaminhoRemessa_clab_W = TearOff.CaminhoRemessa_clab
				End If
				Return _CaminhoRemessa_clab_W
			End Get
		End Property

		Public ReadOnly Property CaminhoRetorno_clab() As AggregateParameter
			Get
				If _CaminhoRetorno_clab_W Is Nothing Then
					_CaminhoRetorno_clab_W = TearOff.CaminhoRetorno_clab
				End If
				Return _CaminhoRetorno_clab_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_clab() As AggregateParameter
			Get
				If _UsrCad_clab_W Is Nothing Then
					_UsrCad_clab_W = TearOff.UsrCad_clab
				End If
				Return _UsrCad_clab_W
			End Get
		End Property

		Public ReadOnly Property DataCad_clab() As AggregateParameter
			Get
				If _DataCad_clab_W Is Nothing Then
					_DataCad_clab_W = TearOff.DataCad_clab
				End If
				Return _DataCad_clab_W
			End Get
		End Property

		Public ReadOnly Property UtilizarPadraoBanco_clab() As AggregateParameter
			Get
				If _UtilizarPadraoBanco_clab_W Is Nothing Then
					_UtilizarPadraoBanco_clab_W = TearOff.UtilizarPadraoBanco_clab
				End If
				Return _UtilizarPadraoBanco_clab_W
			End Get
		End Property

		Private _NumLocArqBancario_clab_W As AggregateParameter = Nothing
		Private _Descr_clab_W As AggregateParameter = Nothing
		Private _TipoArq_clab_W As AggregateParameter = Nothing
		Private _NomeArquivo_clab_W As AggregateParameter = Nothing
		Private _CaminhoRemessa_clab_W As AggregateParameter = Nothing
		Private _CaminhoRetorno_clab_W As AggregateParameter = Nothing
		Private _UsrCad_clab_W As AggregateParameter = Nothing
		Private _DataCad_clab_W As AggregateParameter = Nothing
		Private _UtilizarPadraoBanco_clab_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached entries and flushes the query's aggregate list. The next read of a
		''' column property registers it again.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumLocArqBancario_clab_W = Nothing
			_Descr_clab_W = Nothing
			_TipoArq_clab_W = Nothing
			_NomeArquivo_clab_W = Nothing
			_CaminhoRemessa_clab_W = Nothing
			_CaminhoRetorno_clab_W = Nothing
			_UsrCad_clab_W = Nothing
			_DataCad_clab_W = Nothing
			_UtilizarPadraoBanco_clab_W = Nothing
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

#Region "Overrides"
	''' <summary>
	''' Builds a positional INSERT for every column except the identity, then selects
	''' SCOPE_IDENTITY() into the identity parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim stringCmd As New StringBuilder
		Dim stringParams As New StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters appends the identity parameter last. That order is what lets the last
		' "?" in the SELECT line up with it.
		Me.CreateParameters(cmd)

		' Produces one bracketed column name and one "?" for each non-identity parameter. For the
		' eight columns, the first list starts with "[Descr_clab],[TipoArq_clab]," and the second
		' is eight "?," entries.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			' Parameters are matched by name, so the identity column is left out of the column
			' list even though it is in cmd.Parameters.
			If p.Name <> Parameters.NumLocArqBancario_clab.Name Then
				stringCmd.Append("[")
				stringCmd.Append(p.Name.Replace("@", ""))
				stringCmd.Append("]")
				stringCmd.Append(",")

				stringParams.Append("?,")
			End If
		Next

		Dim scopeIdentityParameter As UAUADODB.Parameter = New UAUADODB.ParameterClass
		' The identity parameter becomes output-only, so its value after execution is the new key.
		cmd.Parameters.Item(Parameters.NumLocArqBancario_clab.Name).Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) trims the trailing comma from each list. The fourth format
		' argument is the literal "?", which binds positionally to the last parameter, the
		' identity.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
			" SELECT {3} = SCOPE_IDENTITY() " & _
			" ", New Object() {Me.QuerySource, stringCmd.ToString(0, stringCmd.Length - 1), stringParams.ToString(0, stringParams.Length - 1), "?"})

		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter set as the insert, with the identity last, and lets the base
	''' GetSQLUpdate build the statement text from it.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Binds only the key parameter and deletes by primary key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim stringCmd As StringBuilder = New StringBuilder

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumLocArqBancario_clab)
		' The text produced from the parameters is written first, and the DELETE is appended after
		' it with +=, so the declaration must come before the statement.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Appends every column parameter in a fixed order with the identity at the end. Both
	''' GetInsertCommand and GetUpdateCommand depend on this order, so a new column must go before
	''' the final line.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Descr_clab)
		cmd.Parameters.Append(Parameters.TipoArq_clab)
		cmd.Parameters.Append(Parameters.NomeArquivo_clab)
		cmd.Parameters.Append(Parameters.CaminhoRemessa_clab)
		cmd.Parameters.Append(Parameters.CaminhoRetorno_clab)
		cmd.Parameters.Append(Parameters.UsrCad_clab)
		cmd.Parameters.Append(Parameters.DataCad_clab)
		cmd.Parameters.Append(Parameters.UtilizarPadraoBanco_clab)
		' Must remain the last parameter, because the insert's trailing "?" binds to it by
		' position.
		cmd.Parameters.Append(Parameters.NumLocArqBancario_clab)
	End Sub

	''' <summary>
	''' The base uses these names to build key filters such as the one in LoadByPrimaryKey and
	''' GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"NumLocArqBancario_clab"}
	End Function

	''' <summary>
	''' The same column is both key and identity, which is why the insert leaves it out and reads it
	''' back through SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "NumLocArqBancario_clab"
	End Function
#End Region

#Region "Where Clause"
	''' <summary>
	''' Positions the cursor by index from the first row, using Rewind and then Index calls to
	''' MoveNext. For example, Index 3 lands on the fourth row after three moves. Index 0 or
	''' below stays on the first row. Index equal to or above RowCount moves RowCount - 1
	''' times, going to the last row. Cost grows with Index because every call starts over
	''' from Rewind.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		If (Index >= Me.RowCount) Then

			Me.Rewind()

			Dim i As Integer = 0

			' i runs from 0 to RowCount - 2. With RowCount 0 or 1 the body never runs and the
			' cursor stays where Rewind left it.
			While (i <= Me.RowCount - 2)
				Me.MoveNext()
				i = (i + 1)
			End While

			Return
		End If

		' Reached only when Index is below RowCount, so zero and negative values go to the first
		' row.
		If (Index <= 0) Then
			Me.Rewind()
			Return
		End If

		Me.Rewind()

		Dim i2 As Integer = 0

		' Makes exactly Index moves from the first row.
		While (i2 <= (Index - 1))
			Me.MoveNext()
			i2 = (i2 + 1)
		End While
	End Sub

#End Region

#Region "Fields Collection"
	''' <summary>
	''' Plain holder for the per-column Field slots used by the typed properties. It has no logic of
	''' its own.
	''' </summary>
	Private Class MyFields
		Private _NumLocArqBancario_clab As UAUADODB.Field
		Private _Descr_clab As UAUADODB.Field
		Private _TipoArq_clab As UAUADODB.Field
		Private _NomeArquivo_clab As UAUADODB.Field
		Private _CaminhoRemessa_clab As UAUADODB.Field
		Private _CaminhoRetorno_clab As UAUADODB.Field
		Private _UsrCad_clab As UAUADODB.Field
		Private _DataCad_clab As UAUADODB.Field
		Private _UtilizarPadraoBanco_clab As UAUADODB.Field

		Public Property NumLocArqBancario_clab() As UAUADODB.Field
			Get
				Return _NumLocArqBancario_clab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumLocArqBancario_clab = Value
			End Set
		End Property

		Public Property Descr_clab() As UAUADODB.Field
			Get
				Return _Descr_clab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Descr_clab = Value
			End Set
		End Property

		Public Property TipoArq_clab() As UAUADODB.Field
			Get
				Return _TipoArq_clab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoArq_clab = Value
			End Set
		End Property

		Public Property NomeArquivo_clab() As UAUADODB.Field
			Get
				Return _NomeArquivo_clab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NomeArquivo_clab = Value
			End Set
		End Property

		Public Property CaminhoRemessa_clab() As UAUADODB.Field
			Get
				Return _CaminhoRemessa_clab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CaminhoRemessa_clab = Value
			End Set
		End Property

		Public Property CaminhoRetorno_clab() As UAUADODB.Field
			Get
				Return _CaminhoRetorno_clab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CaminhoRetorno_clab = Value
			End Set
		End Property

		Public Property UsrCad_clab() As UAUADODB.Field
			Get
				Return _UsrCad_clab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCad_clab = Value
			End Set
		End Property

		Public Property DataCad_clab() As UAUADODB.Field
			Get
				Return _DataCad_clab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCad_clab = Value
			End Set
		End Property

		Public Property UtilizarPadraoBanco_clab() As UAUADODB.Field
			Get
				Return _UtilizarPadraoBanco_clab
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UtilizarPadraoBanco_clab = Value
			End Set
		End Property
	End Class
#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter from the query's joins and offers per-column join conditions that
	''' are created on first use or reused if already present.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is given the JoinParameter directly rather than this clause, so it finds
		''' conditions by looking in JoinConditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards to the JoinParameter to add a column from the joined table to the result.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears both the JoinParameter's condition dictionary and this clause's cached
		''' conditions. Clearing only one would leave the cache holding conditions the join no
		''' longer has.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumLocArqBancario_clab_J = Nothing
			Me._Descr_clab_J = Nothing
			Me._TipoArq_clab_J = Nothing
			Me._NomeArquivo_clab_J = Nothing
			Me._CaminhoRemessa_clab_J = Nothing
			Me._CaminhoRetorno_clab_J = Nothing
			Me._UsrCad_clab_J = Nothing
			Me._DataCad_clab_J = Nothing
			Me._UtilizarPadraoBanco_clab_J = Nothing
		End Sub

		''' <summary>
		''' Returns an existing condition when one is keyed by the same column text. Otherwise it
		''' creates one with the given operand and adds it, so calling twice with the same column
		''' never duplicates the condition.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = (WhereParameter.Operand.Equal)) As JoinCondition

			Dim jc As JoinCondition = Nothing
			' Without FromJoinClause the key is the bare column name. With one it is qualified by
			' that clause's alias, so "@Descr_clab" from alias B becomes "[B].[Descr_clab]".
			Dim WhereColumn As String = If(FromJoinClause Is Nothing, ColumnParameter.Name.Replace("@", ""), "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]")

			If Me._joinparameter.JoinConditions.ContainsKey(WhereColumn) Then
				jc = Me._joinparameter.JoinConditions(WhereColumn)
			Else
				jc = New JoinCondition(WhereColumn, ColumnParameter, Nothing, Operand)
				Me._joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function

		''' <summary>
		''' Cached in the clause. Because JoinsProxy builds a new JoinClause on each lookup, the
		''' tear-off's dictionary check is what keeps conditions unique across lookups.
		''' </summary>
		Public ReadOnly Property NumLocArqBancario_clab() As JoinCondition
			Get
				If _NumLocArqBancario_clab_J Is Nothing Then
					_NumLocArqBancario_clab_J = TearOff.NumLocArqBancario_clab
				End If
				Return _NumLocArqBancario_clab_J
			End Get
		End Property

		Public ReadOnly Property Descr_clab() As JoinCondition
			Get
				If _Descr_clab_J Is Nothing Then
					_Descr_clab_J = TearOff.Descr_clab
				End If
				Return _Descr_clab_J
			End Get
		End Property

		Public ReadOnly Property TipoArq_clab() As JoinCondition
			Get
				If _TipoArq_clab_J Is Nothing Then
					_TipoArq_clab_J = TearOff.TipoArq_clab
				End If
				Return _TipoArq_clab_J
			End Get
		End Property

		Public ReadOnly Property NomeArquivo_clab() As JoinCondition
			Get
				If _NomeArquivo_clab_J Is Nothing Then
					_NomeArquivo_clab_J = TearOff.NomeArquivo_clab
				End If
				Return _NomeArquivo_clab_J
			End Get
		End Property

		Public ReadOnly Property CaminhoRemessa_clab() As JoinCondition
			Get
				If _CaminhoRemessa_clab_J Is Nothing Then
					_CaminhoRemessa_clab_J = TearOff.CaminhoRemessa_clab
				End If
				Return _CaminhoRemessa_clab_J
			End Get
		End Property

		Public ReadOnly Property CaminhoRetorno_clab() As JoinCondition
			Get
				If _CaminhoRetorno_clab_J Is Nothing Then
					_CaminhoRetorno_clab_J = TearOff.CaminhoRetorno_clab
				End If
				Return _CaminhoRetorno_clab_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_clab() As JoinCondition
			Get
				If _UsrCad_clab_J Is Nothing Then
					_UsrCad_clab_J = TearOff.UsrCad_clab
				End If
				Return _UsrCad_clab_J
			End Get
		End Property

		Public ReadOnly Property DataCad_clab() As JoinCondition
			Get
				If _DataCad_clab_J Is Nothing Then
					_DataCad_clab_J = TearOff.DataCad_clab
				End If
				Return _DataCad_clab_J
			End Get
		End Property

		Public ReadOnly Property UtilizarPadraoBanco_clab() As JoinCondition
			Get
				If _UtilizarPadraoBanco_clab_J Is Nothing Then
					_UtilizarPadraoBanco_clab_J = TearOff.UtilizarPadraoBanco_clab
				End If
				Return _UtilizarPadraoBanco_clab_J
			End Get
		End Property

		''' <summary>
		''' Each property looks up its column name in JoinConditions and returns the condition
		''' found. Only when none exists does it create an Equal condition tagged with the
		''' LocalArquivoBancario table and add it.
		''' </summary>
		<ComVisibleAttribute(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property NumLocArqBancario_clab() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The lookup key is the unqualified column name, matching what
					' AddJoinCondition uses when no FromJoinClause is given.
					If Me._clause.JoinConditions.ContainsKey("NumLocArqBancario_clab") Then
						where = Me._clause.JoinConditions("NumLocArqBancario_clab")
					Else
						where = New JoinCondition(ColumnNames.NumLocArqBancario_clab, Parameters.NumLocArqBancario_clab, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArquivoBancario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_clab() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Descr_clab") Then
						where = Me._clause.JoinConditions("Descr_clab")
					Else
						where = New JoinCondition(ColumnNames.Descr_clab, Parameters.Descr_clab, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArquivoBancario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoArq_clab() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("TipoArq_clab") Then
						where = Me._clause.JoinConditions("TipoArq_clab")
					Else
						where = New JoinCondition(ColumnNames.TipoArq_clab, Parameters.TipoArq_clab, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArquivoBancario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeArquivo_clab() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("NomeArquivo_clab") Then
						where = Me._clause.JoinConditions("NomeArquivo_clab")
					Else
						where = New JoinCondition(ColumnNames.NomeArquivo_clab, Parameters.NomeArquivo_clab, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArquivoBancario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CaminhoRemessa_clab() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CaminhoRemessa_clab") Then
						where = Me._clause.JoinConditions("CaminhoRemessa_clab")
					Else
						where = New JoinCondition(ColumnNames.CaminhoRemessa_clab, Parameters.CaminhoRemessa_clab, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArquivoBancario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CaminhoRetorno_clab() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CaminhoRetorno_clab") Then
						where = Me._clause.JoinConditions("CaminhoRetorno_clab")
					Else
						where = New JoinCondition(ColumnNames.CaminhoRetorno_clab, Parameters.CaminhoRetorno_clab, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArquivoBancario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_clab() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("UsrCad_clab") Then
						where = Me._clause.JoinConditions("UsrCad_clab")
					Else
						where = New JoinCondition(ColumnNames.UsrCad_clab, Parameters.UsrCad_clab, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArquivoBancario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_clab() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DataCad_clab") Then
						where = Me._clause.JoinConditions("DataCad_clab")
					Else
						where = New JoinCondition(ColumnNames.DataCad_clab, Parameters.DataCad_clab, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArquivoBancario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarPadraoBanco_clab() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("UtilizarPadraoBanco_clab") Then
						where = Me._clause.JoinConditions("UtilizarPadraoBanco_clab")
					Else
						where = New JoinCondition(ColumnNames.UtilizarPadraoBanco_clab, Parameters.UtilizarPadraoBanco_clab, "", WhereParameter.Operand.Equal, False, Nothing, "LocalArquivoBancario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause As JoinParameter
		End Class

		Private _NumLocArqBancario_clab_J As JoinCondition = Nothing
		Private _Descr_clab_J As JoinCondition = Nothing
		Private _TipoArq_clab_J As JoinCondition = Nothing
		Private _NomeArquivo_clab_J As JoinCondition = Nothing
		Private _CaminhoRemessa_clab_J As JoinCondition = Nothing
		Private _CaminhoRetorno_clab_J As JoinCondition = Nothing
		Private _UsrCad_clab_J As JoinCondition = Nothing
		Private _DataCad_clab_J As JoinCondition = Nothing
		Private _UtilizarPadraoBanco_clab_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' A join list whose indexer wraps a named join in a JoinClause.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not in the list, so callers must check before using
		''' the result. Each hit wraps the stored JoinParameter in a new JoinClause.
		''' </summary>
		Public ReadOnly Default Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

#End Region

	''' <summary>
	''' Created once and registered with the Query through SetJoins on that first access, so joins
	''' added through it take part in the entity's queries.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy
				Query.SetJoins(Me._joins)
			End If

			Return Me._joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

#Region "Insert, Update, Delete, SelectByPrimaryKey"

	''' <summary>
	''' Validation entry point run by AddNew, Insert and Alter before any change. Exceptions are
	''' rethrown unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objLocalArquivoBancarioInfo As LocalArquivoBancarioInfo)

		Try
			Me.ValidaDadosNotNull(objLocalArquivoBancarioInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Has an empty body. Both Delete overloads call it before deleting, so any check placed here
	''' runs ahead of the delete.
	''' </summary>
	Private Sub ValidaDELETE(ByVal NumLocArqBancario_clab As Integer)

	End Sub

	''' <summary>
	''' Collects the name of each missing required value into one comma-terminated list and throws
	''' once. For example, a null Descr_clab and a null UsrCad_clab give "Descr_clab,UsrCad_clab,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objLocalArquivoBancarioInfo As LocalArquivoBancarioInfo)

		Dim Erro As String = ""
		Try

			If objLocalArquivoBancarioInfo.Descr_clab Is Nothing Then
				Erro = Erro + "Descr_clab,"
			End If
			If objLocalArquivoBancarioInfo.UsrCad_clab Is Nothing Then
				Erro = Erro + "UsrCad_clab,"
			End If
			' DataCad_clab is a value type, so it cannot be Nothing. It is reported as missing
			' when it equals the date converted from this literal.
			If objLocalArquivoBancarioInfo.DataCad_clab = CDate("#12:00:00 AM#") Then
				Erro = Erro + "DataCad_clab,"
			End If

			' Throws only after every check has run, so one exception names all missing fields.
			If Erro <> "" Then
				Throw New ExceptionValoresInvalidos("", Erro)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies an info object into the loaded rows. If a row with the same key is already loaded,
	''' that row is overwritten; otherwise a new row is added. Nothing is written to the database
	''' here.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objLocalArquivoBancarioInfo As LocalArquivoBancarioInfo)

		Try

			Me.ValidaDados(objLocalArquivoBancarioInfo)

			' FindByPrimaryKey runs only when rows are loaded. With no rows a new row is always
			' added.
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objLocalArquivoBancarioInfo)
				' EOF after the search means the key was not found. If it was found, the cursor
				' stays on that row and the assignments below overwrite it.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key column is not copied. A new row's NumLocArqBancario_clab stays as the base
			' AddNew left it.
			Me.Descr_clab = objLocalArquivoBancarioInfo.Descr_clab
			Me.TipoArq_clab = objLocalArquivoBancarioInfo.TipoArq_clab
			' The three optional columns are copied as NULL when NULL in the info object, instead
			' of reading the info's property.
			If objLocalArquivoBancarioInfo.IsColumnNull(objLocalArquivoBancarioInfo.ColumnNames().NomeArquivo_clab) Then
				Me.SetColumnNull(objLocalArquivoBancarioInfo.ColumnNames().NomeArquivo_clab)
			Else
				Me.NomeArquivo_clab = objLocalArquivoBancarioInfo.NomeArquivo_clab
			End If
			If objLocalArquivoBancarioInfo.IsColumnNull(objLocalArquivoBancarioInfo.ColumnNames().CaminhoRemessa_clab) Then
				Me.SetColumnNull(objLocalArquivoBancarioInfo.ColumnNames().CaminhoRemessa_clab)
			Else
				Me.CaminhoRemessa_clab = objLocalArquivoBancarioInfo.CaminhoRemessa_clab
			End If
			If objLocalArquivoBancarioInfo.IsColumnNull(objLocalArquivoBancarioInfo.ColumnNames().CaminhoRetorno_clab) Then
				Me.SetColumnNull(objLocalArquivoBancarioInfo.ColumnNames().CaminhoRetorno_clab)
			Else
				Me.CaminhoRetorno_clab = objLocalArquivoBancarioInfo.CaminhoRetorno_clab
			End If
			' UsrCad_clab, DataCad_clab and UtilizarPadraoBanco_clab are copied directly. The
			' first two have already passed ValidaDadosNotNull.
			Me.UsrCad_clab = objLocalArquivoBancarioInfo.UsrCad_clab
			Me.DataCad_clab = objLocalArquivoBancarioInfo.DataCad_clab
			Me.UtilizarPadraoBanco_clab = objLocalArquivoBancarioInfo.UtilizarPadraoBanco_clab

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Inserts a new row into the LocalArquivoBancario table.
	''' </summary>
	''' <param name="objLocalArquivoBancarioInfo">An Info Object.</param>
	''' <remarks></remarks>
	Public Function Insert(ByVal objLocalArquivoBancarioInfo As LocalArquivoBancarioInfo) As Integer

		Try
			' Invalid data throws before the base insert runs, so nothing is sent.
			Me.ValidaDados(objLocalArquivoBancarioInfo)

			' The result is read back from the info object after this call, so the base insert
			' must store the generated identity in it.
			MyBase.Insert(objLocalArquivoBancarioInfo)

			'Retorna o ID criado
			Return (objLocalArquivoBancarioInfo.NumLocArqBancario_clab)

		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Updates a row in the LocalArquivoBancario table.
	''' </summary>
	''' <param name="objLocalArquivoBancarioInfo">A LocalArquivoBancarioInfo Object.</param>
	''' <remarks></remarks>
	Public Sub Alter(ByVal objLocalArquivoBancarioInfo As LocalArquivoBancarioInfo)

		Try

			' Same validation as Insert. The base Alter does the update.
			Me.ValidaDados(objLocalArquivoBancarioInfo)

			MyBase.Alter(objLocalArquivoBancarioInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes  a row from the LocalArquivoBancario table.
	''' </summary>
	''' <param name="NumLocArqBancario_clab">Primary Key Field</param>
	''' <remarks></remarks>
	Public Sub Delete(ByVal NumLocArqBancario_clab As Integer)

		Try

			Me.ValidaDELETE(NumLocArqBancario_clab)
			' Builds an info object holding only the key and reuses the info overload, so both
			' paths share the same steps.
			Dim info As New LocalArquivoBancarioInfo
			info.NumLocArqBancario_clab = NumLocArqBancario_clab
			Me.Delete(info)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes a row from the LocalArquivoBancario table.
	''' </summary>
	''' <param name="objLocalArquivoBancarioInfo">Info Object. Usa a primary key para selecionar o registro a ser deletado</param>
	''' <remarks></remarks>
	Public Sub Delete(ByVal objLocalArquivoBancarioInfo As LocalArquivoBancarioInfo)

		Dim temp As New LocalArquivoBancario

		Try

			' Only the key of the info object is used, both here and for the local lookup below.
			Me.ValidaDELETE(objLocalArquivoBancarioInfo.NumLocArqBancario_clab)

			' Removes the row from the database first. The steps after it only keep the loaded
			' rows in step with the table.
			MyBase.Delete(objLocalArquivoBancarioInfo)

			' With no rows loaded there is nothing to clean up locally.
			If Me.RowCount <> 0 Then
				' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro puts them back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim info As New LocalArquivoBancarioInfo
				info.NumLocArqBancario_clab = objLocalArquivoBancarioInfo.NumLocArqBancario_clab
				' A new info object with only the key is used for the search, matching how
				' FindByPrimaryKey is called in AddNew.
				MyBase.FindByPrimaryKey(info)

				If Not Me.DefaultView.EOF Then
					' Deletes the matching loaded row and accepts that change for the current row
					' only, so the loaded set no longer shows it.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not the row was found, so the cursor always returns to where it
				' was before the search.
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Fields are copied only when there is a current row, that is, when neither EOF
	''' nor BOF is set. Otherwise an info object with no values copied is returned.
	''' </summary>
	Public Function GetInfoData() As LocalArquivoBancarioInfo

		Dim objLocalArquivoBancarioInfo As New LocalArquivoBancarioInfo

		' EOF and BOF are both checked because either one means the cursor is not on a row.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objLocalArquivoBancarioInfo.NumLocArqBancario_clab = Me.NumLocArqBancario_clab
			objLocalArquivoBancarioInfo.Descr_clab = Me.Descr_clab
			objLocalArquivoBancarioInfo.TipoArq_clab = Me.TipoArq_clab

			' Optional columns that are NULL are left unset in the info object instead of being
			' read through the typed properties.
			If Not Me.IsColumnNull("NomeArquivo_clab") Then
				objLocalArquivoBancarioInfo.NomeArquivo_clab = Me.NomeArquivo_clab
			End If
			If Not Me.IsColumnNull("CaminhoRemessa_clab") Then
				objLocalArquivoBancarioInfo.CaminhoRemessa_clab = Me.CaminhoRemessa_clab
			End If
			If Not Me.IsColumnNull("CaminhoRetorno_clab") Then
				objLocalArquivoBancarioInfo.CaminhoRetorno_clab = Me.CaminhoRetorno_clab
			End If
			objLocalArquivoBancarioInfo.UsrCad_clab = Me.UsrCad_clab
			objLocalArquivoBancarioInfo.DataCad_clab = Me.DataCad_clab
			objLocalArquivoBancarioInfo.UtilizarPadraoBanco_clab = Me.UtilizarPadraoBanco_clab
		End If

		Return objLocalArquivoBancarioInfo

	End Function
#End Region

End Class
