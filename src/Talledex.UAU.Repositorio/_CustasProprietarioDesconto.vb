' Maps rows of the CustasProprietarioDesconto table onto an entity built on SqlClientEntity, and
' all twelve columns of that table form its primary key. The Parameters factory supplies the typed
' ADO parameters that every part reuses: the key load, the insert, update and delete commands, and
' the where, aggregate and join builders. Where, Aggregate and Joins are created lazily on first
' access and register their conditions into the base Query, so they share that query's state until
' reset. AddNew, Insert, Alter and Delete for Info objects validate first and then call the base
' class, and Delete also removes the matching row from the loaded recordset. GetInfoData copies
' the current row back out.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Must be inherited. This base holds all column-level mapping, and QuerySource, set in the
''' constructor, is the table name that each SQL statement built here reads.
''' </summary>
Public MustInherit Class _CustasProprietarioDesconto
	Inherits SqlClientEntity
	
#Region "QuerySource"
		''' <summary>
		''' QuerySource has to be assigned here, before any load or command is built, because
		''' LoadAll, LoadByPrimaryKey, the insert and delete commands and the where registration all
		''' read it.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "CustasProprietarioDesconto"
		End Sub
		
		''' <summary>
		''' Adds a blank row through the base class and sets no column values. The overload of
		''' AddNew that takes an Info object is the one that fills the twelve key columns.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
				
		End Sub
		
		''' <summary>
		''' Loads every row of the table. The statement has no placeholders, so Nothing is passed as
		''' the parameter list.
		''' </summary>
		Public Function LoadAll() As Boolean
    		Dim parametros As System.Collections.Specialized.ListDictionary = Nothing
    		' The plain text is run as-is. The result is whatever LoadFromSql reports.
    		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
		End Function

		''' <summary>
		''' Arguments arrive in the alphabetical order of GetPrimaryKeyFields, but they are added to
		''' the dictionary in column declaration order. Each Parameters object is paired with its
		''' value. All twelve are required because every column of the table belongs to the key.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal CodPesCpd_cpds As Integer, ByVal EmpresaCpd_cpds As Short, ByVal EmpresaDct_cpds As Short, ByVal NumCpd_cpds As Integer, ByVal NumDct_cpds As Short, ByVal NumParcDct_cpds As Integer, ByVal NumParcGerDct_cpds As Integer, ByVal NumPerCpd_cpds As Integer, ByVal NumVendDct_cpds As Integer, ByVal ObraDct_cpds As String, ByVal ProdCpd_cpds As Integer, ByVal TipoDct_cpds As String) As Boolean

			' The dictionary is keyed by the Parameter objects that the Parameters properties
			' return, not by parameter name.
			Dim parametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
            Dim wheres As String = ""
			
			' The order of these Add calls is the order that CriaDeclaracaoParametros and
			' LoadFromSql receive. It matches the order used by CreateParameters and
			' GetDeleteCommand.
			parametros.Add(Parameters.EmpresaCpd_cpds, EmpresaCpd_cpds)
			parametros.Add(Parameters.ProdCpd_cpds, ProdCpd_cpds)
			parametros.Add(Parameters.NumPerCpd_cpds, NumPerCpd_cpds)
			parametros.Add(Parameters.CodPesCpd_cpds, CodPesCpd_cpds)
			parametros.Add(Parameters.NumCpd_cpds, NumCpd_cpds)
			parametros.Add(Parameters.EmpresaDct_cpds, EmpresaDct_cpds)
			' ObraDct_cpds and TipoDct_cpds are the two String key values. Their parameters are
			' VarChar with sizes 5 and 3.
			parametros.Add(Parameters.ObraDct_cpds, ObraDct_cpds)
			parametros.Add(Parameters.NumVendDct_cpds, NumVendDct_cpds)
			parametros.Add(Parameters.TipoDct_cpds, TipoDct_cpds)
			parametros.Add(Parameters.NumParcDct_cpds, NumParcDct_cpds)
			parametros.Add(Parameters.NumParcGerDct_cpds, NumParcGerDct_cpds)
			parametros.Add(Parameters.NumDct_cpds, NumDct_cpds)

            ' The text that CriaDeclaracaoParametros builds from this dictionary is placed before
            ' the SELECT, so the statement sent is that prefix followed by the query.
            Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
            ' At this point wheres is still empty, so this appends only the SELECT over the
            ' bracketed table name ending in WHERE. The key condition is appended in the return
            ' statement once wheres has been filled below.
            query &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wheres
            ' The key condition text comes from the base class. It must refer to the same twelve
            ' parameters that were added above.
            wheres = Me.GetWherePrimaryKey()

			' Joins the built query with the key condition and runs it as plain text with the
			' twelve parameters. The final text is the declaration prefix, then SELECT ... WHERE,
			' then the key condition.
			Return MyBase.LoadFromSql(query & wheres, parametros, UAUADODB.CommandTypeEnum.adCmdText)
		End Function

	
#Region "ColumnNames"
		''' <summary>
		''' Creates the COM-visible name holder on the first call and stores it in ni. Later calls
		''' return that same instance, so only one is allocated per entity.
		''' </summary>
		Public Function ColumnNamesCOM() As CustasProprietarioDescontoColumnNames
	       	If ni Is Nothing Then
		    	ni = New CustasProprietarioDescontoColumnNames()	        
	     	End If
		 	Return ni		
		End Function					
		
		''' <summary>
		''' Holds the column names as compile-time constants for .NET callers and is hidden from
		''' COM. Each string equals the matching parameter name without its @ prefix.
		''' GetInsertCommand relies on that match when it derives column names from parameter names.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>Public Class ColumnNames
			
			Public Const EmpresaCpd_cpds As String = "EmpresaCpd_cpds"
			Public Const ProdCpd_cpds As String = "ProdCpd_cpds"
			Public Const NumPerCpd_cpds As String = "NumPerCpd_cpds"
			Public Const CodPesCpd_cpds As String = "CodPesCpd_cpds"
			Public Const NumCpd_cpds As String = "NumCpd_cpds"
			Public Const EmpresaDct_cpds As String = "EmpresaDct_cpds"
			Public Const ObraDct_cpds As String = "ObraDct_cpds"
			Public Const NumVendDct_cpds As String = "NumVendDct_cpds"
			Public Const TipoDct_cpds As String = "TipoDct_cpds"
			Public Const NumParcDct_cpds As String = "NumParcDct_cpds"
			Public Const NumParcGerDct_cpds As String = "NumParcGerDct_cpds"
			Public Const NumDct_cpds As String = "NumDct_cpds"

		End Class
		
		''' <summary>
		''' A ComClass wrapper that exposes each ColumnNames constant as a read-only property. This
		''' gives COM clients the names, because the nested ColumnNames class is marked
		''' ComVisible(False).
		''' </summary>
		<ComClass()>Public Class CustasProprietarioDescontoColumnNames

			Public ReadOnly Property EmpresaCpd_cpds() As String
				Get
					Return ColumnNames.EmpresaCpd_cpds
				End Get
			End Property

			Public ReadOnly Property ProdCpd_cpds() As String
				Get
					Return ColumnNames.ProdCpd_cpds
				End Get
			End Property

			Public ReadOnly Property NumPerCpd_cpds() As String
				Get
					Return ColumnNames.NumPerCpd_cpds
				End Get
			End Property

			Public ReadOnly Property CodPesCpd_cpds() As String
				Get
					Return ColumnNames.CodPesCpd_cpds
				End Get
			End Property

			Public ReadOnly Property NumCpd_cpds() As String
				Get
					Return ColumnNames.NumCpd_cpds
				End Get
			End Property

			Public ReadOnly Property EmpresaDct_cpds() As String
				Get
					Return ColumnNames.EmpresaDct_cpds
				End Get
			End Property

			Public ReadOnly Property ObraDct_cpds() As String
				Get
					Return ColumnNames.ObraDct_cpds
				End Get
			End Property

			Public ReadOnly Property NumVendDct_cpds() As String
				Get
					Return ColumnNames.NumVendDct_cpds
				End Get
			End Property

			Public ReadOnly Property TipoDct_cpds() As String
				Get
					Return ColumnNames.TipoDct_cpds
				End Get
			End Property

			Public ReadOnly Property NumParcDct_cpds() As String
				Get
					Return ColumnNames.NumParcDct_cpds
				End Get
			End Property

			Public ReadOnly Property NumParcGerDct_cpds() As String
				Get
					Return ColumnNames.NumParcGerDct_cpds
				End Get
			End Property

			Public ReadOnly Property NumDct_cpds() As String
				Get
					Return ColumnNames.NumDct_cpds
				End Get
			End Property
			
		End Class

		''' <summary>
		''' Stays Nothing until ColumnNamesCOM first runs, and holds the one shared wrapper after
		''' that.
		''' </summary>
		Private ni As CustasProprietarioDescontoColumnNames
#End Region	

#Region "Properties" 
		''' <summary>
		''' Builds one typed parameter per column. Its users are LoadByPrimaryKey, the command
		''' builders, and the where, aggregate and join tear-offs. Each read calls
		''' CriaADODBAParameter again; no instance is kept in a field of this class.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>Public Class Parameters 
		
			Public Shared ReadOnly Property EmpresaCpd_cpds As UAUADODB.Parameter
				Get
					' SmallInt with size 0 matches the Short property. Every numeric parameter
					' passes 0 as its size, and only the two VarChar parameters give a length.
					Return UAUADODBUtil.CriaADODBAParameter("@EmpresaCpd_cpds", SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ProdCpd_cpds As UAUADODB.Parameter
				Get
					' Int parameters back the Integer properties. The Integer and Short types of
					' the properties must agree with the Int and SmallInt types declared here.
					Return UAUADODBUtil.CriaADODBAParameter("@ProdCpd_cpds", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumPerCpd_cpds As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumPerCpd_cpds", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property CodPesCpd_cpds As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodPesCpd_cpds", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumCpd_cpds As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumCpd_cpds", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property EmpresaDct_cpds As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@EmpresaDct_cpds", SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ObraDct_cpds As UAUADODB.Parameter
				Get
					' The declared size is 5 characters, which is the only length given for
					' ObraDct_cpds anywhere in this class.
					Return UAUADODBUtil.CriaADODBAParameter("@ObraDct_cpds", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property NumVendDct_cpds As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumVendDct_cpds", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property TipoDct_cpds As UAUADODB.Parameter
				Get
					' A VarChar of length 3. It and ObraDct_cpds are the only parameters with a
					' size other than 0.
					Return UAUADODBUtil.CriaADODBAParameter("@TipoDct_cpds", SqlDbType.VarChar, 3)
				End Get
			End Property

			Public Shared ReadOnly Property NumParcDct_cpds As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumParcDct_cpds", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumParcGerDct_cpds As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumParcGerDct_cpds", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumDct_cpds As UAUADODB.Parameter
				Get
					' NumDct_cpds is SmallInt, matching its Short property and the Short argument
					' of LoadByPrimaryKey and both Delete overloads. The other Num columns are
					' Int.
					Return UAUADODBUtil.CriaADODBAParameter("@NumDct_cpds", SqlDbType.SmallInt, 0)
				End Get
			End Property


		End Class
		
		

		''' <summary>
		''' Per-entity slots for the ADO Field of each column. On every property access, the slot is
		''' handed to GetField together with the column name.
		''' </summary>
		Private fields As New MyFields()
		''' <summary>
		''' Created on the first access to Where and kept for as long as the entity lives.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		''' <summary>
		''' Created on the first access to Aggregate and kept for as long as the entity lives.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing

		''' <summary>
		''' Created on the first access to Joins, which is also the only point where the list is
		''' registered with the base Query.
		''' </summary>
		Private _joins As JoinsProxy = Nothing

		''' <summary>
		''' Holds one Field slot per column. The property names match ColumnNames, so each typed
		''' accessor pairs the slot and the name by the same identifier.
		''' </summary>
		Private Class MyFields
		
			Public Property EmpresaCpd_cpds As UAUADODB.Field
			Public Property ProdCpd_cpds As UAUADODB.Field
			Public Property NumPerCpd_cpds As UAUADODB.Field
			Public Property CodPesCpd_cpds As UAUADODB.Field
			Public Property NumCpd_cpds As UAUADODB.Field
			Public Property EmpresaDct_cpds As UAUADODB.Field
			Public Property ObraDct_cpds As UAUADODB.Field
			Public Property NumVendDct_cpds As UAUADODB.Field
			Public Property TipoDct_cpds As UAUADODB.Field
			Public Property NumParcDct_cpds As UAUADODB.Field
			Public Property NumParcGerDct_cpds As UAUADODB.Field
			Public Property NumDct_cpds As UAUADODB.Field

		End Class

		''' <summary>
		''' Each typed accessor reads and writes through the base Get and Set helper for its type.
		''' It passes the field slot and the column name of the same column. Short is used for
		''' EmpresaCpd_cpds, EmpresaDct_cpds and NumDct_cpds, in line with their SmallInt
		''' parameters.
		''' </summary>
		Public Overridable Property EmpresaCpd_cpds As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaCpd_cpds, ColumnNames.EmpresaCpd_cpds))
			End Get
			Set(value As Short)
				' The value goes into the current row of the loaded recordset, so a row must be
				' loaded or added before any setter is used.
				MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaCpd_cpds, ColumnNames.EmpresaCpd_cpds), value)
			End Set
		End Property

		Public Overridable Property ProdCpd_cpds As Integer
			Get
				' Integer columns go through GetInteger and SetInteger. Apart from the helper
				' names, the pattern is the same as for the Short columns.
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.ProdCpd_cpds, ColumnNames.ProdCpd_cpds))
			End Get
			Set(value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.ProdCpd_cpds, ColumnNames.ProdCpd_cpds), value)
			End Set
		End Property

		Public Overridable Property NumPerCpd_cpds As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPerCpd_cpds, ColumnNames.NumPerCpd_cpds))
			End Get
			Set(value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumPerCpd_cpds, ColumnNames.NumPerCpd_cpds), value)
			End Set
		End Property

		Public Overridable Property CodPesCpd_cpds As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesCpd_cpds, ColumnNames.CodPesCpd_cpds))
			End Get
			Set(value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesCpd_cpds, ColumnNames.CodPesCpd_cpds), value)
			End Set
		End Property

		Public Overridable Property NumCpd_cpds As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCpd_cpds, ColumnNames.NumCpd_cpds))
			End Get
			Set(value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumCpd_cpds, ColumnNames.NumCpd_cpds), value)
			End Set
		End Property

		Public Overridable Property EmpresaDct_cpds As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaDct_cpds, ColumnNames.EmpresaDct_cpds))
			End Get
			Set(value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaDct_cpds, ColumnNames.EmpresaDct_cpds), value)
			End Set
		End Property

		''' <summary>
		''' A String column read through GetString. The s_ObraDct_cpds property maps a NULL to
		''' String.Empty explicitly.
		''' </summary>
		Public Overridable Property ObraDct_cpds As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.ObraDct_cpds, ColumnNames.ObraDct_cpds))
			End Get
			Set(value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.ObraDct_cpds, ColumnNames.ObraDct_cpds), value)
			End Set
		End Property

		Public Overridable Property NumVendDct_cpds As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVendDct_cpds, ColumnNames.NumVendDct_cpds))
			End Get
			Set(value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumVendDct_cpds, ColumnNames.NumVendDct_cpds), value)
			End Set
		End Property

		Public Overridable Property TipoDct_cpds As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.TipoDct_cpds, ColumnNames.TipoDct_cpds))
			End Get
			Set(value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.TipoDct_cpds, ColumnNames.TipoDct_cpds), value)
			End Set
		End Property

		Public Overridable Property NumParcDct_cpds As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcDct_cpds, ColumnNames.NumParcDct_cpds))
			End Get
			Set(value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcDct_cpds, ColumnNames.NumParcDct_cpds), value)
			End Set
		End Property

		Public Overridable Property NumParcGerDct_cpds As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcGerDct_cpds, ColumnNames.NumParcGerDct_cpds))
			End Get
			Set(value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcGerDct_cpds, ColumnNames.NumParcGerDct_cpds), value)
			End Set
		End Property

		''' <summary>
		''' A Short column. Keep this type in step with the SmallInt parameter and with the Short
		''' arguments of LoadByPrimaryKey and Delete.
		''' </summary>
		Public Overridable Property NumDct_cpds As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.NumDct_cpds, ColumnNames.NumDct_cpds))
			End Get
			Set(value As Short)
				MyBase.SetShort(MyBase.GetField(Me.fields.NumDct_cpds, ColumnNames.NumDct_cpds), value)
			End Set
		End Property


		''' <summary>
		''' A text view of the column. A NULL column reads as String.Empty without calling
		''' GetShortAsString. Any other value reads back as the text that GetShortAsString produces.
		''' </summary>
		Public Overridable Property s_EmpresaCpd_cpds As String
			Get
				If MyBase.IsColumnNull(ColumnNames.EmpresaCpd_cpds) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaCpd_cpds, ColumnNames.EmpresaCpd_cpds))
				End If
			End Get
			Set(value As String)
				' In Visual Basic, comparing Strings with = treats Nothing as equal to
				' String.Empty. So both empty text and Nothing set the column to NULL here, and
				' neither is parsed.
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.EmpresaCpd_cpds)
				Else
					' Non-empty text is converted by SetShortAsString and stored through the typed
					' property, so it takes the same path as a direct assignment.
					Me.EmpresaCpd_cpds = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ProdCpd_cpds As String
			Get
				If MyBase.IsColumnNull(ColumnNames.ProdCpd_cpds) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.ProdCpd_cpds, ColumnNames.ProdCpd_cpds))
				End If
			End Get
			Set(value As String)
				' Same rule as the Short variant. Empty text or Nothing stores NULL, and anything
				' else goes through SetIntegerAsString and the typed setter.
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.ProdCpd_cpds)
				Else
					Me.ProdCpd_cpds = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumPerCpd_cpds As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumPerCpd_cpds) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPerCpd_cpds, ColumnNames.NumPerCpd_cpds))
				End If
			End Get
			Set(value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumPerCpd_cpds)
				Else
					Me.NumPerCpd_cpds = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodPesCpd_cpds As String
			Get
				If MyBase.IsColumnNull(ColumnNames.CodPesCpd_cpds) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPesCpd_cpds, ColumnNames.CodPesCpd_cpds))
				End If
			End Get
			Set(value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.CodPesCpd_cpds)
				Else
					Me.CodPesCpd_cpds = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumCpd_cpds As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumCpd_cpds) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCpd_cpds, ColumnNames.NumCpd_cpds))
				End If
			End Get
			Set(value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumCpd_cpds)
				Else
					Me.NumCpd_cpds = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_EmpresaDct_cpds As String
			Get
				If MyBase.IsColumnNull(ColumnNames.EmpresaDct_cpds) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaDct_cpds, ColumnNames.EmpresaDct_cpds))
				End If
			End Get
			Set(value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.EmpresaDct_cpds)
				Else
					Me.EmpresaDct_cpds = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ObraDct_cpds As String
			Get
				If MyBase.IsColumnNull(ColumnNames.ObraDct_cpds) Then
					Return String.Empty
				Else
					' The getter checks IsColumnNull first, so a NULL never reaches
					' GetStringAsString.
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraDct_cpds, ColumnNames.ObraDct_cpds))
				End If
			End Get
			Set(value As String)
				' Assigning empty text to this key column stores NULL, not an empty string.
				' ValidaDadosNotNull does not see this, because it inspects Info objects only.
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.ObraDct_cpds)
				Else
					Me.ObraDct_cpds = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumVendDct_cpds As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumVendDct_cpds) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVendDct_cpds, ColumnNames.NumVendDct_cpds))
				End If
			End Get
			Set(value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumVendDct_cpds)
				Else
					Me.NumVendDct_cpds = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_TipoDct_cpds As String
			Get
				If MyBase.IsColumnNull(ColumnNames.TipoDct_cpds) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoDct_cpds, ColumnNames.TipoDct_cpds))
				End If
			End Get
			Set(value As String)
				' Same as s_ObraDct_cpds: empty text or Nothing stores NULL in this key column.
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.TipoDct_cpds)
				Else
					Me.TipoDct_cpds = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumParcDct_cpds As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumParcDct_cpds) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcDct_cpds, ColumnNames.NumParcDct_cpds))
				End If
			End Get
			Set(value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumParcDct_cpds)
				Else
					Me.NumParcDct_cpds = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumParcGerDct_cpds As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumParcGerDct_cpds) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcGerDct_cpds, ColumnNames.NumParcGerDct_cpds))
				End If
			End Get
			Set(value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumParcGerDct_cpds)
				Else
					Me.NumParcGerDct_cpds = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumDct_cpds As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumDct_cpds) Then
					Return String.Empty
				Else
					' Reads the SmallInt column through GetShortAsString, as s_EmpresaCpd_cpds and
					' s_EmpresaDct_cpds do.
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumDct_cpds, ColumnNames.NumDct_cpds))
				End If
			End Get
			Set(value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumDct_cpds)
				Else
					Me.NumDct_cpds = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property


		''' <summary>
		''' Built once per entity. Conditions added through it build up in the base Query until
		''' WhereClauseReset flushes them.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				If (Me._whereClause Is Nothing) Then
					Me._whereClause = New WhereClause(Me)
				End If
		
				Return Me._whereClause
			End Get
		End Property
		''' <summary>
		''' Same lazy pattern as Where. Aggregate parameters build up until AggregateClauseReset
		''' clears them.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If (Me._aggregateClause Is Nothing) Then
					Me._aggregateClause = New AggregateClause(Me)
				End If
		
				Return Me._aggregateClause
			End Get
		End Property

		''' <summary>
		''' Builds a positional INSERT over all twelve columns. The column list and the ?
		''' placeholders are both generated in the order set by CreateParameters, so the nth ? binds
		''' to the nth parameter.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			Dim colunas As New StringBuilder()
			Dim valores As New StringBuilder()

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			CreateParameters(cmd)

			' Column names come from the parameter names with @ removed. For example,
			' @EmpresaCpd_cpds gives [EmpresaCpd_cpds]. Twelve parameters yield twelve bracketed
			' names and twelve ? marks, each followed by a comma.
			For Each param As UAUADODB.Parameter In cmd.Parameters
				colunas.Append("[")
				colunas.Append(param.Name.Replace("@", ""))
				colunas.Append("],")
				valores.Append("?,")
			Next

			' ToString(0, Length - 1) drops the trailing comma from both lists. CreateParameters
			' always appends twelve parameters, so neither builder is empty when it is trimmed.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))

			Return cmd
		End Function

		''' <summary>
		''' The update SQL comes from the base GetSQLUpdate. It receives the same twelve parameters
		''' in CreateParameters order.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			CreateParameters(cmd)
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

			Return cmd
		End Function

		''' <summary>
		''' Appends the same twelve parameters in the same order as CreateParameters. It then writes
		''' the declaration text followed by a DELETE whose WHERE comes from GetWherePrimaryKey, the
		''' same shape LoadByPrimaryKey uses for its SELECT.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			cmd.Parameters.Append(Parameters.EmpresaCpd_cpds)
			cmd.Parameters.Append(Parameters.ProdCpd_cpds)
			cmd.Parameters.Append(Parameters.NumPerCpd_cpds)
			cmd.Parameters.Append(Parameters.CodPesCpd_cpds)
			cmd.Parameters.Append(Parameters.NumCpd_cpds)
			cmd.Parameters.Append(Parameters.EmpresaDct_cpds)
			cmd.Parameters.Append(Parameters.ObraDct_cpds)
			cmd.Parameters.Append(Parameters.NumVendDct_cpds)
			cmd.Parameters.Append(Parameters.TipoDct_cpds)
			cmd.Parameters.Append(Parameters.NumParcDct_cpds)
			cmd.Parameters.Append(Parameters.NumParcGerDct_cpds)
			cmd.Parameters.Append(Parameters.NumDct_cpds)

			' The declaration text is built from the command's own parameters, so it has to run
			' after all twelve Append calls.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			' The DELETE is appended to the declaration text rather than replacing it.
			cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

			Return cmd
		End Function

		''' <summary>
		''' This is the single place that fixes the parameter order for insert and update: the
		''' column declaration order, the same as in ColumnNames and MyFields. The INSERT column
		''' list is derived from this order, so reordering these calls reorders that list.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
			cmd.Parameters.Append(Parameters.EmpresaCpd_cpds)
			cmd.Parameters.Append(Parameters.ProdCpd_cpds)
			cmd.Parameters.Append(Parameters.NumPerCpd_cpds)
			cmd.Parameters.Append(Parameters.CodPesCpd_cpds)
			cmd.Parameters.Append(Parameters.NumCpd_cpds)
			cmd.Parameters.Append(Parameters.EmpresaDct_cpds)
			cmd.Parameters.Append(Parameters.ObraDct_cpds)
			cmd.Parameters.Append(Parameters.NumVendDct_cpds)
			cmd.Parameters.Append(Parameters.TipoDct_cpds)
			cmd.Parameters.Append(Parameters.NumParcDct_cpds)
			cmd.Parameters.Append(Parameters.NumParcGerDct_cpds)
			cmd.Parameters.Append(Parameters.NumDct_cpds)
		End Sub

		''' <summary>
		''' Lists the key column names in alphabetical order, which is also the argument order of
		''' LoadByPrimaryKey and both Delete overloads. All twelve columns of the table appear, so
		''' every column is part of the key.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			Return New String() {"CodPesCpd_cpds", "EmpresaCpd_cpds", "EmpresaDct_cpds", "NumCpd_cpds", "NumDct_cpds", "NumParcDct_cpds", "NumParcGerDct_cpds", "NumPerCpd_cpds", "NumVendDct_cpds", "ObraDct_cpds", "ProdCpd_cpds", "TipoDct_cpds"}
		End Function

		''' <summary>
		''' Each column property here returns one WhereParameter that is registered in the entity's
		''' Query on first access and then cached. TearOff registers a fresh parameter on every
		''' access, which allows two conditions on the same column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>Public Class WhereClause

			''' <summary>
			''' Keeps the entity so that every parameter created through this clause goes into that
			''' entity's Query.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
		
			''' <summary>
			''' One tear-off per clause, created on first access.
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
			''' Every property here builds a new WhereParameter with the Equal operand and registers
			''' it with AddWhereParemeter under the entity's QuerySource. Nothing is cached at this
			''' level.
			''' </summary>
			<System.Runtime.InteropServices.ComVisible(False)>Public Class TearOffWhereParameter

				''' <summary>
				''' Holds the owning clause, so the tear-off reaches the entity through it.
				''' </summary>
				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property EmpresaCpd_cpds() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaCpd_cpds, Parameters.EmpresaCpd_cpds, WhereParameter.Operand.Equal)
						' Registration happens inside the getter, so just reading this property
						' adds a condition to the query.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ProdCpd_cpds() As WhereParameter
					Get
						' Same pattern as the other columns, with the Int parameter for
						' ProdCpd_cpds.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdCpd_cpds, Parameters.ProdCpd_cpds, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumPerCpd_cpds() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPerCpd_cpds, Parameters.NumPerCpd_cpds, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodPesCpd_cpds() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesCpd_cpds, Parameters.CodPesCpd_cpds, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCpd_cpds() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCpd_cpds, Parameters.NumCpd_cpds, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EmpresaDct_cpds() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaDct_cpds, Parameters.EmpresaDct_cpds, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObraDct_cpds() As WhereParameter
					Get
						' The condition carries the VarChar(5) parameter from Parameters.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraDct_cpds, Parameters.ObraDct_cpds, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumVendDct_cpds() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVendDct_cpds, Parameters.NumVendDct_cpds, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoDct_cpds() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDct_cpds, Parameters.TipoDct_cpds, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumParcDct_cpds() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcDct_cpds, Parameters.NumParcDct_cpds, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumParcGerDct_cpds() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGerDct_cpds, Parameters.NumParcGerDct_cpds, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumDct_cpds() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDct_cpds, Parameters.NumDct_cpds, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
				''' <summary>
				''' The clause this tear-off registers through; it is set once in the constructor.
				''' </summary>
				Private _clause As WhereClause
			End Class
		
			''' <summary>
			''' Caches the first tear-off result. Repeated reads of this property return the same
			''' registered parameter and do not add another one.
			''' </summary>
			Public ReadOnly Property EmpresaCpd_cpds() As WhereParameter 
				Get
					If _EmpresaCpd_cpds_W Is Nothing Then
						_EmpresaCpd_cpds_W = TearOff.EmpresaCpd_cpds
					End If
					Return _EmpresaCpd_cpds_W
				End Get
			End Property

			Public ReadOnly Property ProdCpd_cpds() As WhereParameter 
				Get
					If _ProdCpd_cpds_W Is Nothing Then
						_ProdCpd_cpds_W = TearOff.ProdCpd_cpds
					End If
					Return _ProdCpd_cpds_W
				End Get
			End Property

			Public ReadOnly Property NumPerCpd_cpds() As WhereParameter 
				Get
					If _NumPerCpd_cpds_W Is Nothing Then
						_NumPerCpd_cpds_W = TearOff.NumPerCpd_cpds
					End If
					Return _NumPerCpd_cpds_W
				End Get
			End Property

			Public ReadOnly Property CodPesCpd_cpds() As WhereParameter 
				Get
					If _CodPesCpd_cpds_W Is Nothing Then
						_CodPesCpd_cpds_W = TearOff.CodPesCpd_cpds
					End If
					Return _CodPesCpd_cpds_W
				End Get
			End Property

			Public ReadOnly Property NumCpd_cpds() As WhereParameter 
				Get
					If _NumCpd_cpds_W Is Nothing Then
						_NumCpd_cpds_W = TearOff.NumCpd_cpds
					End If
					Return _NumCpd_cpds_W
				End Get
			End Property

			Public ReadOnly Property EmpresaDct_cpds() As WhereParameter 
				Get
					If _EmpresaDct_cpds_W Is Nothing Then
						_EmpresaDct_cpds_W = TearOff.EmpresaDct_cpds
					End If
					Return _EmpresaDct_cpds_W
				End Get
			End Property

			Public ReadOnly Property ObraDct_cpds() As WhereParameter 
				Get
					If _ObraDct_cpds_W Is Nothing Then
						_ObraDct_cpds_W = TearOff.ObraDct_cpds
					End If
					Return _ObraDct_cpds_W
				End Get
			End Property

			Public ReadOnly Property NumVendDct_cpds() As WhereParameter 
				Get
					If _NumVendDct_cpds_W Is Nothing Then
						_NumVendDct_cpds_W = TearOff.NumVendDct_cpds
					End If
					Return _NumVendDct_cpds_W
				End Get
			End Property

			Public ReadOnly Property TipoDct_cpds() As WhereParameter 
				Get
					If _TipoDct_cpds_W Is Nothing Then
						_TipoDct_cpds_W = TearOff.TipoDct_cpds
					End If
					Return _TipoDct_cpds_W
				End Get
			End Property

			Public ReadOnly Property NumParcDct_cpds() As WhereParameter 
				Get
					If _NumParcDct_cpds_W Is Nothing Then
						_NumParcDct_cpds_W = TearOff.NumParcDct_cpds
					End If
					Return _NumParcDct_cpds_W
				End Get
			End Property

			Public ReadOnly Property NumParcGerDct_cpds() As WhereParameter 
				Get
					If _NumParcGerDct_cpds_W Is Nothing Then
						_NumParcGerDct_cpds_W = TearOff.NumParcGerDct_cpds
					End If
					Return _NumParcGerDct_cpds_W
				End Get
			End Property

			Public ReadOnly Property NumDct_cpds() As WhereParameter 
				Get
					If _NumDct_cpds_W Is Nothing Then
						_NumDct_cpds_W = TearOff.NumDct_cpds
					End If
					Return _NumDct_cpds_W
				End Get
			End Property

			''' <summary>
			''' Cache slots, one per column. The properties above fill them and WhereClauseReset
			''' clears them.
			''' </summary>
			Private _EmpresaCpd_cpds_W As WhereParameter = Nothing
			Private _ProdCpd_cpds_W As WhereParameter = Nothing
			Private _NumPerCpd_cpds_W As WhereParameter = Nothing
			Private _CodPesCpd_cpds_W As WhereParameter = Nothing
			Private _NumCpd_cpds_W As WhereParameter = Nothing
			Private _EmpresaDct_cpds_W As WhereParameter = Nothing
			Private _ObraDct_cpds_W As WhereParameter = Nothing
			Private _NumVendDct_cpds_W As WhereParameter = Nothing
			Private _TipoDct_cpds_W As WhereParameter = Nothing
			Private _NumParcDct_cpds_W As WhereParameter = Nothing
			Private _NumParcGerDct_cpds_W As WhereParameter = Nothing
			Private _NumDct_cpds_W As WhereParameter = Nothing

			''' <summary>
			''' The entity whose Query receives every registered where parameter.
			''' </summary>
			Private _entity As BusinessEntity
			''' <summary>
			''' Created on first use by TearOff and kept across WhereClauseReset.
			''' </summary>
			Private _tearOff As TearOffWhereParameter

    	    ''' <summary>
    	    ''' Clears both the cached parameters and the query's where list. If only the caches
    	    ''' were cleared, parameters would stay registered in the query. If only the query were
    	    ''' flushed, the properties would keep returning parameters that are no longer in it.
    	    ''' </summary>
    	    Public Sub WhereClauseReset()

			_EmpresaCpd_cpds_W = Nothing
			_ProdCpd_cpds_W = Nothing
			_NumPerCpd_cpds_W = Nothing
			_CodPesCpd_cpds_W = Nothing
			_NumCpd_cpds_W = Nothing
			_EmpresaDct_cpds_W = Nothing
			_ObraDct_cpds_W = Nothing
			_NumVendDct_cpds_W = Nothing
			_TipoDct_cpds_W = Nothing
			_NumParcDct_cpds_W = Nothing
			_NumParcGerDct_cpds_W = Nothing
			_NumDct_cpds_W = Nothing
				Me._entity.Query.FlushWhereParameters()

        	End Sub
		
		End Class


		''' <summary>
		''' The aggregate counterpart of WhereClause. Each column property caches one
		''' AggregateParameter registered through AddAggregateParameter, while the tear-off adds a
		''' new one on every access.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>Public Class AggregateClause

			''' <summary>
			''' Keeps the entity whose Query receives the aggregate parameters.
			''' </summary>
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

			<System.Runtime.InteropServices.ComVisible(False)>Public Class TearOffAggregateParameter

				''' <summary>
				''' Holds the owning aggregate clause, so the tear-off reaches the entity's Query
				''' through it.
				''' </summary>
				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
			
		
				Public ReadOnly Property EmpresaCpd_cpds() As AggregateParameter
					Get
						' The local is named where but holds an AggregateParameter. No operand is
						' passed, unlike in the where tear-off.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaCpd_cpds, Parameters.EmpresaCpd_cpds)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ProdCpd_cpds() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdCpd_cpds, Parameters.ProdCpd_cpds)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumPerCpd_cpds() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPerCpd_cpds, Parameters.NumPerCpd_cpds)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodPesCpd_cpds() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesCpd_cpds, Parameters.CodPesCpd_cpds)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCpd_cpds() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCpd_cpds, Parameters.NumCpd_cpds)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EmpresaDct_cpds() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaDct_cpds, Parameters.EmpresaDct_cpds)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ObraDct_cpds() As AggregateParameter
					Get
						' Aggregates on ObraDct_cpds use the VarChar(5) parameter, the same as the
						' where condition.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraDct_cpds, Parameters.ObraDct_cpds)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumVendDct_cpds() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVendDct_cpds, Parameters.NumVendDct_cpds)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoDct_cpds() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoDct_cpds, Parameters.TipoDct_cpds)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumParcDct_cpds() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcDct_cpds, Parameters.NumParcDct_cpds)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumParcGerDct_cpds() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGerDct_cpds, Parameters.NumParcGerDct_cpds)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumDct_cpds() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDct_cpds, Parameters.NumDct_cpds)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
							
				''' <summary>
				''' The clause this aggregate tear-off registers through.
				''' </summary>
				Private _clause As AggregateClause
			End Class
		
			''' <summary>
			''' Cached like the where properties, so repeated reads return the one registered
			''' aggregate parameter.
			''' </summary>
			Public ReadOnly Property EmpresaCpd_cpds() As AggregateParameter 
				Get
					If _EmpresaCpd_cpds_W Is Nothing Then
						_EmpresaCpd_cpds_W = TearOff.EmpresaCpd_cpds
					End If
					Return _EmpresaCpd_cpds_W
				End Get
			End Property

			Public ReadOnly Property ProdCpd_cpds() As AggregateParameter 
				Get
					If _ProdCpd_cpds_W Is Nothing Then
						_ProdCpd_cpds_W = TearOff.ProdCpd_cpds
					End If
					Return _ProdCpd_cpds_W
				End Get
			End Property

			Public ReadOnly Property NumPerCpd_cpds() As AggregateParameter 
				Get
					If _NumPerCpd_cpds_W Is Nothing Then
						_NumPerCpd_cpds_W = TearOff.NumPerCpd_cpds
					End If
					Return _NumPerCpd_cpds_W
				End Get
			End Property

			Public ReadOnly Property CodPesCpd_cpds() As AggregateParameter 
				Get
					If _CodPesCpd_cpds_W Is Nothing Then
						_CodPesCpd_cpds_W = TearOff.CodPesCpd_cpds
					End If
					Return _CodPesCpd_cpds_W
				End Get
			End Property

			Public ReadOnly Property NumCpd_cpds() As AggregateParameter 
				Get
					If _NumCpd_cpds_W Is Nothing Then
						_NumCpd_cpds_W = TearOff.NumCpd_cpds
					End If
					Return _NumCpd_cpds_W
				End Get
			End Property

			Public ReadOnly Property EmpresaDct_cpds() As AggregateParameter 
				Get
					If _EmpresaDct_cpds_W Is Nothing Then
						_EmpresaDct_cpds_W = TearOff.EmpresaDct_cpds
					End If
					Return _EmpresaDct_cpds_W
				End Get
			End Property

			Public ReadOnly Property ObraDct_cpds() As AggregateParameter 
				Get
					If _ObraDct_cpds_W Is Nothing Then
						_ObraDct_cpds_W = TearOff.ObraDct_cpds
					End If
					Return _ObraDct_cpds_W
				End Get
			End Property

			Public ReadOnly Property NumVendDct_cpds() As AggregateParameter 
				Get
					If _NumVendDct_cpds_W Is Nothing Then
						_NumVendDct_cpds_W = TearOff.NumVendDct_cpds
					End If
					Return _NumVendDct_cpds_W
				End Get
			End Property

			Public ReadOnly Property TipoDct_cpds() As AggregateParameter 
				Get
					If _TipoDct_cpds_W Is Nothing Then
						_TipoDct_cpds_W = TearOff.TipoDct_cpds
					End If
					Return _TipoDct_cpds_W
				End Get
			End Property

			Public ReadOnly Property NumParcDct_cpds() As AggregateParameter 
				Get
					If _NumParcDct_cpds_W Is Nothing Then
						_NumParcDct_cpds_W = TearOff.NumParcDct_cpds
					End If
					Return _NumParcDct_cpds_W
				End Get
			End Property

			Public ReadOnly Property NumParcGerDct_cpds() As AggregateParameter 
				Get
					If _NumParcGerDct_cpds_W Is Nothing Then
						_NumParcGerDct_cpds_W = TearOff.NumParcGerDct_cpds
					End If
					Return _NumParcGerDct_cpds_W
				End Get
			End Property

			Public ReadOnly Property NumDct_cpds() As AggregateParameter 
				Get
					If _NumDct_cpds_W Is Nothing Then
						_NumDct_cpds_W = TearOff.NumDct_cpds
					End If
					Return _NumDct_cpds_W
				End Get
			End Property

			''' <summary>
			''' One cached aggregate parameter per column, cleared by AggregateClauseReset.
			''' </summary>
			Private _EmpresaCpd_cpds_W As AggregateParameter = Nothing
			Private _ProdCpd_cpds_W As AggregateParameter = Nothing
			Private _NumPerCpd_cpds_W As AggregateParameter = Nothing
			Private _CodPesCpd_cpds_W As AggregateParameter = Nothing
			Private _NumCpd_cpds_W As AggregateParameter = Nothing
			Private _EmpresaDct_cpds_W As AggregateParameter = Nothing
			Private _ObraDct_cpds_W As AggregateParameter = Nothing
			Private _NumVendDct_cpds_W As AggregateParameter = Nothing
			Private _TipoDct_cpds_W As AggregateParameter = Nothing
			Private _NumParcDct_cpds_W As AggregateParameter = Nothing
			Private _NumParcGerDct_cpds_W As AggregateParameter = Nothing
			Private _NumDct_cpds_W As AggregateParameter = Nothing


			Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter
	
      	    ''' <summary>
      	    ''' Resets the caches and then flushes the aggregate parameters held by the Query,
      	    ''' keeping the two sides in step as WhereClauseReset does.
      	    ''' </summary>
      	    Public Sub AggregateClauseReset()

		    	_EmpresaCpd_cpds_W = Nothing
			    _ProdCpd_cpds_W = Nothing
			    _NumPerCpd_cpds_W = Nothing
			    _CodPesCpd_cpds_W = Nothing
			    _NumCpd_cpds_W = Nothing
			    _EmpresaDct_cpds_W = Nothing
			    _ObraDct_cpds_W = Nothing
			    _NumVendDct_cpds_W = Nothing
			    _TipoDct_cpds_W = Nothing
			    _NumParcDct_cpds_W = Nothing
			    _NumParcGerDct_cpds_W = Nothing
			    _NumDct_cpds_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

        	End Sub

		End Class


		''' <summary>
		''' Wraps one JoinParameter taken from the Joins list. The column properties return
		''' JoinConditions kept in that JoinParameter and cache them in the _J fields of this
		''' wrapper.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>Public Class JoinClause
			''' <summary>
			''' The JoinParameter is passed in by JoinsProxy.Item and is the shared object that
			''' holds all the conditions.
			''' </summary>
			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub
		
			''' <summary>
			''' The tear-off is bound to the JoinParameter, not to this wrapper, so the conditions
			''' it creates live in the shared parameter.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffJoinParameter(_joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' Passes the column to AddResultColumnFromJoinedTable of the wrapped parameter.
			''' ClearResultColumn calls the matching clear method.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
			
			''' <summary>
			''' Clears the conditions from the shared JoinParameter. The cached _J fields are
			''' set back to Nothing as well.
			''' </summary>
			Protected Sub ClearJoinConditions()
				_joinparameter.JoinConditions.Clear()
				_EmpresaCpd_cpds_J = Nothing
				_ProdCpd_cpds_J = Nothing
				_NumPerCpd_cpds_J = Nothing
				_CodPesCpd_cpds_J = Nothing
				_NumCpd_cpds_J = Nothing
				_EmpresaDct_cpds_J = Nothing
				_ObraDct_cpds_J = Nothing
				_NumVendDct_cpds_J = Nothing
				_TipoDct_cpds_J = Nothing
				_NumParcDct_cpds_J = Nothing
				_NumParcGerDct_cpds_J = Nothing
				_NumDct_cpds_J = Nothing
			End Sub


			''' <summary>
			''' Unlike the where tear-off, each property here first looks up the column name in
			''' JoinConditions and reuses any existing condition. Repeated access therefore never
			''' adds a second condition for the same column.
			''' </summary>
			<System.Runtime.InteropServices.ComVisible(False)>Public Class TearOffJoinParameter

				''' <summary>
				''' Holds the shared JoinParameter directly rather than the JoinClause that created
				''' it.
				''' </summary>
				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property EmpresaCpd_cpds() As JoinCondition
					Get
					
						Dim where As JoinCondition

						' Keyed by the bare column name. AddJoinCondition uses a bracketed
						' alias.column key when a source clause is given, so a condition from
						' another joined clause does not share the key of a tear-off condition.
						If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaCpd_cpds) Then

							where = _clause.JoinConditions(ColumnNames.EmpresaCpd_cpds)

						Else

							' A missing condition is created with the Equal operand and the
							' literal table name CustasProprietarioDesconto. It is then
							' registered, so the next lookup finds it.
							where = New JoinCondition(ColumnNames.EmpresaCpd_cpds, Parameters.EmpresaCpd_cpds, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDesconto")
							_clause.AddJoinCondition(where)							
											
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property ProdCpd_cpds() As JoinCondition
					Get
					
						Dim where As JoinCondition

						If _clause.JoinConditions.ContainsKey(ColumnNames.ProdCpd_cpds) Then

							where = _clause.JoinConditions(ColumnNames.ProdCpd_cpds)

						Else

							where = New JoinCondition(ColumnNames.ProdCpd_cpds, Parameters.ProdCpd_cpds, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDesconto")
							_clause.AddJoinCondition(where)							
											
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property NumPerCpd_cpds() As JoinCondition
					Get
					
						Dim where As JoinCondition

						If _clause.JoinConditions.ContainsKey(ColumnNames.NumPerCpd_cpds) Then

							where = _clause.JoinConditions(ColumnNames.NumPerCpd_cpds)

						Else

							where = New JoinCondition(ColumnNames.NumPerCpd_cpds, Parameters.NumPerCpd_cpds, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDesconto")
							_clause.AddJoinCondition(where)							
											
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property CodPesCpd_cpds() As JoinCondition
					Get
					
						Dim where As JoinCondition

						If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesCpd_cpds) Then

							where = _clause.JoinConditions(ColumnNames.CodPesCpd_cpds)

						Else

							where = New JoinCondition(ColumnNames.CodPesCpd_cpds, Parameters.CodPesCpd_cpds, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDesconto")
							_clause.AddJoinCondition(where)							
											
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property NumCpd_cpds() As JoinCondition
					Get
					
						Dim where As JoinCondition

						If _clause.JoinConditions.ContainsKey(ColumnNames.NumCpd_cpds) Then

							where = _clause.JoinConditions(ColumnNames.NumCpd_cpds)

						Else

							where = New JoinCondition(ColumnNames.NumCpd_cpds, Parameters.NumCpd_cpds, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDesconto")
							_clause.AddJoinCondition(where)							
											
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property EmpresaDct_cpds() As JoinCondition
					Get
					
						Dim where As JoinCondition

						If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaDct_cpds) Then

							where = _clause.JoinConditions(ColumnNames.EmpresaDct_cpds)

						Else

							where = New JoinCondition(ColumnNames.EmpresaDct_cpds, Parameters.EmpresaDct_cpds, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDesconto")
							_clause.AddJoinCondition(where)							
											
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property ObraDct_cpds() As JoinCondition
					Get
					
						Dim where As JoinCondition

						If _clause.JoinConditions.ContainsKey(ColumnNames.ObraDct_cpds) Then

							where = _clause.JoinConditions(ColumnNames.ObraDct_cpds)

						Else

							' The VarChar(5) parameter goes with the ObraDct_cpds join condition.
							where = New JoinCondition(ColumnNames.ObraDct_cpds, Parameters.ObraDct_cpds, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDesconto")
							_clause.AddJoinCondition(where)							
											
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property NumVendDct_cpds() As JoinCondition
					Get
					
						Dim where As JoinCondition

						If _clause.JoinConditions.ContainsKey(ColumnNames.NumVendDct_cpds) Then

							where = _clause.JoinConditions(ColumnNames.NumVendDct_cpds)

						Else

							where = New JoinCondition(ColumnNames.NumVendDct_cpds, Parameters.NumVendDct_cpds, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDesconto")
							_clause.AddJoinCondition(where)							
											
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property TipoDct_cpds() As JoinCondition
					Get
					
						Dim where As JoinCondition

						If _clause.JoinConditions.ContainsKey(ColumnNames.TipoDct_cpds) Then

							where = _clause.JoinConditions(ColumnNames.TipoDct_cpds)

						Else

							where = New JoinCondition(ColumnNames.TipoDct_cpds, Parameters.TipoDct_cpds, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDesconto")
							_clause.AddJoinCondition(where)							
											
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property NumParcDct_cpds() As JoinCondition
					Get
					
						Dim where As JoinCondition

						If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcDct_cpds) Then

							where = _clause.JoinConditions(ColumnNames.NumParcDct_cpds)

						Else

							where = New JoinCondition(ColumnNames.NumParcDct_cpds, Parameters.NumParcDct_cpds, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDesconto")
							_clause.AddJoinCondition(where)							
											
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property NumParcGerDct_cpds() As JoinCondition
					Get
					
						Dim where As JoinCondition

						If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGerDct_cpds) Then

							where = _clause.JoinConditions(ColumnNames.NumParcGerDct_cpds)

						Else

							where = New JoinCondition(ColumnNames.NumParcGerDct_cpds, Parameters.NumParcGerDct_cpds, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDesconto")
							_clause.AddJoinCondition(where)							
											
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property NumDct_cpds() As JoinCondition
					Get
					
						Dim where As JoinCondition

						If _clause.JoinConditions.ContainsKey(ColumnNames.NumDct_cpds) Then

							where = _clause.JoinConditions(ColumnNames.NumDct_cpds)

						Else

							where = New JoinCondition(ColumnNames.NumDct_cpds, Parameters.NumDct_cpds, "", WhereParameter.Operand.Equal, False, Nothing, "CustasProprietarioDesconto")
							_clause.AddJoinCondition(where)							
											
						End If

						Return where
					End Get
				End Property
	
				''' <summary>
				''' The shared join parameter that these properties read and add to.
				''' </summary>
				Private _clause As JoinParameter
			End Class
		
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
				Dim where As JoinCondition
				Dim FromTableColumnName As String
				
				If FromJoinClause Is Nothing Then 					
					
					' With no source clause the key has no alias or brackets. It can match a key
					' the tear-off created for a column of the same name.
					FromTableColumnName = ColumnParameter.Name.Replace("@", "")
				
				Else
				
					FromTableColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
					
				End If
				
				' If the key already exists, the stored condition is returned and the Operand
				' argument is ignored, so a second call cannot change the operator.
				If _joinparameter.JoinConditions.ContainsKey(FromTableColumnName) Then

					where = _joinparameter.JoinConditions(FromTableColumnName)

				Else

					' The table argument is Nothing here, unlike the tear-off conditions, which
					' name CustasProprietarioDesconto.
					where = New JoinCondition(FromTableColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(where)							
											
				End If

				Return where

			End Function
		
			''' <summary>
			''' Cached per wrapper. JoinsProxy.Item returns a new JoinClause on each read, so this
			''' cache lasts only as long as the caller keeps the wrapper; the condition itself stays
			''' in the JoinParameter.
			''' </summary>
			Public ReadOnly Property EmpresaCpd_cpds() As JoinCondition 
				Get
					If _EmpresaCpd_cpds_J Is Nothing Then
						_EmpresaCpd_cpds_J = TearOff.EmpresaCpd_cpds
					End If
					Return _EmpresaCpd_cpds_J
				End Get
			End Property

			Public ReadOnly Property ProdCpd_cpds() As JoinCondition 
				Get
					If _ProdCpd_cpds_J Is Nothing Then
						_ProdCpd_cpds_J = TearOff.ProdCpd_cpds
					End If
					Return _ProdCpd_cpds_J
				End Get
			End Property

			Public ReadOnly Property NumPerCpd_cpds() As JoinCondition 
				Get
					If _NumPerCpd_cpds_J Is Nothing Then
						_NumPerCpd_cpds_J = TearOff.NumPerCpd_cpds
					End If
					Return _NumPerCpd_cpds_J
				End Get
			End Property

			Public ReadOnly Property CodPesCpd_cpds() As JoinCondition 
				Get
					If _CodPesCpd_cpds_J Is Nothing Then
						_CodPesCpd_cpds_J = TearOff.CodPesCpd_cpds
					End If
					Return _CodPesCpd_cpds_J
				End Get
			End Property

			Public ReadOnly Property NumCpd_cpds() As JoinCondition 
				Get
					If _NumCpd_cpds_J Is Nothing Then
						_NumCpd_cpds_J = TearOff.NumCpd_cpds
					End If
					Return _NumCpd_cpds_J
				End Get
			End Property

			Public ReadOnly Property EmpresaDct_cpds() As JoinCondition 
				Get
					If _EmpresaDct_cpds_J Is Nothing Then
						_EmpresaDct_cpds_J = TearOff.EmpresaDct_cpds
					End If
					Return _EmpresaDct_cpds_J
				End Get
			End Property

			Public ReadOnly Property ObraDct_cpds() As JoinCondition 
				Get
					If _ObraDct_cpds_J Is Nothing Then
						_ObraDct_cpds_J = TearOff.ObraDct_cpds
					End If
					Return _ObraDct_cpds_J
				End Get
			End Property

			Public ReadOnly Property NumVendDct_cpds() As JoinCondition 
				Get
					If _NumVendDct_cpds_J Is Nothing Then
						_NumVendDct_cpds_J = TearOff.NumVendDct_cpds
					End If
					Return _NumVendDct_cpds_J
				End Get
			End Property

			Public ReadOnly Property TipoDct_cpds() As JoinCondition 
				Get
					If _TipoDct_cpds_J Is Nothing Then
						_TipoDct_cpds_J = TearOff.TipoDct_cpds
					End If
					Return _TipoDct_cpds_J
				End Get
			End Property

			Public ReadOnly Property NumParcDct_cpds() As JoinCondition 
				Get
					If _NumParcDct_cpds_J Is Nothing Then
						_NumParcDct_cpds_J = TearOff.NumParcDct_cpds
					End If
					Return _NumParcDct_cpds_J
				End Get
			End Property

			Public ReadOnly Property NumParcGerDct_cpds() As JoinCondition 
				Get
					If _NumParcGerDct_cpds_J Is Nothing Then
						_NumParcGerDct_cpds_J = TearOff.NumParcGerDct_cpds
					End If
					Return _NumParcGerDct_cpds_J
				End Get
			End Property

			Public ReadOnly Property NumDct_cpds() As JoinCondition 
				Get
					If _NumDct_cpds_J Is Nothing Then
						_NumDct_cpds_J = TearOff.NumDct_cpds
					End If
					Return _NumDct_cpds_J
				End Get
			End Property


			''' <summary>
			''' Per-wrapper caches of join conditions. ClearJoinConditions clears them together with
			''' the shared dictionary.
			''' </summary>
			Private _EmpresaCpd_cpds_J As JoinCondition = Nothing
			Private _ProdCpd_cpds_J As JoinCondition = Nothing
			Private _NumPerCpd_cpds_J As JoinCondition = Nothing
			Private _CodPesCpd_cpds_J As JoinCondition = Nothing
			Private _NumCpd_cpds_J As JoinCondition = Nothing
			Private _EmpresaDct_cpds_J As JoinCondition = Nothing
			Private _ObraDct_cpds_J As JoinCondition = Nothing
			Private _NumVendDct_cpds_J As JoinCondition = Nothing
			Private _TipoDct_cpds_J As JoinCondition = Nothing
			Private _NumParcDct_cpds_J As JoinCondition = Nothing
			Private _NumParcGerDct_cpds_J As JoinCondition = Nothing
			Private _NumDct_cpds_J As JoinCondition = Nothing

			''' <summary>
			''' The shared join parameter from the Joins list. All conditions and result columns are
			''' stored on it.
			''' </summary>
			Private _joinparameter As JoinParameter
			Private _tearOff As TearOffJoinParameter
			
		End Class
		
		''' <summary>
		''' A typed view over ListJoinsParameter that hands out JoinClause wrappers by alias.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>Public Class JoinsProxy
			Inherits ListJoinsParameter
			
			Public Sub New()
				MyBase.New()
			End Sub
		
			Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					' An unknown alias returns Nothing instead of raising an exception. A known
					' alias returns a new wrapper over the stored JoinParameter on every read.
					If MyBase.Contains(JoinedAlias) Then
						Return New JoinClause(MyBase.Item(JoinedAlias))
					Else
						Return Nothing
					End If
				End Get
			End Property
		End Class
		
    	''' <summary>
    	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For
    	''' example, with five rows, Item(2) rewinds and makes two MoveNext calls, ending on the
    	''' third row.
    	''' </summary>
    	Public Sub Item(ByVal Index As Integer)
			
    	    ' When Index is at or beyond RowCount, exactly RowCount - 1 moves are made from the
    	    ' first row. With three rows, Item(5) makes two moves and leaves the cursor on the
    	    ' last row.
    	    If (Index >= MyBase.RowCount) Then
            
                Dim j As Integer
            
                MyBase.Rewind()
                
                ' With RowCount 0, any Index of 0 or more reaches this branch and the loop body
                ' never runs, so only Rewind is called.
                For j = 0 To MyBase.RowCount - 2
                    MyBase.MoveNext()
                Next
    	        Return 
    	        
    	    ElseIf ( Index <= 0 ) Then
    	        
    	        ' A zero or negative Index below RowCount leaves the cursor on the first row.
    	        MyBase.Rewind()
    	        Return 
    	        
    	    End If
    	    
    	    MyBase.Rewind()
    	    
    	    Dim i As Integer
    		
    	    ' Index is known to be between 1 and RowCount - 1 here, so every MoveNext lands on an
    	    ' existing row.
    	    For i = 0 To Index - 1
    	        MyBase.MoveNext()
    	    Next
        	
    	End Sub
		
    	''' <summary>
    	''' Created once. SetJoins is called only on that first access, so the base Query and this
    	''' property keep pointing to the same list.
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
#End Region	

#End Region

#Region "Funçoes Auxiliares"
        ''' <summary>
        ''' The validation entry point shared by AddNew, Insert and Alter. It runs only the null
        ''' check.
        ''' </summary>
        Private Sub ValidaDados(ByVal objCustasProprietarioDescontoInfo As CustasProprietarioDescontoInfo)
            Try
                ValidaDadosNotNull(objCustasProprietarioDescontoInfo)

            Catch ex As Exception
                ' Throw with no argument rethrows the caught exception with its original stack
                ' trace, so the Try block adds no handling of its own.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Takes the key in the same alphabetical order as GetPrimaryKeyFields. Both Delete
        ''' overloads call it before touching the database.
        ''' </summary>
        Private Sub ValidaDELETE(ByVal CodPesCpd_cpds As Integer, ByVal EmpresaCpd_cpds As Short, ByVal EmpresaDct_cpds As Short, ByVal NumCpd_cpds As Integer, ByVal NumDct_cpds As Short, ByVal NumParcDct_cpds As Integer, ByVal NumParcGerDct_cpds As Integer, ByVal NumPerCpd_cpds As Integer, ByVal NumVendDct_cpds As Integer, ByVal ObraDct_cpds As String, ByVal ProdCpd_cpds As Integer, ByVal TipoDct_cpds As String)


        End Sub
        ''' <summary>
        ''' Collects the names of the two String key columns that are Nothing and throws
        ''' ExceptionValoresInvalidos once, with all of them. For example, if both are Nothing the
        ''' list is ObraDct_cpds,TipoDct_cpds, with a trailing comma.
        ''' </summary>
        Private Sub ValidaDadosNotNull(ByVal objCustasProprietarioDescontoInfo As CustasProprietarioDescontoInfo)
            Dim nnc As String = ""
            Try
                ' Only Nothing is rejected, so an empty string passes this check.
                If (objCustasProprietarioDescontoInfo.ObraDct_cpds Is Nothing) Then
                    nnc += "ObraDct_cpds,"
                End If
                If (objCustasProprietarioDescontoInfo.TipoDct_cpds Is Nothing) Then
                    nnc += "TipoDct_cpds,"
                End If

                If nnc <> "" Then
                    ' Thrown with an empty first argument and the collected names as the second.
                    Throw New ExceptionValoresInvalidos("", nnc)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

#Region "Insert"
        ''' <summary>
        ''' Validates, then either reuses a loaded row or appends a new one, and copies all twelve
        ''' values from the Info into the current row.
        ''' </summary>
        Public Overloads Sub AddNew(ByVal objCustasProprietarioDescontoInfo As CustasProprietarioDescontoInfo)
            Try
                ValidaDados(objCustasProprietarioDescontoInfo)
                ' With nothing loaded, a row is added directly without any search.
                If Not (Me.RowCount = 0) Then
                    MyBase.FindByPrimaryKey(objCustasProprietarioDescontoInfo)
                    ' EOF after the search means no loaded row matched the key, so a new row is
                    ' added. Otherwise the assignments below go to the row the search left
                    ' current.
                    If Me.DefaultView.EOF Then
                        MyBase.AddNew()
                    End If
                Else
                    MyBase.AddNew()
                End If

                ' The values go through the typed setters in column declaration order.
                Me.EmpresaCpd_cpds = objCustasProprietarioDescontoInfo.EmpresaCpd_cpds
                Me.ProdCpd_cpds = objCustasProprietarioDescontoInfo.ProdCpd_cpds
                Me.NumPerCpd_cpds = objCustasProprietarioDescontoInfo.NumPerCpd_cpds
                Me.CodPesCpd_cpds = objCustasProprietarioDescontoInfo.CodPesCpd_cpds
                Me.NumCpd_cpds = objCustasProprietarioDescontoInfo.NumCpd_cpds
                Me.EmpresaDct_cpds = objCustasProprietarioDescontoInfo.EmpresaDct_cpds
                Me.ObraDct_cpds = objCustasProprietarioDescontoInfo.ObraDct_cpds
                Me.NumVendDct_cpds = objCustasProprietarioDescontoInfo.NumVendDct_cpds
                Me.TipoDct_cpds = objCustasProprietarioDescontoInfo.TipoDct_cpds
                Me.NumParcDct_cpds = objCustasProprietarioDescontoInfo.NumParcDct_cpds
                Me.NumParcGerDct_cpds = objCustasProprietarioDescontoInfo.NumParcGerDct_cpds
                Me.NumDct_cpds = objCustasProprietarioDescontoInfo.NumDct_cpds
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Validates before handing the Info to the base Insert, so a failed check throws before
        ''' any base call.
        ''' </summary>
        Public Sub Insert(ByVal objCustasProprietarioDescontoInfo As CustasProprietarioDescontoInfo)
            Try
                ValidaDados(objCustasProprietarioDescontoInfo)

                MyBase.Insert(objCustasProprietarioDescontoInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#Region "Alter"
        ''' <summary>
        ''' Applies the same validation as Insert, then delegates to the base Alter.
        ''' </summary>
        Public Sub Alter(ByVal objCustasProprietarioDescontoInfo As CustasProprietarioDescontoInfo)
            Try
                ValidaDados(objCustasProprietarioDescontoInfo)

                MyBase.Alter(objCustasProprietarioDescontoInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

#Region "Delete"

        ''' <summary>
        ''' An overload that takes the key in alphabetical order. It copies the values into a new
        ''' Info and defers to the Info overload, so ValidaDELETE runs again there.
        ''' </summary>
        Public Sub Delete(ByVal CodPesCpd_cpds As Integer, ByVal EmpresaCpd_cpds As Short, ByVal EmpresaDct_cpds As Short, ByVal NumCpd_cpds As Integer, ByVal NumDct_cpds As Short, ByVal NumParcDct_cpds As Integer, ByVal NumParcGerDct_cpds As Integer, ByVal NumPerCpd_cpds As Integer, ByVal NumVendDct_cpds As Integer, ByVal ObraDct_cpds As String, ByVal ProdCpd_cpds As Integer, ByVal TipoDct_cpds As String)
            Try
                ValidaDELETE(CodPesCpd_cpds, EmpresaCpd_cpds, EmpresaDct_cpds, NumCpd_cpds, NumDct_cpds, NumParcDct_cpds, NumParcGerDct_cpds, NumPerCpd_cpds, NumVendDct_cpds, ObraDct_cpds, ProdCpd_cpds, TipoDct_cpds)

                ' The Info carries only the twelve key values, which here are all of the table's
                ' columns.
                Dim objCustasProprietarioDescontoInfo As New CustasProprietarioDescontoInfo

                objCustasProprietarioDescontoInfo.EmpresaCpd_cpds = EmpresaCpd_cpds
				objCustasProprietarioDescontoInfo.ProdCpd_cpds = ProdCpd_cpds
				objCustasProprietarioDescontoInfo.NumPerCpd_cpds = NumPerCpd_cpds
				objCustasProprietarioDescontoInfo.CodPesCpd_cpds = CodPesCpd_cpds
				objCustasProprietarioDescontoInfo.NumCpd_cpds = NumCpd_cpds
				objCustasProprietarioDescontoInfo.EmpresaDct_cpds = EmpresaDct_cpds
				objCustasProprietarioDescontoInfo.ObraDct_cpds = ObraDct_cpds
				objCustasProprietarioDescontoInfo.NumVendDct_cpds = NumVendDct_cpds
				objCustasProprietarioDescontoInfo.TipoDct_cpds = TipoDct_cpds
				objCustasProprietarioDescontoInfo.NumParcDct_cpds = NumParcDct_cpds
				objCustasProprietarioDescontoInfo.NumParcGerDct_cpds = NumParcGerDct_cpds
				objCustasProprietarioDescontoInfo.NumDct_cpds = NumDct_cpds

                ' Me.Delete with an Info argument resolves to the overload below.
                Me.Delete(objCustasProprietarioDescontoInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Deletes through the base class first. Then, if rows are loaded, it removes the same key
        ''' from the local recordset, so the loaded rows no longer include the deleted one.
        ''' </summary>
        Public Sub Delete(ByVal objCustasProprietarioDescontoInfo As CustasProprietarioDescontoInfo)
            Try
                ValidaDELETE(objCustasProprietarioDescontoInfo.CodPesCpd_cpds, objCustasProprietarioDescontoInfo.EmpresaCpd_cpds, objCustasProprietarioDescontoInfo.EmpresaDct_cpds, objCustasProprietarioDescontoInfo.NumCpd_cpds, objCustasProprietarioDescontoInfo.NumDct_cpds, objCustasProprietarioDescontoInfo.NumParcDct_cpds, objCustasProprietarioDescontoInfo.NumParcGerDct_cpds, objCustasProprietarioDescontoInfo.NumPerCpd_cpds, objCustasProprietarioDescontoInfo.NumVendDct_cpds, objCustasProprietarioDescontoInfo.ObraDct_cpds, objCustasProprietarioDescontoInfo.ProdCpd_cpds, objCustasProprietarioDescontoInfo.TipoDct_cpds)

                MyBase.Delete(objCustasProprietarioDescontoInfo)

                ' With no loaded rows there is nothing local to remove, and the search is skipped.
                If Not (Me.RowCount = 0) Then
                    ' Position and filter are saved first, since the search below changes the
                    ' current row. RestaurarPosicaoFiltro puts them back afterwards.
                    MyBase.ArmazenarPosicaoEFiltro()
                    ' A separate Info holding the key is built for the search, and all twelve
                    ' values are copied into it.
                    Dim objCustasProprietarioDescontoInfo1 As New CustasProprietarioDescontoInfo

                    objCustasProprietarioDescontoInfo1.EmpresaCpd_cpds = objCustasProprietarioDescontoInfo.EmpresaCpd_cpds
					objCustasProprietarioDescontoInfo1.ProdCpd_cpds = objCustasProprietarioDescontoInfo.ProdCpd_cpds
					objCustasProprietarioDescontoInfo1.NumPerCpd_cpds = objCustasProprietarioDescontoInfo.NumPerCpd_cpds
					objCustasProprietarioDescontoInfo1.CodPesCpd_cpds = objCustasProprietarioDescontoInfo.CodPesCpd_cpds
					objCustasProprietarioDescontoInfo1.NumCpd_cpds = objCustasProprietarioDescontoInfo.NumCpd_cpds
					objCustasProprietarioDescontoInfo1.EmpresaDct_cpds = objCustasProprietarioDescontoInfo.EmpresaDct_cpds
					objCustasProprietarioDescontoInfo1.ObraDct_cpds = objCustasProprietarioDescontoInfo.ObraDct_cpds
					objCustasProprietarioDescontoInfo1.NumVendDct_cpds = objCustasProprietarioDescontoInfo.NumVendDct_cpds
					objCustasProprietarioDescontoInfo1.TipoDct_cpds = objCustasProprietarioDescontoInfo.TipoDct_cpds
					objCustasProprietarioDescontoInfo1.NumParcDct_cpds = objCustasProprietarioDescontoInfo.NumParcDct_cpds
					objCustasProprietarioDescontoInfo1.NumParcGerDct_cpds = objCustasProprietarioDescontoInfo.NumParcGerDct_cpds
					objCustasProprietarioDescontoInfo1.NumDct_cpds = objCustasProprietarioDescontoInfo.NumDct_cpds

                    MyBase.FindByPrimaryKey(objCustasProprietarioDescontoInfo1)

                    ' Only a found row is removed. Both Delete and AcceptChanges use
                    ' adAffectCurrent, so only that one row is deleted and accepted.
                    If Not Me.DefaultView.EOF Then
                        Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                    End If

                    ' Runs whether or not a row was found, restoring the saved position and filter
                    ' either way.
                    MyBase.RestaurarPosicaoFiltro()


                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

#Region "GetInfoData"

        ''' <summary>
        ''' Copies the twelve columns of the current row into a new Info through the typed getters.
        ''' </summary>
        Public Function GetInfoData() As CustasProprietarioDescontoInfo

            Dim objReturnInfo As New CustasProprietarioDescontoInfo()

            ' The condition is false when BOF or EOF is true, which means there is no current
            ' row. In that case the returned object keeps its default values and is not Nothing.
            If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
                objReturnInfo.EmpresaCpd_cpds = Me.EmpresaCpd_cpds
				objReturnInfo.ProdCpd_cpds = Me.ProdCpd_cpds
				objReturnInfo.NumPerCpd_cpds = Me.NumPerCpd_cpds
				objReturnInfo.CodPesCpd_cpds = Me.CodPesCpd_cpds
				objReturnInfo.NumCpd_cpds = Me.NumCpd_cpds
				objReturnInfo.EmpresaDct_cpds = Me.EmpresaDct_cpds
				objReturnInfo.ObraDct_cpds = Me.ObraDct_cpds
				objReturnInfo.NumVendDct_cpds = Me.NumVendDct_cpds
				objReturnInfo.TipoDct_cpds = Me.TipoDct_cpds
				objReturnInfo.NumParcDct_cpds = Me.NumParcDct_cpds
				objReturnInfo.NumParcGerDct_cpds = Me.NumParcGerDct_cpds
				objReturnInfo.NumDct_cpds = Me.NumDct_cpds
            End If

            ' Always returns a new object, so callers get a separate copy of the values rather
            ' than a view of the row.
            Return objReturnInfo

        End Function

#End Region

End Class
