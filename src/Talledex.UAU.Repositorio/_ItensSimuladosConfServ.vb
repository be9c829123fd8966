' Maps one database table, named by QuerySource, onto an ADO recordset-backed entity. Typed and
' string-form properties read and write the current row. LoadAll and LoadByPrimaryKey fill the
' recordset with SELECT statements, and the Get*Command overrides give the base class INSERT,
' UPDATE and DELETE commands. Nested WhereClause, AggregateClause and JoinClause objects register
' conditions on the entity's Query and cache what they registered. The Info-based AddNew, Insert,
' Alter and Delete methods validate an ItensSimuladosConfServInfo before copying it into the
' recordset or passing it to the base class.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

	'''<summary>
	''' A Data Access Object (DAO) para objeto [ItensSimuladosConfServ].
	'''</summary>
Public MustInherit Class _ItensSimuladosConfServ
	Inherits SqlClientEntity

#Region " Construtores "
		''' <summary>
		''' Every SQL string built in this class uses this table name, and so does every where
		''' parameter registered on the Query. It must be set before any load, save or filter call.
		''' </summary>
		Public Sub New()
			Me.QuerySource = "ItensSimuladosConfServ"
		End Sub
#End Region

#Region " AddNew "
		''' <summary>
		''' Only delegates to the base row creation. The Info overload further down checks whether
		''' the key already exists in the loaded rows before it calls the base method.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
			
		End Sub
#End Region


#Region " LoadAll "

	''' <summary>
	''' Carrega todos os registros da table [ ItensSimuladosConfServ]
	''' </summary>
	''' <returns>Retorna true ou false indicando se a operação foi bem sucedida.</returns>
	Public Function LoadAll() As Boolean
	
		' No filter values are needed, so Nothing is passed as the parameter list. The statement
		' selects every row and column of QuerySource without brackets around the name. The
		' Boolean result comes straight from LoadFromSql.
		Dim listaParametros As ListDictionary = Nothing		
        
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
	End Function
	
#End Region

#Region "LoadByPrimaryKey"
	''' <summary>
	''' Carrega um registro da  [ ItensSimuladosConfServ],
	''' com base na chave primária da table.
	''' </summary>
	''' <returns>Retorna true ou false indicando se a operação foi bem sucedida.</returns>
	Public Overridable Function LoadByPrimaryKey(CodForn_SimcServ As Integer, Condicao_SimcServ As Byte, Cotacao_SimcServ As Integer, Empresa_SimcServ As Short, NumSimu_SimcServ As Short, Obra_SimcServ As String, Serv_SimcServ As String) As Boolean

		' Values are added in the same key order that GetPrimaryKeyFields and GetDeleteCommand
		' use. Each shared Parameter definition is paired with the caller's value of the matching
		' type.
		Dim listaParametros As ListDictionary = New ListDictionary	
		Dim wherePrimaryKey As String = ""

		listaParametros.Add(Parameters.CodForn_SimcServ, CodForn_SimcServ)
		listaParametros.Add(Parameters.Condicao_SimcServ, Condicao_SimcServ)
		listaParametros.Add(Parameters.Cotacao_SimcServ, Cotacao_SimcServ)
		listaParametros.Add(Parameters.Empresa_SimcServ, Empresa_SimcServ)
		listaParametros.Add(Parameters.NumSimu_SimcServ, NumSimu_SimcServ)
		listaParametros.Add(Parameters.Obra_SimcServ, Obra_SimcServ)
		listaParametros.Add(Parameters.Serv_SimcServ, Serv_SimcServ)
		' The text built from the seven-entry parameter list comes first in the final statement,
		' ahead of the SELECT and the key predicate.
		Dim sqlDeclararParameter As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

		' At this point wherePrimaryKey is still an empty string, so this line ends with "WHERE ".
		' The predicate is computed on the next line and concatenated on the return line, so the
		' final text is the parameter text, then SELECT * FROM [table] WHERE, then the predicate.
		sqlDeclararParameter = sqlDeclararParameter + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		' The same list is handed to LoadFromSql, so the values the caller passed are bound to the
		' statement. The method returns whatever LoadFromSql reports.
		Return MyBase.LoadFromSql(sqlDeclararParameter + wherePrimaryKey, listaParametros, CommandTypeEnum.adCmdText)

	End Function
#End Region

#Region " ColumnNames "
	''' <summary>
	''' The Static local keeps one ItensSimuladosConfServColumnNames per entity instance. It is
	''' created on the first call and the same object is returned on every later call. It wraps the
	''' column-name constants in properties because the ColumnNames class is marked not COM-visible.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensSimuladosConfServColumnNames
		Static objColumnNames As ItensSimuladosConfServColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New ItensSimuladosConfServColumnNames()
		End If
		Return objColumnNames
	End Function

	''' <summary>
	''' ComClass exposes this wrapper to COM clients. Each property returns the matching ColumnNames
	''' constant, so a column added to ColumnNames reaches COM callers only if a property is also
	''' added here.
	''' </summary>
	<ComClass()>
	Public Class ItensSimuladosConfServColumnNames
		Public ReadOnly Property Empresa_SimcServ() As String
			Get
				Return ColumnNames.Empresa_SimcServ
			End Get
		End Property
		Public ReadOnly Property Obra_SimcServ() As String
			Get
				Return ColumnNames.Obra_SimcServ
			End Get
		End Property
		Public ReadOnly Property Cotacao_SimcServ() As String
			Get
				Return ColumnNames.Cotacao_SimcServ
			End Get
		End Property
		Public ReadOnly Property NumSimu_SimcServ() As String
			Get
				Return ColumnNames.NumSimu_SimcServ
			End Get
		End Property
		Public ReadOnly Property Serv_SimcServ() As String
			Get
				Return ColumnNames.Serv_SimcServ
			End Get
		End Property
		Public ReadOnly Property CodForn_SimcServ() As String
			Get
				Return ColumnNames.CodForn_SimcServ
			End Get
		End Property
		Public ReadOnly Property QtdeSimu_SimcServ() As String
			Get
				Return ColumnNames.QtdeSimu_SimcServ
			End Get
		End Property
		Public ReadOnly Property Aprovado_SimcServ() As String
			Get
				Return ColumnNames.Aprovado_SimcServ
			End Get
		End Property
		Public ReadOnly Property Preco_SimcServ() As String
			Get
				Return ColumnNames.Preco_SimcServ
			End Get
		End Property
		Public ReadOnly Property Status_SimcServ() As String
			Get
				Return ColumnNames.Status_SimcServ
			End Get
		End Property
		Public ReadOnly Property Condicao_SimcServ() As String
			Get
				Return ColumnNames.Condicao_SimcServ
			End Get
		End Property

	End Class

	''' <summary>
	''' These constants hold the exact column names. GetField, IsColumnNull and SetColumnNull take
	''' them as keys, and they also name the columns of where parameters. Changing one changes what
	''' the base class looks up in the recordset.
	''' </summary>
	<ComVisible(False)>
	Public class ColumnNames
	Inherits Object
	
		Public Const Empresa_SimcServ As String = "Empresa_SimcServ"
		Public Const Obra_SimcServ As String = "Obra_SimcServ"
		Public Const Cotacao_SimcServ As String = "Cotacao_SimcServ"
		Public Const NumSimu_SimcServ As String = "NumSimu_SimcServ"
		Public Const Serv_SimcServ As String = "Serv_SimcServ"
		Public Const CodForn_SimcServ As String = "CodForn_SimcServ"
		Public Const QtdeSimu_SimcServ As String = "QtdeSimu_SimcServ"
		Public Const Aprovado_SimcServ As String = "Aprovado_SimcServ"
		Public Const Preco_SimcServ As String = "Preco_SimcServ"
		Public Const Status_SimcServ As String = "Status_SimcServ"
		Public Const Condicao_SimcServ As String = "Condicao_SimcServ"

	End Class
#End Region	

#Region " Properties "
		''' <summary>
		''' Typed accessor for the current recordset row. The getter and setter pass the matching
		''' MyFields slot and column name to GetField and convert through the base helper for the
		''' column's type, here Short. They act on whichever row the cursor is on, so position the
		''' cursor first with Item, Rewind or FindByPrimaryKey.
		''' </summary>
		Public Overridable Property Empresa_SimcServ As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_SimcServ, ColumnNames.Empresa_SimcServ))
			End Get
			
			Set(ByVal value As Short)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_SimcServ, ColumnNames.Empresa_SimcServ), value)
			End Set
		End Property
		''' <summary>
		''' One of the two String columns. Together with Serv_SimcServ it is the only column that
		''' ValidaDadosNotNull checks for Nothing.
		''' </summary>
		Public Overridable Property Obra_SimcServ As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_SimcServ, ColumnNames.Obra_SimcServ))
			End Get
			
			Set(ByVal value As String)
				MyBase.SetString(MyBase.GetField(fields.Obra_SimcServ, ColumnNames.Obra_SimcServ), value)
			End Set
		End Property
		''' <summary>
		''' Integer column paired with the SqlDbType.Int parameter. It is read and written through
		''' GetInteger and SetInteger on the current row.
		''' </summary>
		Public Overridable Property Cotacao_SimcServ As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Cotacao_SimcServ, ColumnNames.Cotacao_SimcServ))
			End Get
			
			Set(ByVal value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.Cotacao_SimcServ, ColumnNames.Cotacao_SimcServ), value)
			End Set
		End Property
		Public Overridable Property NumSimu_SimcServ As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.NumSimu_SimcServ, ColumnNames.NumSimu_SimcServ))
			End Get
			
			Set(ByVal value As Short)
				MyBase.SetShort(MyBase.GetField(fields.NumSimu_SimcServ, ColumnNames.NumSimu_SimcServ), value)
			End Set
		End Property
		Public Overridable Property Serv_SimcServ As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Serv_SimcServ, ColumnNames.Serv_SimcServ))
			End Get
			
			Set(ByVal value As String)
				MyBase.SetString(MyBase.GetField(fields.Serv_SimcServ, ColumnNames.Serv_SimcServ), value)
			End Set
		End Property
		Public Overridable Property CodForn_SimcServ As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_SimcServ, ColumnNames.CodForn_SimcServ))
			End Get
			
			Set(ByVal value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.CodForn_SimcServ, ColumnNames.CodForn_SimcServ), value)
			End Set
		End Property
		''' <summary>
		''' QtdeSimu_SimcServ and Preco_SimcServ are the only Double columns. AddNew and GetInfoData
		''' check IsColumnNull around these two accessors instead of always reading or writing them.
		''' </summary>
		Public Overridable Property QtdeSimu_SimcServ As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.QtdeSimu_SimcServ, ColumnNames.QtdeSimu_SimcServ))
			End Get
			
			Set(ByVal value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.QtdeSimu_SimcServ, ColumnNames.QtdeSimu_SimcServ), value)
			End Set
		End Property
		''' <summary>
		''' Byte columns (Aprovado, Status and Condicao) pair with TinyInt parameters.
		''' Condicao_SimcServ is also part of the primary key.
		''' </summary>
		Public Overridable Property Aprovado_SimcServ As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Aprovado_SimcServ, ColumnNames.Aprovado_SimcServ))
			End Get
			
			Set(ByVal value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Aprovado_SimcServ, ColumnNames.Aprovado_SimcServ), value)
			End Set
		End Property
		Public Overridable Property Preco_SimcServ As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Preco_SimcServ, ColumnNames.Preco_SimcServ))
			End Get
			
			Set(ByVal value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.Preco_SimcServ, ColumnNames.Preco_SimcServ), value)
			End Set
		End Property
		Public Overridable Property Status_SimcServ As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Status_SimcServ, ColumnNames.Status_SimcServ))
			End Get
			
			Set(ByVal value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Status_SimcServ, ColumnNames.Status_SimcServ), value)
			End Set
		End Property
		Public Overridable Property Condicao_SimcServ As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Condicao_SimcServ, ColumnNames.Condicao_SimcServ))
			End Get
			
			Set(ByVal value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Condicao_SimcServ, ColumnNames.Condicao_SimcServ), value)
			End Set
		End Property
	
#End Region

#Region "String Properties"

	    ''' <summary>
	    ''' String form of Empresa_SimcServ. A null column reads as String.Empty, and assigning
	    ''' String.Empty stores a database null instead of a number. Any other text is converted by
	    ''' SetShortAsString and written through the typed property above, so it follows the same
	    ''' GetField path.
	    ''' </summary>
	    Public Overridable Property s_Empresa_SimcServ As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Empresa_SimcServ) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_SimcServ, ColumnNames.Empresa_SimcServ))
				End If

			End Get

			Set(ByVal Value As String)
	            ' VB's = operator treats Nothing as equal to String.Empty, so assigning Nothing
	            ' also nulls the column.
	            If String.Empty = value Then
	                MyBase.SetColumnNull(ColumnNames.Empresa_SimcServ)
	            Else 
				    Empresa_SimcServ = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property
	    ''' <summary>
	    ''' Same pattern for a text column. An empty string can never be stored as a value through
	    ''' this property, because it always becomes a database null.
	    ''' </summary>
	    Public Overridable Property s_Obra_SimcServ As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Obra_SimcServ) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_SimcServ, ColumnNames.Obra_SimcServ))
				End If

			End Get

			Set(ByVal Value As String)
	            If String.Empty = value Then
	                MyBase.SetColumnNull(ColumnNames.Obra_SimcServ)
	            Else 
				    Obra_SimcServ = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property
	    ''' <summary>
	    ''' Integer key column in string form. The conversion goes through SetIntegerAsString before
	    ''' the typed Cotacao_SimcServ setter runs.
	    ''' </summary>
	    Public Overridable Property s_Cotacao_SimcServ As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Cotacao_SimcServ) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cotacao_SimcServ, ColumnNames.Cotacao_SimcServ))
				End If

			End Get

			Set(ByVal Value As String)
	            If String.Empty = value Then
	                MyBase.SetColumnNull(ColumnNames.Cotacao_SimcServ)
	            Else 
				    Cotacao_SimcServ = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
	    Public Overridable Property s_NumSimu_SimcServ As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumSimu_SimcServ) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.NumSimu_SimcServ, ColumnNames.NumSimu_SimcServ))
				End If

			End Get

			Set(ByVal Value As String)
	            If String.Empty = value Then
	                MyBase.SetColumnNull(ColumnNames.NumSimu_SimcServ)
	            Else 
				    NumSimu_SimcServ = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property
	    Public Overridable Property s_Serv_SimcServ As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Serv_SimcServ) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_SimcServ, ColumnNames.Serv_SimcServ))
				End If

			End Get

			Set(ByVal Value As String)
	            If String.Empty = value Then
	                MyBase.SetColumnNull(ColumnNames.Serv_SimcServ)
	            Else 
				    Serv_SimcServ = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property
	    Public Overridable Property s_CodForn_SimcServ As String
			Get
				If MyBase.IsColumnNull(ColumnNames.CodForn_SimcServ) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_SimcServ, ColumnNames.CodForn_SimcServ))
				End If

			End Get

			Set(ByVal Value As String)
	            If String.Empty = value Then
	                MyBase.SetColumnNull(ColumnNames.CodForn_SimcServ)
	            Else 
				    CodForn_SimcServ = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
	    ''' <summary>
	    ''' Example: setting s_QtdeSimu_SimcServ to "" nulls the column, and the getter then returns
	    ''' "" rather than a number. Any other text passes through SetDoubleAsString before reaching
	    ''' the Double property.
	    ''' </summary>
	    Public Overridable Property s_QtdeSimu_SimcServ As String
			Get
				If MyBase.IsColumnNull(ColumnNames.QtdeSimu_SimcServ) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeSimu_SimcServ, ColumnNames.QtdeSimu_SimcServ))
				End If

			End Get

			Set(ByVal Value As String)
	            If String.Empty = value Then
	                MyBase.SetColumnNull(ColumnNames.QtdeSimu_SimcServ)
	            Else 
				    QtdeSimu_SimcServ = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property
	    Public Overridable Property s_Aprovado_SimcServ As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Aprovado_SimcServ) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Aprovado_SimcServ, ColumnNames.Aprovado_SimcServ))
				End If

			End Get

			Set(ByVal Value As String)
	            If String.Empty = value Then
	                MyBase.SetColumnNull(ColumnNames.Aprovado_SimcServ)
	            Else 
				    Aprovado_SimcServ = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property
	    ''' <summary>
	    ''' Works like s_QtdeSimu_SimcServ. The null check in the getter runs before GetField is
	    ''' reached, so a null price never goes through GetDoubleAsString.
	    ''' </summary>
	    Public Overridable Property s_Preco_SimcServ As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Preco_SimcServ) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_SimcServ, ColumnNames.Preco_SimcServ))
				End If

			End Get

			Set(ByVal Value As String)
	            If String.Empty = value Then
	                MyBase.SetColumnNull(ColumnNames.Preco_SimcServ)
	            Else 
				    Preco_SimcServ = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property
	    Public Overridable Property s_Status_SimcServ As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Status_SimcServ) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_SimcServ, ColumnNames.Status_SimcServ))
				End If

			End Get

			Set(ByVal Value As String)
	            If String.Empty = value Then
	                MyBase.SetColumnNull(ColumnNames.Status_SimcServ)
	            Else 
				    Status_SimcServ = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property
	    ''' <summary>
	    ''' Byte key column. Setting "" nulls a column that GetPrimaryKeyFields lists as part of the
	    ''' key.
	    ''' </summary>
	    Public Overridable Property s_Condicao_SimcServ As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Condicao_SimcServ) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Condicao_SimcServ, ColumnNames.Condicao_SimcServ))
				End If

			End Get

			Set(ByVal Value As String)
	            If String.Empty = value Then
	                MyBase.SetColumnNull(ColumnNames.Condicao_SimcServ)
	            Else 
				    Condicao_SimcServ = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property
	
	#End Region	

#Region "Where Clause"
	    ''' <summary>
	    ''' Builds equality filters on the entity's Query. The first read of a column property
	    ''' creates a WhereParameter through the tear-off and registers it. Later reads return the
	    ''' cached object, so the same column is not added twice. Call WhereClauseReset to clear
	    ''' both the cache and the Query's list before building a different filter.
	    ''' </summary>
	    <ComVisible(False)>
	    Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the outer properties, every read of a property here constructs and registers a
		''' new WhereParameter on the Query, tagged with QuerySource and the EQUAL operand. Reading
		''' one twice adds two conditions, so normal callers go through the cached properties of
		''' WhereClause.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

	
			Public ReadOnly Property Empresa_SimcServ() As WhereParameter
				Get
					' The column name and Parameter definition come from ColumnNames and
					' Parameters. The filter value is therefore described with the same type and
					' size that CreateParameters uses for inserts and updates.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_SimcServ, Parameters.Empresa_SimcServ, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property Obra_SimcServ() As WhereParameter
				Get
					' Uses the VarChar parameter of size 5 from Parameters, so the filter value is
					' described with that size.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_SimcServ, Parameters.Obra_SimcServ, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property Cotacao_SimcServ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cotacao_SimcServ, Parameters.Cotacao_SimcServ, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property NumSimu_SimcServ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSimu_SimcServ, Parameters.NumSimu_SimcServ, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property Serv_SimcServ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_SimcServ, Parameters.Serv_SimcServ, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property CodForn_SimcServ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_SimcServ, Parameters.CodForn_SimcServ, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property QtdeSimu_SimcServ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeSimu_SimcServ, Parameters.QtdeSimu_SimcServ, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property Aprovado_SimcServ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovado_SimcServ, Parameters.Aprovado_SimcServ, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property Preco_SimcServ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_SimcServ, Parameters.Preco_SimcServ, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property Status_SimcServ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_SimcServ, Parameters.Status_SimcServ, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property Condicao_SimcServ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Condicao_SimcServ, Parameters.Condicao_SimcServ, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	

			''' <summary>
			''' Back-reference to the owning clause. It is used to reach that clause's entity, its
			''' Query and its QuerySource.
			''' </summary>
			Private _clause as WhereClause
		

	 		Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
		End Class
#End Region

		''' <summary>
		''' Clearing only the cached fields would leave old conditions on the Query. Flushing only
		''' the Query would leave cached objects that are no longer registered. Both steps are done
		''' here so that the next property read registers a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_SimcServ_W = Nothing
			_Obra_SimcServ_W = Nothing
			_Cotacao_SimcServ_W = Nothing
			_NumSimu_SimcServ_W = Nothing
			_Serv_SimcServ_W = Nothing
			_CodForn_SimcServ_W = Nothing
			_QtdeSimu_SimcServ_W = Nothing
			_Aprovado_SimcServ_W = Nothing
			_Preco_SimcServ_W = Nothing
			_Status_SimcServ_W = Nothing
			_Condicao_SimcServ_W = Nothing

				' Removes every where parameter from the shared Query, including any added
				' directly through the tear-off.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Cache for the Empresa_SimcServ filter. It is Nothing until the first read and again
		''' after WhereClauseReset. The other _W fields in this class follow the same rule.
		''' </summary>
		Private _Empresa_SimcServ_W As WhereParameter = Nothing
		Public ReadOnly Property Empresa_SimcServ() As WhereParameter 
			Get
				' Only the first read goes through the tear-off and registers a parameter. The
				' returned object can then be set up by the caller and stays the one in the Query.
				If _Empresa_SimcServ_W Is Nothing Then
					_Empresa_SimcServ_W = TearOff.Empresa_SimcServ
				End If
				Return _Empresa_SimcServ_W
			End Get
		End Property
		
		Private _Obra_SimcServ_W As WhereParameter = Nothing
		Public ReadOnly Property Obra_SimcServ() As WhereParameter 
			Get
				If _Obra_SimcServ_W Is Nothing Then
					_Obra_SimcServ_W = TearOff.Obra_SimcServ
				End If
				Return _Obra_SimcServ_W
			End Get
		End Property
		
		Private _Cotacao_SimcServ_W As WhereParameter = Nothing
		Public ReadOnly Property Cotacao_SimcServ() As WhereParameter 
			Get
				If _Cotacao_SimcServ_W Is Nothing Then
					_Cotacao_SimcServ_W = TearOff.Cotacao_SimcServ
				End If
				Return _Cotacao_SimcServ_W
			End Get
		End Property
		
		Private _NumSimu_SimcServ_W As WhereParameter = Nothing
		Public ReadOnly Property NumSimu_SimcServ() As WhereParameter 
			Get
				If _NumSimu_SimcServ_W Is Nothing Then
					_NumSimu_SimcServ_W = TearOff.NumSimu_SimcServ
				End If
				Return _NumSimu_SimcServ_W
			End Get
		End Property
		
		Private _Serv_SimcServ_W As WhereParameter = Nothing
		Public ReadOnly Property Serv_SimcServ() As WhereParameter 
			Get
				If _Serv_SimcServ_W Is Nothing Then
					_Serv_SimcServ_W = TearOff.Serv_SimcServ
				End If
				Return _Serv_SimcServ_W
			End Get
		End Property
		
		Private _CodForn_SimcServ_W As WhereParameter = Nothing
		Public ReadOnly Property CodForn_SimcServ() As WhereParameter 
			Get
				If _CodForn_SimcServ_W Is Nothing Then
					_CodForn_SimcServ_W = TearOff.CodForn_SimcServ
				End If
				Return _CodForn_SimcServ_W
			End Get
		End Property
		
		Private _QtdeSimu_SimcServ_W As WhereParameter = Nothing
		Public ReadOnly Property QtdeSimu_SimcServ() As WhereParameter 
			Get
				If _QtdeSimu_SimcServ_W Is Nothing Then
					_QtdeSimu_SimcServ_W = TearOff.QtdeSimu_SimcServ
				End If
				Return _QtdeSimu_SimcServ_W
			End Get
		End Property
		
		Private _Aprovado_SimcServ_W As WhereParameter = Nothing
		Public ReadOnly Property Aprovado_SimcServ() As WhereParameter 
			Get
				If _Aprovado_SimcServ_W Is Nothing Then
					_Aprovado_SimcServ_W = TearOff.Aprovado_SimcServ
				End If
				Return _Aprovado_SimcServ_W
			End Get
		End Property
		
		Private _Preco_SimcServ_W As WhereParameter = Nothing
		Public ReadOnly Property Preco_SimcServ() As WhereParameter 
			Get
				If _Preco_SimcServ_W Is Nothing Then
					_Preco_SimcServ_W = TearOff.Preco_SimcServ
				End If
				Return _Preco_SimcServ_W
			End Get
		End Property
		
		Private _Status_SimcServ_W As WhereParameter = Nothing
		Public ReadOnly Property Status_SimcServ() As WhereParameter 
			Get
				If _Status_SimcServ_W Is Nothing Then
					_Status_SimcServ_W = TearOff.Status_SimcServ
				End If
				Return _Status_SimcServ_W
			End Get
		End Property
		
		Private _Condicao_SimcServ_W As WhereParameter = Nothing
		Public ReadOnly Property Condicao_SimcServ() As WhereParameter 
			Get
				If _Condicao_SimcServ_W Is Nothing Then
					_Condicao_SimcServ_W = TearOff.Condicao_SimcServ
				End If
				Return _Condicao_SimcServ_W
			End Get
		End Property
	
		''' <summary>
		''' The entity whose Query receives the where parameters. The tear-off reaches it through
		''' its _clause reference.
		''' </summary>
		Private _entity as BusinessEntity

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	        	
		Private _tearOff As TearOffWhereParameter = Nothing

		''' <summary>
		''' Created on first use and then shared by every column property of this clause, so all
		''' registrations go to the same entity Query.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
		End Class

#End Region	
#Region "Aggregate Clause"
	    ''' <summary>
	    ''' Follows the same caching scheme as WhereClause, but registers AggregateParameter objects
	    ''' through AddAggregateParameter. The _W cache fields here hold AggregateParameter instead
	    ''' of WhereParameter.
	    ''' </summary>
	    <ComVisible(False)>
	    Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			''' <summary>
			''' The clause reference is the only state of the tear-off. Every property uses it to
			''' reach _entity.Query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Each read creates and registers a new AggregateParameter. The column name is a string
		''' literal equal to the ColumnNames constant, and unlike the where tear-off no QuerySource
		''' is passed.
		''' </summary>
		Public ReadOnly Property Empresa_SimcServ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Empresa_SimcServ", Parameters.Empresa_SimcServ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_SimcServ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Obra_SimcServ", Parameters.Obra_SimcServ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cotacao_SimcServ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Cotacao_SimcServ", Parameters.Cotacao_SimcServ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumSimu_SimcServ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumSimu_SimcServ", Parameters.NumSimu_SimcServ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_SimcServ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Serv_SimcServ", Parameters.Serv_SimcServ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodForn_SimcServ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodForn_SimcServ", Parameters.CodForn_SimcServ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeSimu_SimcServ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QtdeSimu_SimcServ", Parameters.QtdeSimu_SimcServ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Aprovado_SimcServ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Aprovado_SimcServ", Parameters.Aprovado_SimcServ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_SimcServ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Preco_SimcServ", Parameters.Preco_SimcServ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_SimcServ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Status_SimcServ", Parameters.Status_SimcServ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Condicao_SimcServ() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Condicao_SimcServ", Parameters.Condicao_SimcServ)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Mirrors WhereClauseReset: it drops the eleven cached aggregate parameters and then
		''' flushes the Query's aggregate list, so cache and Query stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_SimcServ_W = Nothing
		_Obra_SimcServ_W = Nothing
		_Cotacao_SimcServ_W = Nothing
		_NumSimu_SimcServ_W = Nothing
		_Serv_SimcServ_W = Nothing
		_CodForn_SimcServ_W = Nothing
		_QtdeSimu_SimcServ_W = Nothing
		_Aprovado_SimcServ_W = Nothing
		_Preco_SimcServ_W = Nothing
		_Status_SimcServ_W = Nothing
		_Condicao_SimcServ_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Cache for the Empresa_SimcServ aggregate. It is filled on the first read through the
		''' tear-off and reset by AggregateClauseReset, and the other _W fields work the same way.
		''' </summary>
		Private _Empresa_SimcServ_W As AggregateParameter = Nothing
		Public ReadOnly Property Empresa_SimcServ() As AggregateParameter 
			Get
				If _Empresa_SimcServ_W Is Nothing Then
					_Empresa_SimcServ_W = TearOff.Empresa_SimcServ
				End If
				Return _Empresa_SimcServ_W
			End Get
		End Property

		Private _Obra_SimcServ_W As AggregateParameter = Nothing
		Public ReadOnly Property Obra_SimcServ() As AggregateParameter 
			Get
				If _Obra_SimcServ_W Is Nothing Then
					_Obra_SimcServ_W = TearOff.Obra_SimcServ
				End If
				Return _Obra_SimcServ_W
			End Get
		End Property

		Private _Cotacao_SimcServ_W As AggregateParameter = Nothing
		Public ReadOnly Property Cotacao_SimcServ() As AggregateParameter 
			Get
				If _Cotacao_SimcServ_W Is Nothing Then
					_Cotacao_SimcServ_W = TearOff.Cotacao_SimcServ
				End If
				Return _Cotacao_SimcServ_W
			End Get
		End Property

		Private _NumSimu_SimcServ_W As AggregateParameter = Nothing
		Public ReadOnly Property NumSimu_SimcServ() As AggregateParameter 
			Get
				If _NumSimu_SimcServ_W Is Nothing Then
					_NumSimu_SimcServ_W = TearOff.NumSimu_SimcServ
				End If
				Return _NumSimu_SimcServ_W
			End Get
		End Property

		Private _Serv_SimcServ_W As AggregateParameter = Nothing
		Public ReadOnly Property Serv_SimcServ() As AggregateParameter 
			Get
				If _Serv_SimcServ_W Is Nothing Then
					_Serv_SimcServ_W = TearOff.Serv_SimcServ
				End If
				Return _Serv_SimcServ_W
			End Get
		End Property

		Private _CodForn_SimcServ_W As AggregateParameter = Nothing
		Public ReadOnly Property CodForn_SimcServ() As AggregateParameter 
			Get
				If _CodForn_SimcServ_W Is Nothing Then
					_CodForn_SimcServ_W = TearOff.CodForn_SimcServ
				End If
				Return _CodForn_SimcServ_W
			End Get
		End Property

		Private _QtdeSimu_SimcServ_W As AggregateParameter = Nothing
		Public ReadOnly Property QtdeSimu_SimcServ() As AggregateParameter 
			Get
				If _QtdeSimu_SimcServ_W Is Nothing Then
					_QtdeSimu_SimcServ_W = TearOff.QtdeSimu_SimcServ
				End If
				Return _QtdeSimu_SimcServ_W
			End Get
		End Property

		Private _Aprovado_SimcServ_W As AggregateParameter = Nothing
		Public ReadOnly Property Aprovado_SimcServ() As AggregateParameter 
			Get
				If _Aprovado_SimcServ_W Is Nothing Then
					_Aprovado_SimcServ_W = TearOff.Aprovado_SimcServ
				End If
				Return _Aprovado_SimcServ_W
			End Get
		End Property

		Private _Preco_SimcServ_W As AggregateParameter = Nothing
		Public ReadOnly Property Preco_SimcServ() As AggregateParameter 
			Get
				If _Preco_SimcServ_W Is Nothing Then
					_Preco_SimcServ_W = TearOff.Preco_SimcServ
				End If
				Return _Preco_SimcServ_W
			End Get
		End Property

		Private _Status_SimcServ_W As AggregateParameter = Nothing
		Public ReadOnly Property Status_SimcServ() As AggregateParameter 
			Get
				If _Status_SimcServ_W Is Nothing Then
					_Status_SimcServ_W = TearOff.Status_SimcServ
				End If
				Return _Status_SimcServ_W
			End Get
		End Property

		Private _Condicao_SimcServ_W As AggregateParameter = Nothing
		Public ReadOnly Property Condicao_SimcServ() As AggregateParameter 
			Get
				If _Condicao_SimcServ_W Is Nothing Then
					_Condicao_SimcServ_W = TearOff.Condicao_SimcServ
				End If
				Return _Condicao_SimcServ_W
			End Get
		End Property


		''' <summary>
		''' Set once by the constructor. All registrations from this clause go to this entity's
		''' Query.
		''' </summary>
		Private _entity as BusinessEntity
			
		Private _tearOff As TearOffAggregateParameter = Nothing

		''' <summary>
		''' Created lazily and reused, so every aggregate property of this clause shares one
		''' tear-off bound to the same clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
		End Class

#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Shared factories for the ADODB parameter definition of each column. Each gives the name with
    ''' an @ prefix, the SQL type and the size: 0 for the numeric types, and 5 and 10 for the two
    ''' VarChar columns. The factory is called on every read, so nothing is cached in this class.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters 
	
		Public Shared ReadOnly Property Empresa_SimcServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_SimcServ", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_SimcServ As Parameter
			Get
				' A size of 5 is the length given for the Obra_SimcServ value wherever this
				' parameter is used, in key lookups, filters and inserts alike.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_SimcServ", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Cotacao_SimcServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cotacao_SimcServ", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumSimu_SimcServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSimu_SimcServ", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Serv_SimcServ As Parameter
			Get
				' The VarChar size here is 10, twice that of Obra_SimcServ. Both lengths apply to
				' every command that appends these parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_SimcServ", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property CodForn_SimcServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodForn_SimcServ", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeSimu_SimcServ As Parameter
			Get
				' The two Double columns use DataTypeEnum.adDouble with the extra arguments 18 and
				' 6. The other columns use a SqlDbType value and one size argument.
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeSimu_SimcServ", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Aprovado_SimcServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Aprovado_SimcServ", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Preco_SimcServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_SimcServ", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Status_SimcServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_SimcServ", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Condicao_SimcServ As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Condicao_SimcServ", SqlDbType.TinyInt, 0)
			End Get
		End Property


	End Class

#End Region	

#Region "Fields"	
	''' <summary>
	''' One Field slot per column. Every typed accessor passes its slot, together with the column
	''' name, to GetField. The single instance lives in the private fields variable in the
	''' Persistence region.
	''' </summary>
	Private class MyFields
		Public Property Empresa_SimcServ As Field
		Public Property Obra_SimcServ As Field
		Public Property Cotacao_SimcServ As Field
		Public Property NumSimu_SimcServ As Field
		Public Property Serv_SimcServ As Field
		Public Property CodForn_SimcServ As Field
		Public Property QtdeSimu_SimcServ As Field
		Public Property Aprovado_SimcServ As Field
		Public Property Preco_SimcServ As Field
		Public Property Status_SimcServ As Field
		Public Property Condicao_SimcServ As Field
	End Class
#End Region	

	#Region "Where Clause"
	Private _whereClause As WhereClause = Nothing        
    ''' <summary>
    ''' Lazily creates one WhereClause bound to this entity. Later reads return the same instance,
    ''' so cached where parameters persist between calls until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If (Me._whereClause Is Nothing) Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property
#End Region	

#Region "Aggregate Clause"
	Private _aggregateClause As AggregateClause = Nothing        
    ''' <summary>
    ''' Same lazy single instance for aggregates. Its cached parameters persist until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (Me._aggregateClause Is Nothing) Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property
#End Region	

#Region "Persistence"
    
		''' <summary>
		''' Shared by all typed property accessors of this instance and created with the entity.
		''' </summary>
		Private fields As MyFields = New MyFields()
    

		''' <summary>
		''' The column and placeholder lists are derived from the parameters that CreateParameters
		''' appends, so their order always matches. Each name loses its @ to become a bracketed
		''' column name, and each parameter adds one positional ? marker. With the eleven parameters
		''' this gives eleven columns from [Empresa_SimcServ] to [Condicao_SimcServ] and eleven
		''' markers.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
			Dim cmd As Command = New CommandClass() 
			Dim declarativeColumns As New StringBuilder
			Dim declarativeParameters As New StringBuilder

			cmd.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd)

			For Each myParameter As Parameter In cmd.Parameters
				declarativeColumns.Append("[")
				declarativeColumns.Append(myParameter.Name.Replace("@", ""))
				declarativeColumns.Append("],")

				declarativeParameters.Append("?,")
			Next myParameter

			' ToString(0, Length - 1) drops the trailing comma of each list, so "?,?," becomes
			' "?,?". CreateParameters always appends eleven parameters, so neither list is empty
			' when this runs.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, declarativeColumns.ToString(0, declarativeColumns.Length - 1), declarativeParameters.ToString(0, declarativeParameters.Length - 1))
			Return cmd

		End Function

		''' <summary>
		''' The statement text comes from the base GetSQLUpdate, which is given all eleven
		''' parameters. This method supplies only those parameters and the text command type.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command 
			Dim cmd As Command = New CommandClass()
			Dim updateColumns As String

			cmd.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd) 
			
			updateColumns=MyBase.GetSQLUpdate(cmd.Parameters)
			
			cmd.CommandText = updateColumns
			
			Return cmd
		End Function

		''' <summary>
		''' Only the seven key parameters are appended, in the same order as GetPrimaryKeyFields.
		''' The command text is the CriaDeclaracaoParametros output for these parameters, followed
		''' by a DELETE whose WHERE predicate comes from GetWherePrimaryKey.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command 
			Dim deleteColumns As New StringBuilder
			Dim cmd As Command = New CommandClass()

			cmd.CommandType = CommandTypeEnum.adCmdText

			cmd.Parameters.Append(Parameters.CodForn_SimcServ)
			
			cmd.Parameters.Append(Parameters.Condicao_SimcServ)
			
			cmd.Parameters.Append(Parameters.Cotacao_SimcServ)
			
			cmd.Parameters.Append(Parameters.Empresa_SimcServ)
			
			cmd.Parameters.Append(Parameters.NumSimu_SimcServ)
			
			cmd.Parameters.Append(Parameters.Obra_SimcServ)
			
			cmd.Parameters.Append(Parameters.Serv_SimcServ)
		
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			 
			' The += keeps the text produced from the parameters in front of the DELETE, matching
			' the way LoadByPrimaryKey puts that text in front of its SELECT.
			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

			Return cmd
		End Function

		''' <summary>
		''' Appends all eleven columns in the same order as the typed properties. GetInsertCommand
		''' turns this order into its column list and GetUpdateCommand passes it to GetSQLUpdate. A
		''' new column needs a line here as well as a factory in Parameters.
		''' </summary>
		Private Sub CreateParameters(cmd As Command)

			cmd.Parameters.Append(Parameters.Empresa_SimcServ)
			cmd.Parameters.Append(Parameters.Obra_SimcServ)
			cmd.Parameters.Append(Parameters.Cotacao_SimcServ)
			cmd.Parameters.Append(Parameters.NumSimu_SimcServ)
			cmd.Parameters.Append(Parameters.Serv_SimcServ)
			cmd.Parameters.Append(Parameters.CodForn_SimcServ)
			cmd.Parameters.Append(Parameters.QtdeSimu_SimcServ)
			cmd.Parameters.Append(Parameters.Aprovado_SimcServ)
			cmd.Parameters.Append(Parameters.Preco_SimcServ)
			cmd.Parameters.Append(Parameters.Status_SimcServ)
			cmd.Parameters.Append(Parameters.Condicao_SimcServ)

		End Sub	

		''' <summary>
		''' Lists the seven columns that identify a row, in the same order as the parameters that
		''' LoadByPrimaryKey and GetDeleteCommand bind.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			Return New String() {
				ColumnNames.CodForn_SimcServ, 
				ColumnNames.Condicao_SimcServ, 
				ColumnNames.Cotacao_SimcServ, 
				ColumnNames.Empresa_SimcServ, 
				ColumnNames.NumSimu_SimcServ, 
				ColumnNames.Obra_SimcServ, 
				ColumnNames.Serv_SimcServ}
		End Function 
#End Region	

	''' <summary>
	''' Moves the recordset cursor to a zero-based row and clamps values out of range: Index &gt;=
	''' RowCount goes to the last row and Index &lt;= 0 to the first. Example with RowCount 5: Index
	''' 7 rewinds and moves 4 times to row 4, Index 2 moves twice to row 2, and Index -1 stays on
	''' row 0 after Rewind.
	''' </summary>
	Public Sub Item (Index As Integer) 


		Dim contIndice As Integer = 0

		If Index >= RowCount Then
		    MyBase.Rewind()

		    ' A loop bound of RowCount - 2 gives RowCount - 1 moves and lands on the last row.
		    ' With RowCount 0 or 1 the loop body never runs, so the cursor stays where Rewind left
		    ' it.
		    For contIndice = 0 To RowCount - 2
		        MyBase.MoveNext()
		    Next
		Else    
			If Index <= 0 Then
			    MyBase.Rewind()
			
			Else
			    ' Every move starts from the first row, so reaching row n costs n MoveNext calls
			    ' whatever the current position is.
			    MyBase.Rewind()
			    For contIndice = 0 To Index - 1
			        MyBase.MoveNext()
			    Next			
			End If
		End If

	End Sub	

#Region "Joins"
	'<summary>
	' Guarda uma coleção de joins da entidade.
	'</summary>
	<ComVisible(False)>
	Public Class JoinClause

	
		''' <summary>
		''' Wraps one JoinParameter from the Joins list. JoinsProxy builds a new JoinClause on each
		''' indexer read, so the _J caches below last only as long as that wrapper. The conditions
		''' themselves stay in the JoinParameter's JoinConditions dictionary.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter		
		End Sub

		''' <summary>
		''' Caches for conditions fetched through the tear-off. ClearJoinConditions resets them
		''' together with the dictionary so that neither holds a condition the other lacks.
		''' </summary>
		Private _Empresa_SimcServ_J as JoinCondition = Nothing
		Private _Obra_SimcServ_J as JoinCondition = Nothing
		Private _Cotacao_SimcServ_J as JoinCondition = Nothing
		Private _NumSimu_SimcServ_J as JoinCondition = Nothing
		Private _Serv_SimcServ_J as JoinCondition = Nothing
		Private _CodForn_SimcServ_J as JoinCondition = Nothing
		Private _QtdeSimu_SimcServ_J as JoinCondition = Nothing
		Private _Aprovado_SimcServ_J as JoinCondition = Nothing
		Private _Preco_SimcServ_J as JoinCondition = Nothing
		Private _Status_SimcServ_J as JoinCondition = Nothing
		Private _Condicao_SimcServ_J as JoinCondition = Nothing

		Private _joinparameter as JoinParameter

		''' <summary>
		''' Delegates to the wrapped JoinParameter. The column name is passed through exactly as
		''' given, without brackets or alias.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As string)

            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		Public Sub ClearResultColumn()

		    Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' Clears the dictionary first and then every cache. Without the cache reset, the column
		''' properties would keep returning conditions that are no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_SimcServ_J = Nothing
            Me._Obra_SimcServ_J = Nothing
            Me._Cotacao_SimcServ_J = Nothing
            Me._NumSimu_SimcServ_J = Nothing
            Me._Serv_SimcServ_J = Nothing
            Me._CodForn_SimcServ_J = Nothing
            Me._QtdeSimu_SimcServ_J = Nothing
            Me._Aprovado_SimcServ_J = Nothing
            Me._Preco_SimcServ_J = Nothing
            Me._Status_SimcServ_J = Nothing
            Me._Condicao_SimcServ_J = Nothing

        End Sub

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition

			Dim objJoinCondition As JoinCondition

			Dim ColumnName As String

			If FromJoinClause Is Nothing Then

		        ColumnName = ColumnParameter.Name.Replace("@", "")

		    Else

		        ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"

		    End If

		    ' Keeps one condition per key, so calling this twice with the same column and source
		    ' clause yields the same object rather than a duplicate join condition.
		    If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then

		        objJoinCondition = Me._joinparameter.JoinConditions(ColumnName)

		    Else
		        
		        ' The new condition gets an empty third argument and Nothing for the last two. The
		        ' tear-off properties instead pass the table name as the last argument.
		        objJoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
		        Me._joinparameter.AddJoinCondition(objJoinCondition)

		    End If

		    Return objJoinCondition

		End Function 

		''' <summary>
		''' The condition is cached in this wrapper after the first read. On a new wrapper over the
		''' same JoinParameter, the tear-off still finds it again by its key in the dictionary.
		''' </summary>
		Public ReadOnly Property Empresa_SimcServ() As JoinCondition 
		
			Get
				If Me._Empresa_SimcServ_J Is Nothing Then
					Me._Empresa_SimcServ_J = Tearoff.Empresa_SimcServ
				End If
				Return Me._Empresa_SimcServ_J
			End Get
			
		End Property
	
		Public ReadOnly Property Obra_SimcServ() As JoinCondition 
		
			Get
				If Me._Obra_SimcServ_J Is Nothing Then
					Me._Obra_SimcServ_J = Tearoff.Obra_SimcServ
				End If
				Return Me._Obra_SimcServ_J
			End Get
			
		End Property
	
		Public ReadOnly Property Cotacao_SimcServ() As JoinCondition 
		
			Get
				If Me._Cotacao_SimcServ_J Is Nothing Then
					Me._Cotacao_SimcServ_J = Tearoff.Cotacao_SimcServ
				End If
				Return Me._Cotacao_SimcServ_J
			End Get
			
		End Property
	
		Public ReadOnly Property NumSimu_SimcServ() As JoinCondition 
		
			Get
				If Me._NumSimu_SimcServ_J Is Nothing Then
					Me._NumSimu_SimcServ_J = Tearoff.NumSimu_SimcServ
				End If
				Return Me._NumSimu_SimcServ_J
			End Get
			
		End Property
	
		Public ReadOnly Property Serv_SimcServ() As JoinCondition 
		
			Get
				If Me._Serv_SimcServ_J Is Nothing Then
					Me._Serv_SimcServ_J = Tearoff.Serv_SimcServ
				End If
				Return Me._Serv_SimcServ_J
			End Get
			
		End Property
	
		Public ReadOnly Property CodForn_SimcServ() As JoinCondition 
		
			Get
				If Me._CodForn_SimcServ_J Is Nothing Then
					Me._CodForn_SimcServ_J = Tearoff.CodForn_SimcServ
				End If
				Return Me._CodForn_SimcServ_J
			End Get
			
		End Property
	
		Public ReadOnly Property QtdeSimu_SimcServ() As JoinCondition 
		
			Get
				If Me._QtdeSimu_SimcServ_J Is Nothing Then
					Me._QtdeSimu_SimcServ_J = Tearoff.QtdeSimu_SimcServ
				End If
				Return Me._QtdeSimu_SimcServ_J
			End Get
			
		End Property
	
		Public ReadOnly Property Aprovado_SimcServ() As JoinCondition 
		
			Get
				If Me._Aprovado_SimcServ_J Is Nothing Then
					Me._Aprovado_SimcServ_J = Tearoff.Aprovado_SimcServ
				End If
				Return Me._Aprovado_SimcServ_J
			End Get
			
		End Property
	
		Public ReadOnly Property Preco_SimcServ() As JoinCondition 
		
			Get
				If Me._Preco_SimcServ_J Is Nothing Then
					Me._Preco_SimcServ_J = Tearoff.Preco_SimcServ
				End If
				Return Me._Preco_SimcServ_J
			End Get
			
		End Property
	
		Public ReadOnly Property Status_SimcServ() As JoinCondition 
		
			Get
				If Me._Status_SimcServ_J Is Nothing Then
					Me._Status_SimcServ_J = Tearoff.Status_SimcServ
				End If
				Return Me._Status_SimcServ_J
			End Get
			
		End Property
	
		Public ReadOnly Property Condicao_SimcServ() As JoinCondition 
		
			Get
				If Me._Condicao_SimcServ_J Is Nothing Then
					Me._Condicao_SimcServ_J = Tearoff.Condicao_SimcServ
				End If
				Return Me._Condicao_SimcServ_J
			End Get
			
		End Property
	

		Private _tearOff As JoinClause.TearOffJoinParameter

		''' <summary>
		''' Created on first use from the wrapped JoinParameter, so every column property of this
		''' JoinClause goes through one tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return Me._tearOff
			End Get
		End Property


		''' <summary>
		''' Each property looks up its unqualified column name in JoinConditions. It creates and
		''' adds an EQUAL condition tagged with the table name only when none exists. Repeated
		''' reads, even through different JoinClause wrappers over the same JoinParameter, therefore
		''' return the same condition.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter
	
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause		
			End Sub

			Public ReadOnly Property Empresa_SimcServ() As JoinCondition
		
				Get
					Dim where As JoinCondition
					' The key is the bare column name. A condition added by AddJoinCondition with
					' a FromJoinClause uses an alias-qualified key and is not matched here.
					If Me._clause.JoinConditions.ContainsKey("Empresa_SimcServ") Then
						where = Me._clause.JoinConditions("Empresa_SimcServ")
					Else
						where = New JoinCondition("Empresa_SimcServ", Parameters.Empresa_SimcServ, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensSimuladosConfServ")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			
			End Property
			Public ReadOnly Property Obra_SimcServ() As JoinCondition
		
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Obra_SimcServ") Then
						where = Me._clause.JoinConditions("Obra_SimcServ")
					Else
						where = New JoinCondition("Obra_SimcServ", Parameters.Obra_SimcServ, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensSimuladosConfServ")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			
			End Property
			Public ReadOnly Property Cotacao_SimcServ() As JoinCondition
		
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Cotacao_SimcServ") Then
						where = Me._clause.JoinConditions("Cotacao_SimcServ")
					Else
						where = New JoinCondition("Cotacao_SimcServ", Parameters.Cotacao_SimcServ, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensSimuladosConfServ")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			
			End Property
			Public ReadOnly Property NumSimu_SimcServ() As JoinCondition
		
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumSimu_SimcServ") Then
						where = Me._clause.JoinConditions("NumSimu_SimcServ")
					Else
						where = New JoinCondition("NumSimu_SimcServ", Parameters.NumSimu_SimcServ, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensSimuladosConfServ")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			
			End Property
			Public ReadOnly Property Serv_SimcServ() As JoinCondition
		
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Serv_SimcServ") Then
						where = Me._clause.JoinConditions("Serv_SimcServ")
					Else
						where = New JoinCondition("Serv_SimcServ", Parameters.Serv_SimcServ, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensSimuladosConfServ")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			
			End Property
			Public ReadOnly Property CodForn_SimcServ() As JoinCondition
		
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodForn_SimcServ") Then
						where = Me._clause.JoinConditions("CodForn_SimcServ")
					Else
						where = New JoinCondition("CodForn_SimcServ", Parameters.CodForn_SimcServ, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensSimuladosConfServ")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			
			End Property
			Public ReadOnly Property QtdeSimu_SimcServ() As JoinCondition
		
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeSimu_SimcServ") Then
						where = Me._clause.JoinConditions("QtdeSimu_SimcServ")
					Else
						where = New JoinCondition("QtdeSimu_SimcServ", Parameters.QtdeSimu_SimcServ, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensSimuladosConfServ")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			
			End Property
			Public ReadOnly Property Aprovado_SimcServ() As JoinCondition
		
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Aprovado_SimcServ") Then
						where = Me._clause.JoinConditions("Aprovado_SimcServ")
					Else
						where = New JoinCondition("Aprovado_SimcServ", Parameters.Aprovado_SimcServ, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensSimuladosConfServ")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			
			End Property
			Public ReadOnly Property Preco_SimcServ() As JoinCondition
		
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Preco_SimcServ") Then
						where = Me._clause.JoinConditions("Preco_SimcServ")
					Else
						where = New JoinCondition("Preco_SimcServ", Parameters.Preco_SimcServ, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensSimuladosConfServ")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			
			End Property
			Public ReadOnly Property Status_SimcServ() As JoinCondition
		
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Status_SimcServ") Then
						where = Me._clause.JoinConditions("Status_SimcServ")
					Else
						where = New JoinCondition("Status_SimcServ", Parameters.Status_SimcServ, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensSimuladosConfServ")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			
			End Property
			Public ReadOnly Property Condicao_SimcServ() As JoinCondition
		
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Condicao_SimcServ") Then
						where = Me._clause.JoinConditions("Condicao_SimcServ")
					Else
						where = New JoinCondition("Condicao_SimcServ", Parameters.Condicao_SimcServ, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensSimuladosConfServ")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			
			End Property
	
			Private _clause as JoinParameter

		End Class
	End Class


	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
        
        ''' <summary>
        ''' Returns Nothing for an unknown alias instead of throwing, and otherwise a fresh
        ''' JoinClause wrapper around the stored JoinParameter. Check for Nothing before chaining
        ''' column properties.
        ''' </summary>
        Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause 
			Get 

				    If Contains(JoinedAlias) Then

						Return New JoinClause(MyBase.Item(JoinedAlias))

					Else

						Return Nothing

				    End If

			End Get
		
		End Property

	End Class

	Dim _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on the first read of Joins and registered once with Query.SetJoins. Joins added
    ''' through this proxy go into the same list object that the Query was given.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy 
		Get
		if _joins Is nothing Then
			_joins = new JoinsProxy()
			MyBase.Query.SetJoins(_joins)
		End if
	
		Return _joins
	    End Get
    End Property
#End Region

#Region ".NET"

''' <summary>
''' Runs before the Info-based AddNew, Insert and Alter. The body shown checks only the not-null
''' columns. Throw without an argument rethrows the original exception with its stack trace.
''' </summary>
Private Sub ValidaDados(objItensSimuladosConfServInfo As ItensSimuladosConfServInfo) 

	Try 
		'Caso o método existe na entidade ItensSimuladosConfServ, a chamada deve ser feita na entidade e o método deve ser implementado codificado na entidade

		'Caso a validação seja genérica (modelo) o método deve ser implementado na entidade

		' Validação de campos NOT NULL
		ValidaDadosNotNull(objItensSimuladosConfServInfo)

	Catch ex As Exception
       Throw
	End Try
End Sub
		Private Sub ValidaDELETE(CodForn_SimcServ As Integer, Condicao_SimcServ As Byte, Cotacao_SimcServ As Integer, Empresa_SimcServ As Short, NumSimu_SimcServ As Short, Obra_SimcServ As String, Serv_SimcServ As String)
			Try 

				'Caso o Método seja GenericoModelo deve existir codificado nesta class
				'Caso o método seja especifico ele deve ser codificado em ItensSimuladosConfServ parcial que herda desta classe

			Catch ex As Exception
			   Throw

			End Try
		End Sub
 
	''' <summary>
	''' Checks only the two String columns, Obra_SimcServ and Serv_SimcServ, and only for Nothing,
	''' so an empty string passes. Each missing name is added with a trailing comma, so both missing
	''' gives "Obra_SimcServ,Serv_SimcServ,". One ExceptionValoresInvalidos then reports all missing
	''' fields at once.
	''' </summary>
	Private Sub ValidaDadosNotNull(objItensSimuladosConfServInfo As ItensSimuladosConfServInfo)
		Dim strCampos As String = ""
		Try
			
			If objItensSimuladosConfServInfo.Obra_SimcServ Is Nothing Then
				strCampos = strCampos + "Obra_SimcServ,"                                                             
			End If    
			
			If objItensSimuladosConfServInfo.Serv_SimcServ Is Nothing Then
				strCampos = strCampos + "Serv_SimcServ,"                                                             
			End If    
			
			' The exception is raised only after both checks, which is why a single error can name
			' both fields.
			If strCampos <> "" Then
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
 

		Catch ex As Exception
	       Throw
		End Try
	
	End Sub
#End Region


#Region "AddNew e Save "
 	
	''' <summary>
	''' Works as an in-memory upsert. When rows are loaded, FindByPrimaryKey looks for the Info's
	''' key, and a new row is added only if the cursor ends at EOF. Otherwise the assignments below
	''' overwrite the row that was found. With no rows loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(objItensSimuladosConfServInfo As ItensSimuladosConfServInfo)


		Try

			'Caso o método existe na entidade ItensSimuladosConfServ, a chamada deve ser feita na entidade e o método deve ser implementado codificado na entidade

			'Caso a validação seja genérica (modelo) o método deve ser implementado na entidade
			ValidaDados(objItensSimuladosConfServInfo)

			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objItensSimuladosConfServInfo)
				If Me.DefaultView.EOF = True Then
					MyBase.AddNew() 
				End If
			Else
				MyBase.AddNew()
			End if

			' Every column is copied, keys included. For a row that was found, this rewrites the
			' key with the same values it was found by.
			Me.Empresa_SimcServ = objItensSimuladosConfServInfo.Empresa_SimcServ
			Me.Obra_SimcServ = objItensSimuladosConfServInfo.Obra_SimcServ
			Me.Cotacao_SimcServ = objItensSimuladosConfServInfo.Cotacao_SimcServ
			Me.NumSimu_SimcServ = objItensSimuladosConfServInfo.NumSimu_SimcServ
			Me.Serv_SimcServ = objItensSimuladosConfServInfo.Serv_SimcServ
			Me.CodForn_SimcServ = objItensSimuladosConfServInfo.CodForn_SimcServ
			' A null in the Info is carried over as a database null for the two nullable Double
			' columns, instead of writing the Info's default number. All other columns are copied
			' as plain values.
			If objItensSimuladosConfServInfo.IsColumnNull(objItensSimuladosConfServInfo.ColumnNames().QtdeSimu_SimcServ) Then
				MyBase.SetColumnNull(objItensSimuladosConfServInfo.ColumnNames().QtdeSimu_SimcServ)
			Else
				Me.QtdeSimu_SimcServ = objItensSimuladosConfServInfo.QtdeSimu_SimcServ
			End If
			Me.Aprovado_SimcServ = objItensSimuladosConfServInfo.Aprovado_SimcServ
			If objItensSimuladosConfServInfo.IsColumnNull(objItensSimuladosConfServInfo.ColumnNames().Preco_SimcServ) Then
				MyBase.SetColumnNull(objItensSimuladosConfServInfo.ColumnNames().Preco_SimcServ)
			Else
				Me.Preco_SimcServ = objItensSimuladosConfServInfo.Preco_SimcServ
			End If
			Me.Status_SimcServ = objItensSimuladosConfServInfo.Status_SimcServ
			Me.Condicao_SimcServ = objItensSimuladosConfServInfo.Condicao_SimcServ
		
		Catch ex As Exception
	       Throw 

		End Try

	End Sub

	
	''' <summary>
	''' Validation runs first, so a missing Obra or Serv raises ExceptionValoresInvalidos before the
	''' base Insert receives the Info.
	''' </summary>
	Public Sub Insert(objItensSimuladosConfServInfo As ItensSimuladosConfServInfo) 
		Try
			ValidaDados(objItensSimuladosConfServInfo)
			MyBase.Insert(objItensSimuladosConfServInfo)
	       
		Catch ex As Exception
	       Throw
		End Try

	End Sub	

	''' <summary>
	''' Same order as Insert: the not-null check, then the base Alter with the unchanged Info.
	''' </summary>
	Public Sub Alter(objItensSimuladosConfServInfo As ItensSimuladosConfServInfo) 
		Try
			ValidaDados(objItensSimuladosConfServInfo)
			MyBase.Alter(objItensSimuladosConfServInfo)
	       
		Catch ex As Exception
	       Throw
		End Try

	End Sub	
#End Region

#Region "Delete "

	''' <summary>
	''' Convenience overload that copies the seven key arguments into a new Info and calls the Info
	''' overload. On this path ValidaDELETE runs twice, once here and once in that overload.
	''' </summary>
	Public Sub Delete(CodForn_SimcServ As Integer, Condicao_SimcServ As Byte, Cotacao_SimcServ As Integer, Empresa_SimcServ As Short, NumSimu_SimcServ As Short, Obra_SimcServ As String, Serv_SimcServ As String ) 

		Try

			ValidaDELETE(CodForn_SimcServ, Condicao_SimcServ, Cotacao_SimcServ, Empresa_SimcServ, NumSimu_SimcServ, Obra_SimcServ, Serv_SimcServ)
			Dim objItensSimuladosConfServInfo As New ItensSimuladosConfServInfo()
			
			objItensSimuladosConfServInfo.CodForn_SimcServ = CodForn_SimcServ
			
			objItensSimuladosConfServInfo.Condicao_SimcServ = Condicao_SimcServ
			
			objItensSimuladosConfServInfo.Cotacao_SimcServ = Cotacao_SimcServ
			
			objItensSimuladosConfServInfo.Empresa_SimcServ = Empresa_SimcServ
			
			objItensSimuladosConfServInfo.NumSimu_SimcServ = NumSimu_SimcServ
			
			objItensSimuladosConfServInfo.Obra_SimcServ = Obra_SimcServ
			
			objItensSimuladosConfServInfo.Serv_SimcServ = Serv_SimcServ
			
			
			Delete(objItensSimuladosConfServInfo)
   
		Catch ex As Exception
		   Throw

		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class, then locates the same key in the loaded recordset and
	''' removes that row from DefaultView. The saved position and filter are restored afterwards.
	''' When no rows are loaded, only the base Delete takes place.
	''' </summary>
	Public Sub Delete(ByVal objItensSimuladosConfServInfo As ItensSimuladosConfServInfo) 


		'Caso o Método seja GenericoModelo deve existir codificado nesta class
		'Caso o método seja especifico ele deve ser codificado em ItensSimuladosConfServ parcial que herda desta classe

		Dim objItensSimuladosConfServDeletado As ItensSimuladosConfServ = New ItensSimuladosConfServ
		Try

			ValidaDELETE(objItensSimuladosConfServInfo.CodForn_SimcServ, objItensSimuladosConfServInfo.Condicao_SimcServ, objItensSimuladosConfServInfo.Cotacao_SimcServ, objItensSimuladosConfServInfo.Empresa_SimcServ, objItensSimuladosConfServInfo.NumSimu_SimcServ, objItensSimuladosConfServInfo.Obra_SimcServ, objItensSimuladosConfServInfo.Serv_SimcServ)
			MyBase.Delete(objItensSimuladosConfServInfo)
			
			'MELHORIA SP6340 - 08/10/2018
			'Verifica se no recordset existe algum registro, antes recarregar o filtro para não existir erro  
			If MyBase.RowCount <> 0 Then 
				' Saved before the search because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro later brings the position and filter back.
				MyBase.ArmazenarPosicaoEFiltro()

				' A fresh Info holding only the seven key values is the search criterion, so the
				' non-key fields of the caller's Info play no part in the lookup.
				Dim objItensSimuladosConfServInfoFilter As New ItensSimuladosConfServInfo() 
				
				objItensSimuladosConfServInfoFilter.CodForn_SimcServ = objItensSimuladosConfServInfo.CodForn_SimcServ 
				
				objItensSimuladosConfServInfoFilter.Condicao_SimcServ = objItensSimuladosConfServInfo.Condicao_SimcServ 
				
				objItensSimuladosConfServInfoFilter.Cotacao_SimcServ = objItensSimuladosConfServInfo.Cotacao_SimcServ 
				
				objItensSimuladosConfServInfoFilter.Empresa_SimcServ = objItensSimuladosConfServInfo.Empresa_SimcServ 
				
				objItensSimuladosConfServInfoFilter.NumSimu_SimcServ = objItensSimuladosConfServInfo.NumSimu_SimcServ 
				
				objItensSimuladosConfServInfoFilter.Obra_SimcServ = objItensSimuladosConfServInfo.Obra_SimcServ 
				
				objItensSimuladosConfServInfoFilter.Serv_SimcServ = objItensSimuladosConfServInfo.Serv_SimcServ 
				
	    
				MyBase.FindByPrimaryKey(objItensSimuladosConfServInfoFilter)
	    
				' EOF means the key was not among the loaded rows, and then no local row is
				' removed.
				If Me.DefaultView.EOF = False Then
					'MELHORIA SP6340 - 27/02/2019  
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Applied to the current record only, before RestaurarPosicaoFiltro moves the
					' cursor away from it.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
					'FIM MELHORIA SP6340
				End If
	    
				' Runs whether or not a matching row was found, so the caller's cursor and filter
				' are restored in both cases.
				MyBase.RestaurarPosicaoFiltro()
			Else 
				Exit Sub
			End If 
			'FIM MELHORIA SP6340 - 08/10/2018

		Catch ex As Exception
	       Throw
		End Try
	End Sub	
#End Region

#Region "GetInfoData "
	''' <summary>
	''' The two nullable Double columns are copied only when they are not null, and otherwise keep
	''' the Info's own default. This mirrors how AddNew writes them back as nulls.
	''' </summary>
	Public Function GetInfoData() As ItensSimuladosConfServInfo

		Dim objItensSimuladosConfServInfo As New ItensSimuladosConfServInfo() 

		' The fields are filled only when there is a current row, that is, when the
		' cursor is at neither BOF nor EOF. Otherwise a new Info object with default
		' values is returned.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			objItensSimuladosConfServInfo.Empresa_SimcServ = Me.Empresa_SimcServ
			objItensSimuladosConfServInfo.Obra_SimcServ = Me.Obra_SimcServ
			objItensSimuladosConfServInfo.Cotacao_SimcServ = Me.Cotacao_SimcServ
			objItensSimuladosConfServInfo.NumSimu_SimcServ = Me.NumSimu_SimcServ
			objItensSimuladosConfServInfo.Serv_SimcServ = Me.Serv_SimcServ
			objItensSimuladosConfServInfo.CodForn_SimcServ = Me.CodForn_SimcServ
			' The column is checked by a literal name equal to ColumnNames.QtdeSimu_SimcServ.
			' Renaming one without the other would change which column is tested.
			If Not MyBase.IsColumnNull("QtdeSimu_SimcServ") Then
				objItensSimuladosConfServInfo.QtdeSimu_SimcServ = Me.QtdeSimu_SimcServ
			End If
			objItensSimuladosConfServInfo.Aprovado_SimcServ = Me.Aprovado_SimcServ
			If Not MyBase.IsColumnNull("Preco_SimcServ") Then
				objItensSimuladosConfServInfo.Preco_SimcServ = Me.Preco_SimcServ
			End If
			objItensSimuladosConfServInfo.Status_SimcServ = Me.Status_SimcServ
			objItensSimuladosConfServInfo.Condicao_SimcServ = Me.Condicao_SimcServ
		End If

		Return objItensSimuladosConfServInfo
	End Function
#End Region

End Class
