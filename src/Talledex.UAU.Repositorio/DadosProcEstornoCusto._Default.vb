' Maps the DadosProcEstornoCusto table onto an entity built on SqlClientEntity and UAUADODB types,
' with NumCont_dest as its only key and identity column. Typed properties and their string-form
' twins read and write the current row through the base GetField and Get/Set helpers, using one
' MyFields slot per column. The Where, Aggregate and Joins properties each create one helper per
' entity on first use, and these helpers record conditions in the entity's Query object. Insert,
' update and delete commands draw their parameters from the Parameters factories, and
' CreateParameters fixes the order that the positional placeholders depend on.
Imports System
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB

Partial Public MustInherit Class _DadosProcEstornoCusto
	Inherits SqlClientEntity

		''' <summary>
		''' One MyFields instance per entity. Each typed property passes its slot here to
		''' MyBase.GetField together with a column name, so the slot and the name in each pair must
		''' refer to the same column.
		''' </summary>
		Private fields As MyFields = New MyFields()

		#Region "Class tipado de funções Update, Insert, Select, Delete"
		
		Public Sub New() 
			' QuerySource names the table in every statement built below (LoadAll,
			' LoadByPrimaryKey, insert and delete). It is also passed when where parameters are
			' registered in Query.
			Me.QuerySource = "DadosProcEstornoCusto"
		End Sub

		''' <summary>
		''' Only forwards to the base. The AddNew overload that takes an info object validates first
		''' and may reuse a loaded row instead of adding one.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub
		
		Public Function LoadAll() As Boolean
	
			' No parameters are needed because the statement has no placeholders. The Boolean from
			' LoadFromSql is returned unchanged.
			Dim parameters As ListDictionary = Nothing
					
			Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parameters, CommandTypeEnum.adCmdText)
		End Function

		''' <summary>
		''' Loads the row whose identity key equals NumCont_dest. The text has three parts: a
		''' parameter-declaration prefix from CriaDeclaracaoParametros, then the SELECT, then the
		''' key predicate from GetWherePrimaryKey. The same dictionary supplies the value.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal NumCont_dest As Int32) As Boolean

			Dim parameters As ListDictionary = New ListDictionary()
			Dim wherePrimaryKey As String = ""
			
			' The dictionary maps a newly built @NumCont_dest parameter to the value. This single
			' entry is what both the declaration prefix and LoadFromSql receive.
			parameters.Add(_DadosProcEstornoCusto.Parameters.NumCont_dest, NumCont_dest)
			
			Dim parms As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)		
			' wherePrimaryKey is still empty here, so the text ends with "WHERE ". The predicate
			' is appended only in the LoadFromSql call, which gives the order declarations,
			' SELECT, predicate.
			parms = parms & "SELECT * FROM [" & Me.QuerySource + "] WHERE " + wherePrimaryKey
		
			wherePrimaryKey = MyBase.GetWherePrimaryKey()
			
			Return MyBase.LoadFromSql(parms + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
		End Function
		#End Region	
		
		#Region "ColumnNames"
		''' <summary>
		''' These constants are the column names the where, aggregate and join helpers pass to their
		''' parameters. The join tear-off also uses them as lookup keys, so each value must match
		''' its column name exactly.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class ColumnNames
		
			Public Const NumCont_dest As String = "NumCont_dest"
			Public Const Empresa_dest As String = "Empresa_dest"
			Public Const Obra_dest As String = "Obra_dest"
			Public Const CodForn_dest As String = "CodForn_dest"
			Public Const TipoDoc_dest As String = "TipoDoc_dest"
			Public Const IntExt_dest As String = "IntExt_dest"
			Public Const UsrCad_dest As String = "UsrCad_dest"
			Public Const DataCad_dest As String = "DataCad_dest"
			Public Const NumProc_dest As String = "NumProc_dest"
			Public Const DataProc_dest As String = "DataProc_dest"

		End Class
		''' <summary>
		''' Cached COM-facing instance, created on the first ColumnNamesCOM call and returned on
		''' every later one.
		''' </summary>
		Private np As DadosProcEstornoCustoColumnNames
		''' <summary>
		''' Gives COM callers the same names as ColumnNames through instance properties, while
		''' ColumnNames itself is marked not COM-visible.
		''' </summary>
		Public Function ColumnNamesCOM() As DadosProcEstornoCustoColumnNames
			If np Is Nothing Then
				np = New DadosProcEstornoCustoColumnNames()
			End If
			Return np
		End Function
		''' <summary>
		''' Each property returns the literal column name that mirrors the matching ColumnNames
		''' constant. The two lists must be changed together when a column is renamed or added.
		''' </summary>
		<Microsoft.VisualBasic.ComClass> Public Class DadosProcEstornoCustoColumnNames
			Public ReadOnly Property NumCont_dest() As String
				Get
					Return "NumCont_dest"
				End Get
			End Property
			Public ReadOnly Property Empresa_dest() As String
				Get
					Return "Empresa_dest"
				End Get
			End Property
			Public ReadOnly Property Obra_dest() As String
				Get
					Return "Obra_dest"
				End Get
			End Property
			Public ReadOnly Property CodForn_dest() As String
				Get
					Return "CodForn_dest"
				End Get
			End Property
			Public ReadOnly Property TipoDoc_dest() As String
				Get
					Return "TipoDoc_dest"
				End Get
			End Property
			Public ReadOnly Property IntExt_dest() As String
				Get
					Return "IntExt_dest"
				End Get
			End Property
			Public ReadOnly Property UsrCad_dest() As String
				Get
					Return "UsrCad_dest"
				End Get
			End Property
			Public ReadOnly Property DataCad_dest() As String
				Get
					Return "DataCad_dest"
				End Get
			End Property
			Public ReadOnly Property NumProc_dest() As String
				Get
					Return "NumProc_dest"
				End Get
			End Property
			Public ReadOnly Property DataProc_dest() As String
				Get
					Return "DataProc_dest"
				End Get
			End Property
		End Class

		#End Region	

		#Region "Parameters"
		''' <summary>
		''' Parameter factories. Every read calls CriaADODBAParameter again instead of caching a
		''' shared object, and callers such as GetInsertCommand and the join code read only the Name
		''' from some of them.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class Parameters

			''' <summary>
			''' Each name is "@" plus the exact column name. GetInsertCommand and
			''' JoinClause.AddJoinCondition strip the "@" to recover the column, so a name that
			''' differs from its column would produce the wrong SQL text or join key.
			''' </summary>
			Public Shared ReadOnly Property NumCont_dest As UAUADODB.Parameter
				Get
					' Size 0 is passed for the fixed-width types (Int, SmallInt, TinyInt,
					' DateTime). Only the VarChar columns carry a length.
					Return UAUADODBUtil.CriaADODBAParameter("@NumCont_dest", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Empresa_dest As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dest", SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Obra_dest As UAUADODB.Parameter
				Get
					' The size argument is the declared VarChar length: 5 here, 1 for IntExt_dest
					' and 8 for UsrCad_dest.
					Return UAUADODBUtil.CriaADODBAParameter("@Obra_dest", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property CodForn_dest As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodForn_dest", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property TipoDoc_dest As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoDoc_dest", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property IntExt_dest As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@IntExt_dest", SqlDbType.VarChar, 1)
				End Get
			End Property

			Public Shared ReadOnly Property UsrCad_dest As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_dest", SqlDbType.VarChar, 8)
				End Get
			End Property

			Public Shared ReadOnly Property DataCad_dest As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataCad_dest", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumProc_dest As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumProc_dest", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property DataProc_dest As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataProc_dest", SqlDbType.DateTime, 0)
				End Get
			End Property

		End Class
		#End Region

		#Region "Fields"
		''' <summary>
		''' Private holder of one UAUADODB.Field slot per column, so only the typed properties below
		''' reach it, and only through GetField.
		''' </summary>
		Private Class MyFields

			Private _NumCont_dest As UAUADODB.Field
			Private _Empresa_dest As UAUADODB.Field
			Private _Obra_dest As UAUADODB.Field
			Private _CodForn_dest As UAUADODB.Field
			Private _TipoDoc_dest As UAUADODB.Field
			Private _IntExt_dest As UAUADODB.Field
			Private _UsrCad_dest As UAUADODB.Field
			Private _DataCad_dest As UAUADODB.Field
			Private _NumProc_dest As UAUADODB.Field
			Private _DataProc_dest As UAUADODB.Field

			Public Property NumCont_dest As UAUADODB.Field
				Get
					Return _NumCont_dest
				End Get
				Set
					_NumCont_dest = value
				End Set
			End Property

			Public Property Empresa_dest As UAUADODB.Field
				Get
					Return _Empresa_dest
				End Get
				Set
					_Empresa_dest = value
				End Set
			End Property

			Public Property Obra_dest As UAUADODB.Field
				Get
					Return _Obra_dest
				End Get
				Set
					_Obra_dest = value
				End Set
			End Property

			Public Property CodForn_dest As UAUADODB.Field
				Get
					Return _CodForn_dest
				End Get
				Set
					_CodForn_dest = value
				End Set
			End Property

			Public Property TipoDoc_dest As UAUADODB.Field
				Get
					Return _TipoDoc_dest
				End Get
				Set
					_TipoDoc_dest = value
				End Set
			End Property

			Public Property IntExt_dest As UAUADODB.Field
				Get
					Return _IntExt_dest
				End Get
				Set
					_IntExt_dest = value
				End Set
			End Property

			Public Property UsrCad_dest As UAUADODB.Field
				Get
					Return _UsrCad_dest
				End Get
				Set
					_UsrCad_dest = value
				End Set
			End Property

			Public Property DataCad_dest As UAUADODB.Field
				Get
					Return _DataCad_dest
				End Get
				Set
					_DataCad_dest = value
				End Set
			End Property

			Public Property NumProc_dest As UAUADODB.Field
				Get
					Return _NumProc_dest
				End Get
				Set
					_NumProc_dest = value
				End Set
			End Property

			Public Property DataProc_dest As UAUADODB.Field
				Get
					Return _DataProc_dest
				End Get
				Set
					_DataProc_dest = value
				End Set
			End Property

		End Class
		#End Region
		
		#Region "Properties" 
			''' <summary>
			''' Typed row accessors. Each get and set goes through GetField with the column's
			''' MyFields slot and name, then the base helper for the .NET type: Int32 for int, Int16
			''' for smallint, Byte for tinyint, DateTime and String for the rest.
			''' </summary>
			Public Overridable Property NumCont_dest As Int32
				Get
					Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCont_dest, "NumCont_dest"))
				End Get
				Set
					MyBase.SetInteger(MyBase.GetField(Me.fields.NumCont_dest, "NumCont_dest"), value)
				End Set
			End Property

			Public Overridable Property Empresa_dest As Int16
				Get
					Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_dest, "Empresa_dest"))
				End Get
				Set
					MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_dest, "Empresa_dest"), value)
				End Set
			End Property

			Public Overridable Property Obra_dest As String
				Get
					Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_dest, "Obra_dest"))
				End Get
				Set
					MyBase.SetString(MyBase.GetField(Me.fields.Obra_dest, "Obra_dest"), value)
				End Set
			End Property

			Public Overridable Property CodForn_dest As Int32
				Get
					Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodForn_dest, "CodForn_dest"))
				End Get
				Set
					MyBase.SetInteger(MyBase.GetField(Me.fields.CodForn_dest, "CodForn_dest"), value)
				End Set
			End Property

			''' <summary>
			''' Byte matches the TinyInt parameter, so this property can only hold values from 0 to
			''' 255.
			''' </summary>
			Public Overridable Property TipoDoc_dest As Byte
				Get
					Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoDoc_dest, "TipoDoc_dest"))
				End Get
				Set
					MyBase.SetByte(MyBase.GetField(Me.fields.TipoDoc_dest, "TipoDoc_dest"), value)
				End Set
			End Property

			Public Overridable Property IntExt_dest As String
				Get
					Return MyBase.GetString(MyBase.GetField(Me.fields.IntExt_dest, "IntExt_dest"))
				End Get
				Set
					MyBase.SetString(MyBase.GetField(Me.fields.IntExt_dest, "IntExt_dest"), value)
				End Set
			End Property

			Public Overridable Property UsrCad_dest As String
				Get
					Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_dest, "UsrCad_dest"))
				End Get
				Set
					MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_dest, "UsrCad_dest"), value)
				End Set
			End Property

			''' <summary>
			''' Reading a null date through this property goes straight to GetDateTime; only
			''' s_DataCad_dest checks IsColumnNull first.
			''' </summary>
			Public Overridable Property DataCad_dest As DateTime
				Get
					Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_dest, "DataCad_dest"))
				End Get
				Set
					MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_dest, "DataCad_dest"), value)
				End Set
			End Property

			Public Overridable Property NumProc_dest As Int32
				Get
					Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_dest, "NumProc_dest"))
				End Get
				Set
					MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_dest, "NumProc_dest"), value)
				End Set
			End Property

			Public Overridable Property DataProc_dest As DateTime
				Get
					Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataProc_dest, "DataProc_dest"))
				End Get
				Set
					MyBase.SetDateTime(MyBase.GetField(Me.fields.DataProc_dest, "DataProc_dest"), value)
				End Set
			End Property


		#End Region  
		
		#Region "String Properties" 

			''' <summary>
			''' String forms. A null column reads as String.Empty. Other text is converted by the
			''' base SetXAsString helper and written back through the typed property, so it follows
			''' the same GetField path.
			''' </summary>
			Public Overridable Property s_NumCont_dest As String
				Get
					' IsColumnNull is checked before conversion, so a null column yields
					' String.Empty and never reaches GetIntegerAsString.
					If Me.IsColumnNull("NumCont_dest") Then
						Return String.Empty
					Else
						Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCont_dest, "NumCont_dest"))
					End If
				End Get
				Set
					' VB's string = operator treats Nothing as equal to String.Empty, so assigning
					' Nothing also marks the column null.
					If value = String.Empty Then
						Me.SetColumnNull("NumCont_dest")
					Else
						Me.NumCont_dest = MyBase.SetIntegerAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_Empresa_dest As String
				Get
					If Me.IsColumnNull("Empresa_dest") Then
						Return String.Empty
					Else
						Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_dest, "Empresa_dest"))
					End If
				End Get
				Set
					If value = String.Empty Then
						Me.SetColumnNull("Empresa_dest")
					Else
						Me.Empresa_dest = MyBase.SetShortAsString(value)
					End If
				End Set
			End Property

			''' <summary>
			''' Through this property an empty string becomes null. Only the typed Obra_dest
			''' property passes an empty string on to SetString.
			''' </summary>
			Public Overridable Property s_Obra_dest As String
				Get
					If Me.IsColumnNull("Obra_dest") Then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_dest, "Obra_dest"))
					End If
				End Get
				Set
					If value = String.Empty Then
						Me.SetColumnNull("Obra_dest")
					Else
						Me.Obra_dest = MyBase.SetStringAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_CodForn_dest As String
				Get
					If Me.IsColumnNull("CodForn_dest") Then
						Return String.Empty
					Else
						Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodForn_dest, "CodForn_dest"))
					End If
				End Get
				Set
					If value = String.Empty Then
						Me.SetColumnNull("CodForn_dest")
					Else
						Me.CodForn_dest = MyBase.SetIntegerAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_TipoDoc_dest As String
				Get
					If Me.IsColumnNull("TipoDoc_dest") Then
						Return String.Empty
					Else
						Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoDoc_dest, "TipoDoc_dest"))
					End If
				End Get
				Set
					If value = String.Empty Then
						Me.SetColumnNull("TipoDoc_dest")
					Else
						Me.TipoDoc_dest = MyBase.SetByteAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_IntExt_dest As String
				Get
					If Me.IsColumnNull("IntExt_dest") Then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.IntExt_dest, "IntExt_dest"))
					End If
				End Get
				Set
					If value = String.Empty Then
						Me.SetColumnNull("IntExt_dest")
					Else
						Me.IntExt_dest = MyBase.SetStringAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_UsrCad_dest As String
				Get
					If Me.IsColumnNull("UsrCad_dest") Then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_dest, "UsrCad_dest"))
					End If
				End Get
				Set
					If value = String.Empty Then
						Me.SetColumnNull("UsrCad_dest")
					Else
						Me.UsrCad_dest = MyBase.SetStringAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_DataCad_dest As String
				Get
					If Me.IsColumnNull("DataCad_dest") Then
						Return String.Empty
					Else
						Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_dest, "DataCad_dest"))
					End If
				End Get
				Set
					If value = String.Empty Then
						Me.SetColumnNull("DataCad_dest")
					Else
						Me.DataCad_dest = MyBase.SetDateTimeAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_NumProc_dest As String
				Get
					If Me.IsColumnNull("NumProc_dest") Then
						Return String.Empty
					Else
						Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc_dest, "NumProc_dest"))
					End If
				End Get
				Set
					If value = String.Empty Then
						Me.SetColumnNull("NumProc_dest")
					Else
						Me.NumProc_dest = MyBase.SetIntegerAsString(value)
					End If
				End Set
			End Property

			Public Overridable Property s_DataProc_dest As String
				Get
					If Me.IsColumnNull("DataProc_dest") Then
						Return String.Empty
					Else
						Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataProc_dest, "DataProc_dest"))
					End If
				End Get
				Set
					If value = String.Empty Then
						Me.SetColumnNull("DataProc_dest")
					Else
						Me.DataProc_dest = MyBase.SetDateTimeAsString(value)
					End If
				End Set
			End Property


		#End Region  		
		
		#Region "Where Clause"
		''' <summary>
		''' Where builder with two ways in. Its own per-column properties cache the first
		''' WhereParameter, so repeated reads such as Where.Obra_dest return one condition.
		''' TearOff's properties add a new equality condition on every read, which lets one column
		''' carry several conditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class WhereClause
		
		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffWhereParameter
		
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumCont_dest() As WhereParameter
				Get
					' Each read builds an Equal condition for the column, registers it in the
					' entity's Query under QuerySource and returns it. Reading the property twice
					' registers two conditions.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCont_dest, Parameters.NumCont_dest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_dest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dest, Parameters.Empresa_dest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_dest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_dest, Parameters.Obra_dest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_dest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_dest, Parameters.CodForn_dest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoDoc_dest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDoc_dest, Parameters.TipoDoc_dest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExt_dest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExt_dest, Parameters.IntExt_dest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_dest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_dest, Parameters.UsrCad_dest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_dest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_dest, Parameters.DataCad_dest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_dest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_dest, Parameters.NumProc_dest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataProc_dest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataProc_dest, Parameters.DataProc_dest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read fetches the condition from TearOff, which registers it, and caches it.
		''' Later reads return the cached object until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property NumCont_dest() As WhereParameter 
			Get
				If _NumCont_dest_W Is Nothing Then
					_NumCont_dest_W = TearOff.NumCont_dest
				End If
				Return _NumCont_dest_W
			End Get
		End Property

		Public ReadOnly Property Empresa_dest() As WhereParameter 
			Get
				If _Empresa_dest_W Is Nothing Then
					_Empresa_dest_W = TearOff.Empresa_dest
				End If
				Return _Empresa_dest_W
			End Get
		End Property

		Public ReadOnly Property Obra_dest() As WhereParameter 
			Get
				If _Obra_dest_W Is Nothing Then
					_Obra_dest_W = TearOff.Obra_dest
				End If
				Return _Obra_dest_W
			End Get
		End Property

		Public ReadOnly Property CodForn_dest() As WhereParameter 
			Get
				If _CodForn_dest_W Is Nothing Then
					_CodForn_dest_W = TearOff.CodForn_dest
				End If
				Return _CodForn_dest_W
			End Get
		End Property

		Public ReadOnly Property TipoDoc_dest() As WhereParameter 
			Get
				If _TipoDoc_dest_W Is Nothing Then
					_TipoDoc_dest_W = TearOff.TipoDoc_dest
				End If
				Return _TipoDoc_dest_W
			End Get
		End Property

		Public ReadOnly Property IntExt_dest() As WhereParameter 
			Get
				If _IntExt_dest_W Is Nothing Then
					_IntExt_dest_W = TearOff.IntExt_dest
				End If
				Return _IntExt_dest_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_dest() As WhereParameter 
			Get
				If _UsrCad_dest_W Is Nothing Then
					_UsrCad_dest_W = TearOff.UsrCad_dest
				End If
				Return _UsrCad_dest_W
			End Get
		End Property

		Public ReadOnly Property DataCad_dest() As WhereParameter 
			Get
				If _DataCad_dest_W Is Nothing Then
					_DataCad_dest_W = TearOff.DataCad_dest
				End If
				Return _DataCad_dest_W
			End Get
		End Property

		Public ReadOnly Property NumProc_dest() As WhereParameter 
			Get
				If _NumProc_dest_W Is Nothing Then
					_NumProc_dest_W = TearOff.NumProc_dest
				End If
				Return _NumProc_dest_W
			End Get
		End Property

		Public ReadOnly Property DataProc_dest() As WhereParameter 
			Get
				If _DataProc_dest_W Is Nothing Then
					_DataProc_dest_W = TearOff.DataProc_dest
				End If
				Return _DataProc_dest_W
			End Get
		End Property


			''' <summary>
			''' Caches for the per-column properties above. Nothing means no condition has been
			''' created through them since the last reset.
			''' </summary>
			Private _NumCont_dest_W As WhereParameter = Nothing
			Private _Empresa_dest_W As WhereParameter = Nothing
			Private _Obra_dest_W As WhereParameter = Nothing
			Private _CodForn_dest_W As WhereParameter = Nothing
			Private _TipoDoc_dest_W As WhereParameter = Nothing
			Private _IntExt_dest_W As WhereParameter = Nothing
			Private _UsrCad_dest_W As WhereParameter = Nothing
			Private _DataCad_dest_W As WhereParameter = Nothing
			Private _NumProc_dest_W As WhereParameter = Nothing
			Private _DataProc_dest_W As WhereParameter = Nothing

			''' <summary>
			''' Clears the caches and then flushes every where parameter from Query, including those
			''' added straight through TearOff. Clearing only the caches would leave the old
			''' conditions in Query while the properties built new ones.
			''' </summary>
			Public Sub WhereClauseReset()

			_NumCont_dest_W = Nothing
			_Empresa_dest_W = Nothing
			_Obra_dest_W = Nothing
			_CodForn_dest_W = Nothing
			_TipoDoc_dest_W = Nothing
			_IntExt_dest_W = Nothing
			_UsrCad_dest_W = Nothing
			_DataCad_dest_W = Nothing
			_NumProc_dest_W = Nothing
			_DataProc_dest_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
		
			''' <summary>
			''' Holds the entity whose Query receives the conditions. The entity's Where property
			''' creates the clause with itself as the argument.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Created on first access, so each clause has one tear-off, and that tear-off refers back
		''' to this clause.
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
		
		Private _whereClause As WhereClause = Nothing
		''' <summary>
		''' One WhereClause per entity, created on first access and then reused, so its caches last
		''' until WhereClauseReset.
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
		''' Aggregate builder with the same shape as WhereClause. Per-column properties cache one
		''' AggregateParameter, TearOff adds a new one to Query on each read, and
		''' AggregateClauseReset clears both the caches and Query's aggregate list. Unlike where
		''' parameters, these are registered without QuerySource.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class AggregateClause

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property NumCont_dest() As AggregateParameter
			Get
				' Built from the column name and the parameter factory only, with no operand.
				' AddAggregateParameter takes just this parameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCont_dest, Parameters.NumCont_dest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_dest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dest, Parameters.Empresa_dest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_dest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_dest, Parameters.Obra_dest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodForn_dest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_dest, Parameters.CodForn_dest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoDoc_dest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoDoc_dest, Parameters.TipoDoc_dest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IntExt_dest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExt_dest, Parameters.IntExt_dest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_dest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_dest, Parameters.UsrCad_dest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_dest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_dest, Parameters.DataCad_dest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_dest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_dest, Parameters.NumProc_dest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataProc_dest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataProc_dest, Parameters.DataProc_dest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers the parameter through TearOff and caches it. Later reads return
		''' the same object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property NumCont_dest() As AggregateParameter 
			Get
				If _NumCont_dest_W Is Nothing Then
					_NumCont_dest_W = TearOff.NumCont_dest
				End If
				Return _NumCont_dest_W
			End Get
		End Property

		Public ReadOnly Property Empresa_dest() As AggregateParameter 
			Get
				If _Empresa_dest_W Is Nothing Then
					_Empresa_dest_W = TearOff.Empresa_dest
				End If
				Return _Empresa_dest_W
			End Get
		End Property

		Public ReadOnly Property Obra_dest() As AggregateParameter 
			Get
				If _Obra_dest_W Is Nothing Then
					_Obra_dest_W = TearOff.Obra_dest
				End If
				Return _Obra_dest_W
			End Get
		End Property

		Public ReadOnly Property CodForn_dest() As AggregateParameter 
			Get
				If _CodForn_dest_W Is Nothing Then
					_CodForn_dest_W = TearOff.CodForn_dest
				End If
				Return _CodForn_dest_W
			End Get
		End Property

		Public ReadOnly Property TipoDoc_dest() As AggregateParameter 
			Get
				If _TipoDoc_dest_W Is Nothing Then
					_TipoDoc_dest_W = TearOff.TipoDoc_dest
				End If
				Return _TipoDoc_dest_W
			End Get
		End Property

		Public ReadOnly Property IntExt_dest() As AggregateParameter 
			Get
				If _IntExt_dest_W Is Nothing Then
					_IntExt_dest_W = TearOff.IntExt_dest
				End If
				Return _IntExt_dest_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_dest() As AggregateParameter 
			Get
				If _UsrCad_dest_W Is Nothing Then
					_UsrCad_dest_W = TearOff.UsrCad_dest
				End If
				Return _UsrCad_dest_W
			End Get
		End Property

		Public ReadOnly Property DataCad_dest() As AggregateParameter 
			Get
				If _DataCad_dest_W Is Nothing Then
					_DataCad_dest_W = TearOff.DataCad_dest
				End If
				Return _DataCad_dest_W
			End Get
		End Property

		Public ReadOnly Property NumProc_dest() As AggregateParameter 
			Get
				If _NumProc_dest_W Is Nothing Then
					_NumProc_dest_W = TearOff.NumProc_dest
				End If
				Return _NumProc_dest_W
			End Get
		End Property

		Public ReadOnly Property DataProc_dest() As AggregateParameter 
			Get
				If _DataProc_dest_W Is Nothing Then
					_DataProc_dest_W = TearOff.DataProc_dest
				End If
				Return _DataProc_dest_W
			End Get
		End Property


			Private _NumCont_dest_W As AggregateParameter = Nothing
			Private _Empresa_dest_W As AggregateParameter = Nothing
			Private _Obra_dest_W As AggregateParameter = Nothing
			Private _CodForn_dest_W As AggregateParameter = Nothing
			Private _TipoDoc_dest_W As AggregateParameter = Nothing
			Private _IntExt_dest_W As AggregateParameter = Nothing
			Private _UsrCad_dest_W As AggregateParameter = Nothing
			Private _DataCad_dest_W As AggregateParameter = Nothing
			Private _NumProc_dest_W As AggregateParameter = Nothing
			Private _DataProc_dest_W As AggregateParameter = Nothing

			''' <summary>
			''' Same order as WhereClauseReset: the caches are cleared first, then
			''' FlushAggregateParameters runs on the entity's Query.
			''' </summary>
			Public Sub AggregateClauseReset()

		_NumCont_dest_W = Nothing
		_Empresa_dest_W = Nothing
		_Obra_dest_W = Nothing
		_CodForn_dest_W = Nothing
		_TipoDoc_dest_W = Nothing
		_IntExt_dest_W = Nothing
		_UsrCad_dest_W = Nothing
		_DataCad_dest_W = Nothing
		_NumProc_dest_W = Nothing
		_DataProc_dest_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
		
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Created on first access. The tear-off keeps this clause, and through it the entity, to
		''' reach Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		End Class
		
		Private _aggregateClause As AggregateClause = Nothing
		''' <summary>
		''' One AggregateClause per entity, created on first access like Where.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If

				Return _aggregateClause
			End Get
		End Property
		
		''' <summary>
		''' Builds INSERT ... VALUES (?, ...) followed by SELECT ? = SCOPE_IDENTITY(). Of the ten
		''' parameters from CreateParameters, nine non-key names become nine bracketed columns and
		''' nine placeholders. NumCont_dest is left out of the column list because it is the
		''' identity column, and it binds to the tenth, final placeholder.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
			Dim cmd As Command = new Command()
			Dim sqlInsert As StringBuilder = new StringBuilder()
			Dim sqlValues As StringBuilder = new StringBuilder()

			cmd.CommandType = CommandTypeEnum.adCmdText
			
			' The order matters: ADO binds "?" placeholders by position, and CreateParameters
			' appends NumCont_dest last so that it lines up with the placeholder after
			' SCOPE_IDENTITY.
			CreateParameters(cmd)
			
			For Each param As Parameter In cmd.Parameters
				' The comparison is by name only, so a freshly built factory parameter is enough
				' here. The name without its "@" is the column, for example @Obra_dest becomes
				' [Obra_dest].
				If (param.Name <> _DadosProcEstornoCusto.Parameters.NumCont_dest.Name) Then
					sqlInsert.Append("[")
					sqlInsert.Append(param.Name.Replace("@", ""))
					sqlInsert.Append("],")

					sqlValues.Append("?,")
				End If
			Next

			Dim param2 As Parameter = New Parameter
			param2 = cmd.Parameters(_DadosProcEstornoCusto.Parameters.NumCont_dest.Name)
			' Marked as output so that the value the trailing SELECT assigns from SCOPE_IDENTITY
			' can be read from this parameter after execution.
			param2.Direction = ParameterDirectionEnum.adParamOutput
			' ToString(0, Length - 1) drops the trailing comma from each list; for example,
			' "...,[DataProc_dest]," loses its last character. Neither list is ever empty, because
			' nine non-key parameters are always appended.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
							" SELECT {3} = SCOPE_IDENTITY() "	& _
							" ", _
				Me.QuerySource, _
				sqlInsert.ToString(0, sqlInsert.Length - 1), _
				sqlValues.ToString(0, sqlValues.Length - 1), _
				"?")			
			
			Return cmd
		End Function

		''' <summary>
		''' Uses the same parameter set as insert, key included. The statement text comes from the
		''' base GetSQLUpdate, which receives the collection in CreateParameters order.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command

			Dim cmd As Command = New Command()
			cmd.CommandType = CommandTypeEnum.adCmdText
			
			CreateParameters(cmd)
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
			Return cmd	
		End Function

		''' <summary>
		''' Uses only the key parameter. The text is the declarations from CriaDeclaracaoParametros
		''' followed by DELETE ... WHERE with the predicate from GetWherePrimaryKey, the same
		''' pattern as LoadByPrimaryKey.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command
			Dim sql As StringBuilder = New StringBuilder()
			
			Dim cmd As Command = New Command()
			cmd.CommandType = CommandTypeEnum.adCmdText

			cmd.Parameters.Append(_DadosProcEstornoCusto.Parameters.NumCont_dest)
			
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

			Return cmd
		End Function
		
		''' <summary>
		''' Fixes the parameter order for insert and update: the nine data columns in declaration
		''' order, then NumCont_dest last. GetInsertCommand depends on the key coming last, so a new
		''' column must be appended before NumCont_dest.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As Command)
			cmd.Parameters.Append(_DadosProcEstornoCusto.Parameters.Empresa_dest)
			cmd.Parameters.Append(_DadosProcEstornoCusto.Parameters.Obra_dest)
			cmd.Parameters.Append(_DadosProcEstornoCusto.Parameters.CodForn_dest)
			cmd.Parameters.Append(_DadosProcEstornoCusto.Parameters.TipoDoc_dest)
			cmd.Parameters.Append(_DadosProcEstornoCusto.Parameters.IntExt_dest)
			cmd.Parameters.Append(_DadosProcEstornoCusto.Parameters.UsrCad_dest)
			cmd.Parameters.Append(_DadosProcEstornoCusto.Parameters.DataCad_dest)
			cmd.Parameters.Append(_DadosProcEstornoCusto.Parameters.NumProc_dest)
			cmd.Parameters.Append(_DadosProcEstornoCusto.Parameters.DataProc_dest)
			cmd.Parameters.Append(_DadosProcEstornoCusto.Parameters.NumCont_dest)
		End Sub
		
		Protected Overrides Function GetPrimaryKeyFields() As String()
			' NumCont_dest is both the only primary-key column and the identity column. This is
			' why insert omits it from the column list and reads it back through SCOPE_IDENTITY.
			Return New String() {"NumCont_dest"}
		End Function

 		Protected Overrides Function GetIdentityField() As String
			Return "NumCont_dest" 
		End Function

		''' <summary>
		''' Moves to zero-based row Index by rewinding and stepping forward. With 10 rows, Index 3
		''' takes the last branch and calls MoveNext three times, landing on the fourth row.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
		   Dim i As Integer
	   
		   ' An index at or past RowCount steps RowCount - 1 times, which leaves the cursor on
		   ' the last row.
		   If (Index >= Me.RowCount) Then
			  Rewind()
	
			  For i = 0 To RowCount-2
				 MoveNext()
			  Next
		   ElseIf (Index <= 0) Then
			  ' A zero or negative index only rewinds.
			  Rewind()
		   Else
			  Rewind()
			  ' The loop runs Index times (0 to Index - 1); for example, Index 1 moves once, to
			  ' the second row.
			  For i = 0 to Index-1
				 MoveNext()
			  Next
		   End If
		End Sub
		
		''' <summary>
		''' Created on first access and handed to Query.SetJoins once. Every later access works on
		''' that same proxy.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If Me._joins Is Nothing Then
					Me._joins = New JoinsProxy()
					Query.SetJoins( me._joins )
				End If			

				Return Me._joins
			End Get
		End Property

		''' <summary>
		''' Per-alias view over a JoinParameter. Its per-column properties return join conditions on
		''' this table's columns, and AddJoinCondition links a column to one in another joined
		''' alias.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class JoinClause
		
		#Region "JoinParameter TearOff's"

		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffJoinParameter
			
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
	Public ReadOnly Property NumCont_dest() As JoinCondition
		Get
			' Returns the condition already stored under the column name, so repeated reads do not
			' add duplicates, unlike the where tear-off. Otherwise it builds an Equal condition
			' tagged with the table name and adds it to the JoinParameter.
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCont_dest) Then
				Return Me._clause.JoinConditions(ColumnNames.NumCont_dest)
			Else
				Dim where As JoinCondition = New JoinCondition(ColumnNames.NumCont_dest, Parameters.NumCont_dest, "", WhereParameter.Operand.Equal, False, Nothing, _
				"DadosProcEstornoCusto")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property Empresa_dest() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_dest) Then
				Return Me._clause.JoinConditions(ColumnNames.Empresa_dest)
			Else
				Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_dest, Parameters.Empresa_dest, "", WhereParameter.Operand.Equal, False, Nothing, _
				"DadosProcEstornoCusto")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property Obra_dest() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_dest) Then
				Return Me._clause.JoinConditions(ColumnNames.Obra_dest)
			Else
				Dim where As JoinCondition = New JoinCondition(ColumnNames.Obra_dest, Parameters.Obra_dest, "", WhereParameter.Operand.Equal, False, Nothing, _
				"DadosProcEstornoCusto")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property CodForn_dest() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodForn_dest) Then
				Return Me._clause.JoinConditions(ColumnNames.CodForn_dest)
			Else
				Dim where As JoinCondition = New JoinCondition(ColumnNames.CodForn_dest, Parameters.CodForn_dest, "", WhereParameter.Operand.Equal, False, Nothing, _
				"DadosProcEstornoCusto")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property TipoDoc_dest() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoDoc_dest) Then
				Return Me._clause.JoinConditions(ColumnNames.TipoDoc_dest)
			Else
				Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoDoc_dest, Parameters.TipoDoc_dest, "", WhereParameter.Operand.Equal, False, Nothing, _
				"DadosProcEstornoCusto")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property IntExt_dest() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.IntExt_dest) Then
				Return Me._clause.JoinConditions(ColumnNames.IntExt_dest)
			Else
				Dim where As JoinCondition = New JoinCondition(ColumnNames.IntExt_dest, Parameters.IntExt_dest, "", WhereParameter.Operand.Equal, False, Nothing, _
				"DadosProcEstornoCusto")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property UsrCad_dest() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_dest) Then
				Return Me._clause.JoinConditions(ColumnNames.UsrCad_dest)
			Else
				Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_dest, Parameters.UsrCad_dest, "", WhereParameter.Operand.Equal, False, Nothing, _
				"DadosProcEstornoCusto")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property DataCad_dest() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_dest) Then
				Return Me._clause.JoinConditions(ColumnNames.DataCad_dest)
			Else
				Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_dest, Parameters.DataCad_dest, "", WhereParameter.Operand.Equal, False, Nothing, _
				"DadosProcEstornoCusto")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property NumProc_dest() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_dest) Then
				Return Me._clause.JoinConditions(ColumnNames.NumProc_dest)
			Else
				Dim where As JoinCondition = New JoinCondition(ColumnNames.NumProc_dest, Parameters.NumProc_dest, "", WhereParameter.Operand.Equal, False, Nothing, _
				"DadosProcEstornoCusto")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property

	Public ReadOnly Property DataProc_dest() As JoinCondition
		Get
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataProc_dest) Then
				Return Me._clause.JoinConditions(ColumnNames.DataProc_dest)
			Else
				Dim where As JoinCondition = New JoinCondition(ColumnNames.DataProc_dest, Parameters.DataProc_dest, "", WhereParameter.Operand.Equal, False, Nothing, _
				"DadosProcEstornoCusto")
				Me._clause.AddJoinCondition(where)
				Return where
			End If
		End Get
	End Property



			Private _clause as JoinParameter
		End Class
		#End Region	
		
		''' <summary>
		''' JoinsProxy builds a new JoinClause on every indexer read. State held here (the tear-off
		''' and the _J caches) lasts only as long as the caller keeps this object, while the
		''' conditions themselves live in the JoinParameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		''' <summary>
		''' Built from the wrapped JoinParameter rather than from this JoinClause, so tear-off
		''' conditions go straight into the shared JoinConditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Delegates to the JoinParameter, so result columns accumulate there across all JoinClause
		''' wrappers for the alias.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the shared conditions and this wrapper's caches together. Clearing only the
		''' dictionary would leave the _J properties returning conditions that are no longer in it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumCont_dest_J = Nothing
			Me._Empresa_dest_J = Nothing
			Me._Obra_dest_J = Nothing
			Me._CodForn_dest_J = Nothing
			Me._TipoDoc_dest_J = Nothing
			Me._IntExt_dest_J = Nothing
			Me._UsrCad_dest_J = Nothing
			Me._DataCad_dest_J = Nothing
			Me._NumProc_dest_J = Nothing
			Me._DataProc_dest_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim fromValue As String

			if FromJoinClause Is Nothing Then
				fromValue = ColumnParameter.Name.Replace("@", "")
			Else
				fromValue = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(fromValue) Then
				return Me._joinparameter.JoinConditions(fromValue)
			End If
			
			Dim where As JoinCondition = New JoinCondition(fromValue, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition (where)
			return where
		End Function


	''' <summary>
	''' Per-wrapper caches for the properties below, reset by ClearJoinConditions.
	''' </summary>
	Private _NumCont_dest_J As JoinCondition = Nothing
	Private _Empresa_dest_J As JoinCondition = Nothing
	Private _Obra_dest_J As JoinCondition = Nothing
	Private _CodForn_dest_J As JoinCondition = Nothing
	Private _TipoDoc_dest_J As JoinCondition = Nothing
	Private _IntExt_dest_J As JoinCondition = Nothing
	Private _UsrCad_dest_J As JoinCondition = Nothing
	Private _DataCad_dest_J As JoinCondition = Nothing
	Private _NumProc_dest_J As JoinCondition = Nothing
	Private _DataProc_dest_J As JoinCondition = Nothing

	''' <summary>
	''' The first read goes through TearOff, which already reuses stored conditions. The cache only
	''' skips that lookup on later reads.
	''' </summary>
	Public ReadOnly Property NumCont_dest() As JoinCondition
		Get
			If _NumCont_dest_J Is Nothing Then
				_NumCont_dest_J = TearOff.NumCont_dest
			End If
			Return _NumCont_dest_J
		End Get
	End Property

	Public ReadOnly Property Empresa_dest() As JoinCondition
		Get
			If _Empresa_dest_J Is Nothing Then
				_Empresa_dest_J = TearOff.Empresa_dest
			End If
			Return _Empresa_dest_J
		End Get
	End Property

	Public ReadOnly Property Obra_dest() As JoinCondition
		Get
			If _Obra_dest_J Is Nothing Then
				_Obra_dest_J = TearOff.Obra_dest
			End If
			Return _Obra_dest_J
		End Get
	End Property

	Public ReadOnly Property CodForn_dest() As JoinCondition
		Get
			If _CodForn_dest_J Is Nothing Then
				_CodForn_dest_J = TearOff.CodForn_dest
			End If
			Return _CodForn_dest_J
		End Get
	End Property

	Public ReadOnly Property TipoDoc_dest() As JoinCondition
		Get
			If _TipoDoc_dest_J Is Nothing Then
				_TipoDoc_dest_J = TearOff.TipoDoc_dest
			End If
			Return _TipoDoc_dest_J
		End Get
	End Property

	Public ReadOnly Property IntExt_dest() As JoinCondition
		Get
			If _IntExt_dest_J Is Nothing Then
				_IntExt_dest_J = TearOff.IntExt_dest
			End If
			Return _IntExt_dest_J
		End Get
	End Property

	Public ReadOnly Property UsrCad_dest() As JoinCondition
		Get
			If _UsrCad_dest_J Is Nothing Then
				_UsrCad_dest_J = TearOff.UsrCad_dest
			End If
			Return _UsrCad_dest_J
		End Get
	End Property

	Public ReadOnly Property DataCad_dest() As JoinCondition
		Get
			If _DataCad_dest_J Is Nothing Then
				_DataCad_dest_J = TearOff.DataCad_dest
			End If
			Return _DataCad_dest_J
		End Get
	End Property

	Public ReadOnly Property NumProc_dest() As JoinCondition
		Get
			If _NumProc_dest_J Is Nothing Then
				_NumProc_dest_J = TearOff.NumProc_dest
			End If
			Return _NumProc_dest_J
		End Get
	End Property

	Public ReadOnly Property DataProc_dest() As JoinCondition
		Get
			If _DataProc_dest_J Is Nothing Then
				_DataProc_dest_J = TearOff.DataProc_dest
			End If
			Return _DataProc_dest_J
		End Get
	End Property


			Private _joinparameter As JoinParameter
			Private _tearOff As TearOffJoinParameter

		End Class

		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class JoinsProxy
			Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

			''' <summary>
			''' Wraps the stored JoinParameter for the alias in a fresh JoinClause, or returns
			''' Nothing for an alias not in the list. Callers must check for Nothing before using
			''' the result.
			''' </summary>
			Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
		''' Set once by the Joins property and then reused.
		''' </summary>
		Private _joins As JoinsProxy = Nothing

		#End Region
		
	End Class
	
