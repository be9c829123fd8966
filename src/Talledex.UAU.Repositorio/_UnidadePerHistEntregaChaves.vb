' Maps the UnidadePerHistEntregaChaves table onto an entity built on SqlClientEntity. Typed and
' string-typed properties read and write the current row's columns. Nested clause classes add
' where, aggregate and join parameters to the base Query. Loads run text SQL through the base
' LoadFromSql, and saves go through GetInsertCommand, GetUpdateCommand and GetDeleteCommand, which
' share the parameter list from CreateParameters and the Parameters class. Num_unidhec is both the
' primary key and the identity, so inserts read it back with SCOPE_IDENTITY, and key loads and
' deletes filter on it alone. The info-based methods near the end validate an
' UnidadePerHistEntregaChavesInfo and then copy it into or out of the current row.
Option Explicit On 

#Region "Imports de NameSpaces"
Imports System
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data
Imports System.Data.Sql
#End Region

       
''' <summary>
''' Abstract entity for the table. QuerySource, set in the constructor, is spliced into every SQL
''' string built below, mostly inside square brackets, so it has to stay a bare table name.
''' </summary>
Public MustInherit Class _UnidadePerHistEntregaChaves
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Every typed and string accessor hands its slot to
	''' GetField together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	#Region "Construtores"
	Public Sub New() 
		' Every statement in this class takes its table name from here: raw in LoadAll and
		' bracketed in the other builders.
		Me.QuerySource = "UnidadePerHistEntregaChaves"
	End Sub
	#End Region

	#Region "MyBase & Novo"
	''' <summary>
	''' Adds a blank row through the base class. The overload in the framework region decides
	''' between adding a row and reusing a found one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub   
	#End Region

	#Region "Funções Load..."
	Public Function LoadAll() As Boolean

		' The SELECT below has no placeholders, so no parameter dictionary is passed.
		Dim listaParametros As ListDictionary = Nothing
		

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row whose Num_unidhec equals the argument and returns whatever LoadFromSql
	''' reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_unidhec As Integer) As Boolean

		Dim listaParametros As New ListDictionary()
		Dim WhereParameters As String = ""
		' The key value goes only into the dictionary and is never concatenated into the SQL text.
		' It reaches the server as a parameter.
		listaParametros.Add(_UnidadePerHistEntregaChaves.Parameters.Num_unidhec, Num_unidhec)

		' The statement starts with the declaration text that CriaDeclaracaoParametros builds from
		' the dictionary, and the SELECT is appended after it.
		Dim sqlWhere As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		' WhereParameters is still empty when it is appended here. The primary-key condition from
		' GetWherePrimaryKey is joined on in the return statement, so the final text reads "...
		' WHERE " followed by that condition.
		sqlWhere += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WhereParameters
		WhereParameters = MyBase.GetWherePrimaryKey()


		Return MyBase.LoadFromSql(sqlWhere + WhereParameters, listaParametros, CommandTypeEnum.adCmdText)

	End Function
	#End Region

	#Region "ColumnNames"
	
       ''' <summary>
       ''' Column names as constants. Each matches a Parameters name without its leading @, and the
       ''' TearOff properties and s_ getters use them as keys.
       ''' </summary>
       <ComVisible(False)> Public Class ColumnNames
	
           Public Const Num_unidhec As String = "Num_unidhec"
           Public Const Empresa_unidhec As String = "Empresa_unidhec"
           Public Const Prod_unidhec As String = "Prod_unidhec"
           Public Const NumPer_unidhec As String = "NumPer_unidhec"
           Public Const DataEntregaChaves_unidhec As String = "DataEntregaChaves_unidhec"
           Public Const Observacao_unidhec As String = "Observacao_unidhec"
           Public Const DataCad_unidhec As String = "DataCad_unidhec"
           Public Const UsrCad_unidhec As String = "UsrCad_unidhec"

       End Class

       ''' <summary>
       ''' COM-exposed mirror of ColumnNames. Each read-only property returns the matching constant,
       ''' so a column added to ColumnNames needs a property here as well.
       ''' </summary>
       <ComClass()>
       Public Class UnidadePerHistEntregaChavesColumnNames

	
           Public ReadOnly Property Num_unidhec() As String
               Get
                   Return ColumnNames.Num_unidhec
               End Get
           End Property
	
           Public ReadOnly Property Empresa_unidhec() As String
               Get
                   Return ColumnNames.Empresa_unidhec
               End Get
           End Property
	
           Public ReadOnly Property Prod_unidhec() As String
               Get
                   Return ColumnNames.Prod_unidhec
               End Get
           End Property
	
           Public ReadOnly Property NumPer_unidhec() As String
               Get
                   Return ColumnNames.NumPer_unidhec
               End Get
           End Property
	
           Public ReadOnly Property DataEntregaChaves_unidhec() As String
               Get
                   Return ColumnNames.DataEntregaChaves_unidhec
               End Get
           End Property
	
           Public ReadOnly Property Observacao_unidhec() As String
               Get
                   Return ColumnNames.Observacao_unidhec
               End Get
           End Property
	
           Public ReadOnly Property DataCad_unidhec() As String
               Get
                   Return ColumnNames.DataCad_unidhec
               End Get
           End Property
	
           Public ReadOnly Property UsrCad_unidhec() As String
               Get
                   Return ColumnNames.UsrCad_unidhec
               End Get
           End Property


       End Class

       ''' <summary>
       ''' Creates the COM column-name object on the first call and returns that same instance on
       ''' later calls.
       ''' </summary>
       Public Function ColumnNamesCOM() As UnidadePerHistEntregaChavesColumnNames

           If ltUnidadePerHistEntregaChavesColumnNames Is Nothing Then
               ltUnidadePerHistEntregaChavesColumnNames = New UnidadePerHistEntregaChavesColumnNames
           End If
           Return ltUnidadePerHistEntregaChavesColumnNames
           
       End Function
       ''' <summary>
       ''' Backing slot for ColumnNamesCOM. It stays Nothing until the first call.
       ''' </summary>
       Private ltUnidadePerHistEntregaChavesColumnNames As UnidadePerHistEntregaChavesColumnNames

	#Region "Propriedade para retorno via código do ADO"
	
	''' <summary>
	''' Typed accessors pass the column's MyFields slot and name to GetField, then read or write the
	''' Field through the helper for their type. Each type lines up with the SqlDbType that
	''' Parameters declares for the same column, here Integer with Int.
	''' </summary>
	Public Overridable Property Num_unidhec As Integer
		Set 
                   Me.SetInteger(Me.GetField(me.fields.Num_unidhec, "Num_unidhec"), value)
		End Set
		
		Get
			Return Me.GetInteger(Me.GetField(me.fields.Num_unidhec, "Num_unidhec"))
		End Get
		
	End Property
	
	''' <summary>
	''' Short here pairs with SmallInt in Parameters.Empresa_unidhec, so the value range is that of
	''' a 16-bit integer.
	''' </summary>
	Public Overridable Property Empresa_unidhec As Short
		Set 
                   Me.SetShort(Me.GetField(me.fields.Empresa_unidhec, "Empresa_unidhec"), value)
		End Set
		
		Get
			Return Me.GetShort(Me.GetField(me.fields.Empresa_unidhec, "Empresa_unidhec"))
		End Get
		
	End Property
	
	Public Overridable Property Prod_unidhec As Integer
		Set 
                   Me.SetInteger(Me.GetField(me.fields.Prod_unidhec, "Prod_unidhec"), value)
		End Set
		
		Get
			Return Me.GetInteger(Me.GetField(me.fields.Prod_unidhec, "Prod_unidhec"))
		End Get
		
	End Property
	
	Public Overridable Property NumPer_unidhec As Integer
		Set 
                   Me.SetInteger(Me.GetField(me.fields.NumPer_unidhec, "NumPer_unidhec"), value)
		End Set
		
		Get
			Return Me.GetInteger(Me.GetField(me.fields.NumPer_unidhec, "NumPer_unidhec"))
		End Get
		
	End Property
	
	''' <summary>
	''' DateTime accessors, paired with SqlDbType.DateTime. The same holds for DataCad_unidhec
	''' below.
	''' </summary>
	Public Overridable Property DataEntregaChaves_unidhec As DateTime
		Set 
                   Me.SetDateTime(Me.GetField(me.fields.DataEntregaChaves_unidhec, "DataEntregaChaves_unidhec"), value)
		End Set
		
		Get
			Return Me.GetDateTime(Me.GetField(me.fields.DataEntregaChaves_unidhec, "DataEntregaChaves_unidhec"))
		End Get
		
	End Property
	
	''' <summary>
	''' String accessors, paired with VarChar 255 in Parameters. UsrCad_unidhec uses VarChar 8.
	''' </summary>
	Public Overridable Property Observacao_unidhec As String
		Set 
                   Me.SetString(Me.GetField(me.fields.Observacao_unidhec, "Observacao_unidhec"), value)
		End Set
		
		Get
			Return Me.GetString(Me.GetField(me.fields.Observacao_unidhec, "Observacao_unidhec"))
		End Get
		
	End Property
	
	Public Overridable Property DataCad_unidhec As DateTime
		Set 
                   Me.SetDateTime(Me.GetField(me.fields.DataCad_unidhec, "DataCad_unidhec"), value)
		End Set
		
		Get
			Return Me.GetDateTime(Me.GetField(me.fields.DataCad_unidhec, "DataCad_unidhec"))
		End Get
		
	End Property
	
	Public Overridable Property UsrCad_unidhec As String
		Set 
                   Me.SetString(Me.GetField(me.fields.UsrCad_unidhec, "UsrCad_unidhec"), value)
		End Set
		
		Get
			Return Me.GetString(Me.GetField(me.fields.UsrCad_unidhec, "UsrCad_unidhec"))
		End Get
		
	End Property

	#End Region

	#Region "Propriedade para retorno via código do BD"
	
	''' <summary>
	''' String views of the columns. Setting String.Empty stores a database null instead of
	''' converting anything; other text is converted by the matching SetXAsString helper and written
	''' through the typed property. A null column reads back as String.Empty, so a blank and a null
	''' look alike.
	''' </summary>
	Public Overridable Property s_Num_unidhec as String
		Set 
			' In VB, = on strings treats Nothing as equal to String.Empty, so assigning Nothing
			' also sets the column to null.
			If String.Empty = value Then
				Me.SetColumnNull("Num_unidhec")
			Else
					Me.Num_unidhec = Me.SetIntegerAsString(value)
			End If
		End Set
		
		Get
			' The null test uses the ColumnNames constant while the setter passes a literal. Both
			' spell the same column, and renaming one needs the other.
			If Me.IsColumnNull(_UnidadePerHistEntregaChaves.ColumnNames.Num_unidhec) Then
				Return String.Empty
			Else
			Return Me.GetIntegerAsString(Me.GetField(me.fields.Num_unidhec, "Num_unidhec"))
			End If
		End Get
		
	End Property
	
	''' <summary>
	''' A non-empty text goes through SetShortAsString and then the Short property, so it must fit
	''' Empresa_unidhec's 16-bit range.
	''' </summary>
	Public Overridable Property s_Empresa_unidhec as String
		Set 
			If String.Empty = value Then
				Me.SetColumnNull("Empresa_unidhec")
			Else
					Me.Empresa_unidhec = Me.SetShortAsString(value)
			End If
		End Set
		
		Get
			If Me.IsColumnNull(_UnidadePerHistEntregaChaves.ColumnNames.Empresa_unidhec) Then
				Return String.Empty
			Else
			Return Me.GetShortAsString(Me.GetField(me.fields.Empresa_unidhec, "Empresa_unidhec"))
			End If
		End Get
		
	End Property
	
	Public Overridable Property s_Prod_unidhec as String
		Set 
			If String.Empty = value Then
				Me.SetColumnNull("Prod_unidhec")
			Else
					Me.Prod_unidhec = Me.SetIntegerAsString(value)
			End If
		End Set
		
		Get
			If Me.IsColumnNull(_UnidadePerHistEntregaChaves.ColumnNames.Prod_unidhec) Then
				Return String.Empty
			Else
			Return Me.GetIntegerAsString(Me.GetField(me.fields.Prod_unidhec, "Prod_unidhec"))
			End If
		End Get
		
	End Property
	
	Public Overridable Property s_NumPer_unidhec as String
		Set 
			If String.Empty = value Then
				Me.SetColumnNull("NumPer_unidhec")
			Else
					Me.NumPer_unidhec = Me.SetIntegerAsString(value)
			End If
		End Set
		
		Get
			If Me.IsColumnNull(_UnidadePerHistEntregaChaves.ColumnNames.NumPer_unidhec) Then
				Return String.Empty
			Else
			Return Me.GetIntegerAsString(Me.GetField(me.fields.NumPer_unidhec, "NumPer_unidhec"))
			End If
		End Get
		
	End Property
	
	''' <summary>
	''' Date text is converted by SetDateTimeAsString and formatted back by GetDateTimeAsString. A
	''' blank text stores null rather than a default date.
	''' </summary>
	Public Overridable Property s_DataEntregaChaves_unidhec as String
		Set 
			If String.Empty = value Then
				Me.SetColumnNull("DataEntregaChaves_unidhec")
			Else
					Me.DataEntregaChaves_unidhec = Me.SetDateTimeAsString(value)
			End If
		End Set
		
		Get
			If Me.IsColumnNull(_UnidadePerHistEntregaChaves.ColumnNames.DataEntregaChaves_unidhec) Then
				Return String.Empty
			Else
			Return Me.GetDateTimeAsString(Me.GetField(me.fields.DataEntregaChaves_unidhec, "DataEntregaChaves_unidhec"))
			End If
		End Get
		
	End Property
	
	''' <summary>
	''' A blank value becomes null here, so this property cannot store an empty Observacao_unidhec
	''' string. Only the typed property can.
	''' </summary>
	Public Overridable Property s_Observacao_unidhec as String
		Set 
			If String.Empty = value Then
				Me.SetColumnNull("Observacao_unidhec")
			Else
					Me.Observacao_unidhec = Me.SetStringAsString(value)
			End If
		End Set
		
		Get
			If Me.IsColumnNull(_UnidadePerHistEntregaChaves.ColumnNames.Observacao_unidhec) Then
				Return String.Empty
			Else
			Return Me.GetStringAsString(Me.GetField(me.fields.Observacao_unidhec, "Observacao_unidhec"))
			End If
		End Get
		
	End Property
	
	Public Overridable Property s_DataCad_unidhec as String
		Set 
			If String.Empty = value Then
				Me.SetColumnNull("DataCad_unidhec")
			Else
					Me.DataCad_unidhec = Me.SetDateTimeAsString(value)
			End If
		End Set
		
		Get
			If Me.IsColumnNull(_UnidadePerHistEntregaChaves.ColumnNames.DataCad_unidhec) Then
				Return String.Empty
			Else
			Return Me.GetDateTimeAsString(Me.GetField(me.fields.DataCad_unidhec, "DataCad_unidhec"))
			End If
		End Get
		
	End Property
	
	''' <summary>
	''' A blank stores null in UsrCad_unidhec. ValidaDadosNotNull rejects only an info object whose
	''' UsrCad_unidhec is Nothing, not a null column set this way.
	''' </summary>
	Public Overridable Property s_UsrCad_unidhec as String
		Set 
			If String.Empty = value Then
				Me.SetColumnNull("UsrCad_unidhec")
			Else
					Me.UsrCad_unidhec = Me.SetStringAsString(value)
			End If
		End Set
		
		Get
			If Me.IsColumnNull(_UnidadePerHistEntregaChaves.ColumnNames.UsrCad_unidhec) Then
				Return String.Empty
			Else
			Return Me.GetStringAsString(Me.GetField(me.fields.UsrCad_unidhec, "UsrCad_unidhec"))
			End If
		End Get
		
	End Property

	#End Region	

	#Region "Where Clause"
       ''' <summary>
       ''' Created on the first read and kept, so all Where.X reads on this entity share one
       ''' WhereClause bound to it.
       ''' </summary>
       Public ReadOnly Property Where As WhereClause
           Get
               If _whereClause Is Nothing Then
                   _whereClause = New WhereClause(Me)
               End If
               Return _whereClause
           End Get
       End Property
       Private _whereClause As WhereClause = Nothing


       ''' <summary>
       ''' Created on the first read and kept, like Where, so Aggregate.X reads share one
       ''' AggregateClause.
       ''' </summary>
       Public ReadOnly Property Aggregate As AggregateClause
           Get
               If _aggregateClause Is Nothing Then
                   _aggregateClause = New AggregateClause(Me)
               End If
               Return _aggregateClause
           End Get
       End Property
       Private _aggregateClause As AggregateClause = Nothing

       ''' <summary>
       ''' Builds where conditions for this table. Each column has a cached property that sits on
       ''' top of the uncached TearOff factory.
       ''' </summary>
       <ComVisible(False)>
       Public Class WhereClause

           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub
		
           ''' <summary>
           ''' The factory is created once per WhereClause and shares its entity reference.
           ''' </summary>
           Public ReadOnly Property TearOff As TearOffWhereParameter
               Get
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffWhereParameter(Me)
                   End If

                   Return _tearOff
               End Get
           End Property

           #Region "TearOffWhereParameter class"

           ''' <summary>
           ''' Each property read creates a new WhereParameter for its column with the Equal
           ''' operand. It registers that parameter with the entity's Query under QuerySource and
           ''' returns it. Reading the same property twice therefore adds two conditions, while the
           ''' cached properties on WhereClause add one.
           ''' </summary>
           <ComVisible(False)>
           Public Class TearOffWhereParameter

               Public Sub New(Byval clause As WhereClause)
                   Me._clause = clause
               End Sub
	
               Public ReadOnly Property Num_unidhec() As WhereParameter
                   Get
                       ' The parameter pairs the column name with a Parameters entry, which
                       ' supplies the @name and SqlDbType for the value the caller sets.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_unidhec, Parameters.Num_unidhec, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
	
               Public ReadOnly Property Empresa_unidhec() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_unidhec, Parameters.Empresa_unidhec, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
	
               Public ReadOnly Property Prod_unidhec() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_unidhec, Parameters.Prod_unidhec, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
	
               Public ReadOnly Property NumPer_unidhec() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPer_unidhec, Parameters.NumPer_unidhec, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
	
               Public ReadOnly Property DataEntregaChaves_unidhec() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEntregaChaves_unidhec, Parameters.DataEntregaChaves_unidhec, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
	
               Public ReadOnly Property Observacao_unidhec() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_unidhec, Parameters.Observacao_unidhec, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
	
               Public ReadOnly Property DataCad_unidhec() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_unidhec, Parameters.DataCad_unidhec, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property
	
               Public ReadOnly Property UsrCad_unidhec() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_unidhec, Parameters.UsrCad_unidhec, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property


               ''' <summary>
               ''' Owning clause. The properties reach the entity and its Query through it.
               ''' </summary>
               Private _clause as WhereClause
           End Class
           #End Region	

           ''' <summary>
           ''' The first read takes a parameter from TearOff and caches it. Later reads return that
           ''' same object, so changing its value again edits one condition instead of adding
           ''' another.
           ''' </summary>
           Public ReadOnly Property Num_unidhec() As WhereParameter 
               Get
                   If _Num_unidhec_W Is Nothing Then
                       _Num_unidhec_W = TearOff.Num_unidhec
                   End If
                   Return _Num_unidhec_W
               End Get
           End Property

           Public ReadOnly Property Empresa_unidhec() As WhereParameter 
               Get
                   If _Empresa_unidhec_W Is Nothing Then
                       _Empresa_unidhec_W = TearOff.Empresa_unidhec
                   End If
                   Return _Empresa_unidhec_W
               End Get
           End Property

           Public ReadOnly Property Prod_unidhec() As WhereParameter 
               Get
                   If _Prod_unidhec_W Is Nothing Then
                       _Prod_unidhec_W = TearOff.Prod_unidhec
                   End If
                   Return _Prod_unidhec_W
               End Get
           End Property

           Public ReadOnly Property NumPer_unidhec() As WhereParameter 
               Get
                   If _NumPer_unidhec_W Is Nothing Then
                       _NumPer_unidhec_W = TearOff.NumPer_unidhec
                   End If
                   Return _NumPer_unidhec_W
               End Get
           End Property

           Public ReadOnly Property DataEntregaChaves_unidhec() As WhereParameter 
               Get
                   If _DataEntregaChaves_unidhec_W Is Nothing Then
                       _DataEntregaChaves_unidhec_W = TearOff.DataEntregaChaves_unidhec
                   End If
                   Return _DataEntregaChaves_unidhec_W
               End Get
           End Property

           Public ReadOnly Property Observacao_unidhec() As WhereParameter 
               Get
                   If _Observacao_unidhec_W Is Nothing Then
                       _Observacao_unidhec_W = TearOff.Observacao_unidhec
                   End If
                   Return _Observacao_unidhec_W
               End Get
           End Property

           Public ReadOnly Property DataCad_unidhec() As WhereParameter 
               Get
                   If _DataCad_unidhec_W Is Nothing Then
                       _DataCad_unidhec_W = TearOff.DataCad_unidhec
                   End If
                   Return _DataCad_unidhec_W
               End Get
           End Property

           Public ReadOnly Property UsrCad_unidhec() As WhereParameter 
               Get
                   If _UsrCad_unidhec_W Is Nothing Then
                       _UsrCad_unidhec_W = TearOff.UsrCad_unidhec
                   End If
                   Return _UsrCad_unidhec_W
               End Get
           End Property

           ''' <summary>
           ''' Cache slots for the properties above. They start as Nothing and are cleared only by
           ''' WhereClauseReset.
           ''' </summary>
           Private _Num_unidhec_W As WhereParameter = Nothing
           Private _Empresa_unidhec_W As WhereParameter = Nothing
           Private _Prod_unidhec_W As WhereParameter = Nothing
           Private _NumPer_unidhec_W As WhereParameter = Nothing
           Private _DataEntregaChaves_unidhec_W As WhereParameter = Nothing
           Private _Observacao_unidhec_W As WhereParameter = Nothing
           Private _DataCad_unidhec_W As WhereParameter = Nothing
           Private _UsrCad_unidhec_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and the query's where list together. Clearing only the
		''' slots would leave the old conditions in the query. Flushing only the query would let the
		''' properties hand back parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_unidhec_W = Nothing
		_Empresa_unidhec_W = Nothing
		_Prod_unidhec_W = Nothing
		_NumPer_unidhec_W = Nothing
		_DataEntregaChaves_unidhec_W = Nothing
		_Observacao_unidhec_W = Nothing
		_DataCad_unidhec_W = Nothing
		_UsrCad_unidhec_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
           ''' <summary>
           ''' Entity whose Query receives every parameter. It is set once in the constructor.
           ''' </summary>
           Private _entity As BusinessEntity
           ''' <summary>
           ''' Lazily created factory behind the cached column properties.
           ''' </summary>
           Private _tearOff As TearOffWhereParameter
       End Class

       #End Region	

       #Region "Aggregate Clause"
       ''' <summary>
       ''' Same layout as WhereClause, but for aggregate parameters. These are added to the Query
       ''' without a table name.
       ''' </summary>
       <ComVisible(False)>
       Public Class AggregateClause

           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub
		
           ''' <summary>
           ''' The factory is created once per AggregateClause.
           ''' </summary>
           Public ReadOnly Property TearOff As TearOffAggregateParameter
               Get
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffAggregateParameter(Me)
                   End If

                   Return _tearOff
               End Get
           End Property

           #Region "AggregateParameter TearOff's"
           <ComVisible(False)> Public Class TearOffAggregateParameter

               Public Sub New(Byval clause As AggregateClause)
                   Me._clause = clause
               End Sub
	
           ''' <summary>
           ''' Each read adds a new AggregateParameter for the column to the Query, so repeated
           ''' reads through TearOff add duplicates.
           ''' </summary>
           Public ReadOnly Property Num_unidhec() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_unidhec, Parameters.Num_unidhec)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

	
           Public ReadOnly Property Empresa_unidhec() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_unidhec, Parameters.Empresa_unidhec)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

	
           Public ReadOnly Property Prod_unidhec() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_unidhec, Parameters.Prod_unidhec)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

	
           Public ReadOnly Property NumPer_unidhec() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPer_unidhec, Parameters.NumPer_unidhec)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

	
           Public ReadOnly Property DataEntregaChaves_unidhec() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEntregaChaves_unidhec, Parameters.DataEntregaChaves_unidhec)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

	
           Public ReadOnly Property Observacao_unidhec() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_unidhec, Parameters.Observacao_unidhec)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

	
           Public ReadOnly Property DataCad_unidhec() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_unidhec, Parameters.DataCad_unidhec)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

	
           Public ReadOnly Property UsrCad_unidhec() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_unidhec, Parameters.UsrCad_unidhec)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property


               Private _clause as AggregateClause
           End Class
           #End Region	

           ''' <summary>
           ''' Caches the first parameter from TearOff. Later reads reuse it and add nothing to the
           ''' Query.
           ''' </summary>
           Public ReadOnly Property Num_unidhec() As AggregateParameter 
               Get
                   If _Num_unidhec_W Is Nothing Then
                       _Num_unidhec_W = TearOff.Num_unidhec
                   End If
                   Return _Num_unidhec_W
               End Get
           End Property

           Public ReadOnly Property Empresa_unidhec() As AggregateParameter 
               Get
                   If _Empresa_unidhec_W Is Nothing Then
                       _Empresa_unidhec_W = TearOff.Empresa_unidhec
                   End If
                   Return _Empresa_unidhec_W
               End Get
           End Property

           Public ReadOnly Property Prod_unidhec() As AggregateParameter 
               Get
                   If _Prod_unidhec_W Is Nothing Then
                       _Prod_unidhec_W = TearOff.Prod_unidhec
                   End If
                   Return _Prod_unidhec_W
               End Get
           End Property

           Public ReadOnly Property NumPer_unidhec() As AggregateParameter 
               Get
                   If _NumPer_unidhec_W Is Nothing Then
                       _NumPer_unidhec_W = TearOff.NumPer_unidhec
                   End If
                   Return _NumPer_unidhec_W
               End Get
           End Property

           Public ReadOnly Property DataEntregaChaves_unidhec() As AggregateParameter 
               Get
                   If _DataEntregaChaves_unidhec_W Is Nothing Then
                       _DataEntregaChaves_unidhec_W = TearOff.DataEntregaChaves_unidhec
                   End If
                   Return _DataEntregaChaves_unidhec_W
               End Get
           End Property

           Public ReadOnly Property Observacao_unidhec() As AggregateParameter 
               Get
                   If _Observacao_unidhec_W Is Nothing Then
                       _Observacao_unidhec_W = TearOff.Observacao_unidhec
                   End If
                   Return _Observacao_unidhec_W
               End Get
           End Property

           Public ReadOnly Property DataCad_unidhec() As AggregateParameter 
               Get
                   If _DataCad_unidhec_W Is Nothing Then
                       _DataCad_unidhec_W = TearOff.DataCad_unidhec
                   End If
                   Return _DataCad_unidhec_W
               End Get
           End Property

           Public ReadOnly Property UsrCad_unidhec() As AggregateParameter 
               Get
                   If _UsrCad_unidhec_W Is Nothing Then
                       _UsrCad_unidhec_W = TearOff.UsrCad_unidhec
                   End If
                   Return _UsrCad_unidhec_W
               End Get
           End Property

           ''' <summary>
           ''' Cache slots for the aggregate properties. AggregateClauseReset clears them.
           ''' </summary>
           Private _Num_unidhec_W As AggregateParameter = Nothing
           Private _Empresa_unidhec_W As AggregateParameter = Nothing
           Private _Prod_unidhec_W As AggregateParameter = Nothing
           Private _NumPer_unidhec_W As AggregateParameter = Nothing
           Private _DataEntregaChaves_unidhec_W As AggregateParameter = Nothing
           Private _Observacao_unidhec_W As AggregateParameter = Nothing
           Private _DataCad_unidhec_W As AggregateParameter = Nothing
           Private _UsrCad_unidhec_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached slots and flushes the Query's aggregate list together, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_unidhec_W = Nothing
		_Empresa_unidhec_W = Nothing
		_Prod_unidhec_W = Nothing
		_NumPer_unidhec_W = Nothing
		_DataEntregaChaves_unidhec_W = Nothing
		_Observacao_unidhec_W = Nothing
		_DataCad_unidhec_W = Nothing
		_UsrCad_unidhec_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
           Private _entity As BusinessEntity
           Private _tearOff As TearOffAggregateParameter
       End Class

       #End Region	

	#End Region	

	#Region "Where Clause Join"
	''' <summary>
	''' Wraps one JoinParameter from Joins. The conditions live in that JoinParameter's
	''' JoinConditions; this wrapper only caches references to them.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The factory is built over the same JoinParameter, so conditions it adds land in the
		''' wrapped object.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column of the joined table to the result set. The JoinParameter keeps the list,
		''' and ClearResultColumn empties it.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
               ''' <summary>
               ''' Empties the dictionary and the cached references together. Otherwise a cached
               ''' property could return a condition that the JoinParameter no longer holds.
               ''' </summary>
               Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Num_unidhec_J = Nothing
		Me._Empresa_unidhec_J = Nothing
		Me._Prod_unidhec_J = Nothing
		Me._NumPer_unidhec_J = Nothing
		Me._DataEntregaChaves_unidhec_J = Nothing
		Me._Observacao_unidhec_J = Nothing
		Me._DataCad_unidhec_J = Nothing
		Me._UsrCad_unidhec_J = Nothing
	End Sub

	Public function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
                   Dim ColumnFrom As string    
                   If FromJoinClause Is Nothing Then
                       ' Replace removes every @ from the parameter name. @Num_unidhec becomes
                       ' Num_unidhec.
                       ColumnFrom = ColumnParameter.Name.Replace("@","")
                   Else
                       ColumnFrom = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"   
                   End If
                   
                   Dim exp As JoinCondition
                   If Me._joinparameter.JoinConditions.ContainsKey(ColumnFrom) Then
                       exp = Me._joinparameter.JoinConditions(ColumnFrom)
                   Else
                       exp = New JoinCondition(ColumnFrom, ColumnParameter, "", Operand, False, Nothing, Nothing)
                       Me._joinparameter.AddJoinCondition(exp)
                   End If
                   
                   Return exp
	End Function

	''' <summary>
	''' Caches the condition from TearOff on the first read. These slots live in this wrapper only.
	''' </summary>
	Public ReadOnly Property Num_unidhec() As JoinCondition
		Get
			If _Num_unidhec_J Is Nothing Then
				_Num_unidhec_J = TearOff.Num_unidhec
			End If
			Return _Num_unidhec_J
		End Get
	End Property

	Public ReadOnly Property Empresa_unidhec() As JoinCondition
		Get
			If _Empresa_unidhec_J Is Nothing Then
				_Empresa_unidhec_J = TearOff.Empresa_unidhec
			End If
			Return _Empresa_unidhec_J
		End Get
	End Property

	Public ReadOnly Property Prod_unidhec() As JoinCondition
		Get
			If _Prod_unidhec_J Is Nothing Then
				_Prod_unidhec_J = TearOff.Prod_unidhec
			End If
			Return _Prod_unidhec_J
		End Get
	End Property

	Public ReadOnly Property NumPer_unidhec() As JoinCondition
		Get
			If _NumPer_unidhec_J Is Nothing Then
				_NumPer_unidhec_J = TearOff.NumPer_unidhec
			End If
			Return _NumPer_unidhec_J
		End Get
	End Property

	Public ReadOnly Property DataEntregaChaves_unidhec() As JoinCondition
		Get
			If _DataEntregaChaves_unidhec_J Is Nothing Then
				_DataEntregaChaves_unidhec_J = TearOff.DataEntregaChaves_unidhec
			End If
			Return _DataEntregaChaves_unidhec_J
		End Get
	End Property

	Public ReadOnly Property Observacao_unidhec() As JoinCondition
		Get
			If _Observacao_unidhec_J Is Nothing Then
				_Observacao_unidhec_J = TearOff.Observacao_unidhec
			End If
			Return _Observacao_unidhec_J
		End Get
	End Property

	Public ReadOnly Property DataCad_unidhec() As JoinCondition
		Get
			If _DataCad_unidhec_J Is Nothing Then
				_DataCad_unidhec_J = TearOff.DataCad_unidhec
			End If
			Return _DataCad_unidhec_J
		End Get
	End Property

	Public ReadOnly Property UsrCad_unidhec() As JoinCondition
		Get
			If _UsrCad_unidhec_J Is Nothing Then
				_UsrCad_unidhec_J = TearOff.UsrCad_unidhec
			End If
			Return _UsrCad_unidhec_J
		End Get
	End Property

	''' <summary>
	''' Cache slots for the join properties. ClearJoinConditions resets them.
	''' </summary>
	Private _Num_unidhec_J As JoinCondition = Nothing
	Private _Empresa_unidhec_J As JoinCondition = Nothing
	Private _Prod_unidhec_J As JoinCondition = Nothing
	Private _NumPer_unidhec_J As JoinCondition = Nothing
	Private _DataEntregaChaves_unidhec_J As JoinCondition = Nothing
	Private _Observacao_unidhec_J As JoinCondition = Nothing
	Private _DataCad_unidhec_J As JoinCondition = Nothing
	Private _UsrCad_unidhec_J As JoinCondition = Nothing

	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter

		#Region "TearOffJoinParameter class"

		''' <summary>
		''' Per-column join conditions keyed by the plain column name. A read returns the condition
		''' already stored under that key, or creates an Equal one tagged with the table
		''' UnidadePerHistEntregaChaves and adds it to the JoinParameter.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter
			Public Sub New(Byval clause As JoinParameter)
				Me._clause = clause
			End Sub
	
				Public ReadOnly Property Num_unidhec() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("Num_unidhec") Then
							' JoinConditions is read through DirectCast, so an entry stored under
							' this key that is not a JoinCondition throws InvalidCastException.
							where = DirectCast(Me._clause.JoinConditions("Num_unidhec"), JoinCondition)
						Else
							where = New JoinCondition("Num_unidhec", Parameters.Num_unidhec, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePerHistEntregaChaves")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
	
				Public ReadOnly Property Empresa_unidhec() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("Empresa_unidhec") Then
							where = DirectCast(Me._clause.JoinConditions("Empresa_unidhec"), JoinCondition)
						Else
							where = New JoinCondition("Empresa_unidhec", Parameters.Empresa_unidhec, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePerHistEntregaChaves")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
	
				Public ReadOnly Property Prod_unidhec() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("Prod_unidhec") Then
							where = DirectCast(Me._clause.JoinConditions("Prod_unidhec"), JoinCondition)
						Else
							where = New JoinCondition("Prod_unidhec", Parameters.Prod_unidhec, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePerHistEntregaChaves")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumPer_unidhec() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("NumPer_unidhec") Then
							where = DirectCast(Me._clause.JoinConditions("NumPer_unidhec"), JoinCondition)
						Else
							where = New JoinCondition("NumPer_unidhec", Parameters.NumPer_unidhec, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePerHistEntregaChaves")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
	
				Public ReadOnly Property DataEntregaChaves_unidhec() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("DataEntregaChaves_unidhec") Then
							where = DirectCast(Me._clause.JoinConditions("DataEntregaChaves_unidhec"), JoinCondition)
						Else
							where = New JoinCondition("DataEntregaChaves_unidhec", Parameters.DataEntregaChaves_unidhec, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePerHistEntregaChaves")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
	
				Public ReadOnly Property Observacao_unidhec() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("Observacao_unidhec") Then
							where = DirectCast(Me._clause.JoinConditions("Observacao_unidhec"), JoinCondition)
						Else
							where = New JoinCondition("Observacao_unidhec", Parameters.Observacao_unidhec, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePerHistEntregaChaves")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
	
				Public ReadOnly Property DataCad_unidhec() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("DataCad_unidhec") Then
							where = DirectCast(Me._clause.JoinConditions("DataCad_unidhec"), JoinCondition)
						Else
							where = New JoinCondition("DataCad_unidhec", Parameters.DataCad_unidhec, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePerHistEntregaChaves")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property
	
				Public ReadOnly Property UsrCad_unidhec() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("UsrCad_unidhec") Then
							where = DirectCast(Me._clause.JoinConditions("UsrCad_unidhec"), JoinCondition)
						Else
							where = New JoinCondition("UsrCad_unidhec", Parameters.UsrCad_unidhec, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePerHistEntregaChaves")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


			Private _clause as JoinParameter
		End Class
	#End Region	

	End Class

	

   #Region "Itens Class"
   ''' <summary>
   ''' The indexer wraps the base list's JoinParameter for an alias in a new JoinClause on every
   ''' read, and returns Nothing for an unknown alias. Because each wrapper is new, its cached _J
   ''' references do not survive between reads. The TearOff lookups still find conditions already
   ''' stored in the JoinParameter.
   ''' </summary>
   <ComVisible(False)>
   Public Class JoinsProxy
       Inherits DynamicQuery.ListJoinsParameter
       
       Public default ReadOnly Property Item(JoinedAlias As String) As JoinClause 
           Get
               If Me.Contains(JoinedAlias) Then
                   Return new JoinClause(MyBase.Item(JoinedAlias))
               Else
                   Return Nothing
               End If
           End Get
       End Property
       
   End Class
#End Region
       
       Private _joins As JoinsProxy = Nothing
       ''' <summary>
       ''' Created on the first read and passed to Query.SetJoins once, so the query and this
       ''' property share one list.
       ''' </summary>
       Public ReadOnly Property Joins As JoinsProxy
           Get
               If _joins is Nothing Then
                   _joins = new JoinsProxy()
                   MyBase.Query.SetJoins(_joins)
               End If
               Return _joins
           End Get
       End Property
       
	#End Region

	#Region "CreateParameters e Prymarykey"

	<ComVisible(False)> Public Class Parameters 
	
		Public Shared ReadOnly Property Num_unidhec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_unidhec", SqlDbType.Int, 0)
		End Get
	End Property
	
		Public Shared ReadOnly Property Empresa_unidhec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_unidhec", SqlDbType.SmallInt, 0)
		End Get
	End Property
	
		Public Shared ReadOnly Property Prod_unidhec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_unidhec", SqlDbType.Int, 0)
		End Get
	End Property
	
		Public Shared ReadOnly Property NumPer_unidhec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPer_unidhec", SqlDbType.Int, 0)
		End Get
	End Property
	
		Public Shared ReadOnly Property DataEntregaChaves_unidhec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataEntregaChaves_unidhec", SqlDbType.DateTime, 0)
		End Get
	End Property
	
		Public Shared ReadOnly Property Observacao_unidhec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Observacao_unidhec", SqlDbType.VarChar, 255)
		End Get
	End Property
	
		Public Shared ReadOnly Property DataCad_unidhec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_unidhec", SqlDbType.DateTime, 0)
		End Get
	End Property
	
		Public Shared ReadOnly Property UsrCad_unidhec As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_unidhec", SqlDbType.VarChar, 8)
		End Get
	End Property


	End Class

	''' <summary>
	''' A holder with one Field per column and no logic. Only the property accessors reach it,
	''' through GetField.
	''' </summary>
	Private class MyFields 

	Private   _Num_unidhec As UAUADODB.Field
	Private   _Empresa_unidhec As UAUADODB.Field
	Private   _Prod_unidhec As UAUADODB.Field
	Private   _NumPer_unidhec As UAUADODB.Field
	Private   _DataEntregaChaves_unidhec As UAUADODB.Field
	Private   _Observacao_unidhec As UAUADODB.Field
	Private   _DataCad_unidhec As UAUADODB.Field
	Private   _UsrCad_unidhec As UAUADODB.Field

	Public Property Num_unidhec As UAUADODB.Field 
				 Get
                       return me._Num_unidhec
                   End Get
                   Set(ByVal value As UAUADODB.Field)
                        _Num_unidhec = value
                   End Set

	End Property

	Public Property Empresa_unidhec As UAUADODB.Field 
				 Get
                       return me._Empresa_unidhec
                   End Get
                   Set(ByVal value As UAUADODB.Field)
                        _Empresa_unidhec = value
                   End Set

	End Property

	Public Property Prod_unidhec As UAUADODB.Field 
				 Get
                       return me._Prod_unidhec
                   End Get
                   Set(ByVal value As UAUADODB.Field)
                        _Prod_unidhec = value
                   End Set

	End Property

	Public Property NumPer_unidhec As UAUADODB.Field 
				 Get
                       return me._NumPer_unidhec
                   End Get
                   Set(ByVal value As UAUADODB.Field)
                        _NumPer_unidhec = value
                   End Set

	End Property

	Public Property DataEntregaChaves_unidhec As UAUADODB.Field 
				 Get
                       return me._DataEntregaChaves_unidhec
                   End Get
                   Set(ByVal value As UAUADODB.Field)
                        _DataEntregaChaves_unidhec = value
                   End Set

	End Property

	Public Property Observacao_unidhec As UAUADODB.Field 
				 Get
                       return me._Observacao_unidhec
                   End Get
                   Set(ByVal value As UAUADODB.Field)
                        _Observacao_unidhec = value
                   End Set

	End Property

	Public Property DataCad_unidhec As UAUADODB.Field 
				 Get
                       return me._DataCad_unidhec
                   End Get
                   Set(ByVal value As UAUADODB.Field)
                        _DataCad_unidhec = value
                   End Set

	End Property

	Public Property UsrCad_unidhec As UAUADODB.Field 
				 Get
                       return me._UsrCad_unidhec
                   End Get
                   Set(ByVal value As UAUADODB.Field)
                        _UsrCad_unidhec = value
                   End Set

	End Property


	End Class
	#End Region	

	#Region "Funções Insert, Update, Delete e Get/Set Info"

	''' <summary>
	''' Builds a parameterised INSERT that writes every column except Num_unidhec and then selects
	''' the new identity into an output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass() 
		Dim fieldsSQL As StringBuilder = New StringBuilder
		
		Dim values As StringBuilder = New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
               
		' Every parameter except the identity adds a bracketed column and a ? placeholder. The
		' seven remaining parameters give [Empresa_unidhec],...,[UsrCad_unidhec] and
		' ?,?,?,?,?,?,?, each with a trailing comma that ToString(0, length - 1) trims below.
		For Each para As Parameter In cmd.Parameters
			if para.Name <> Parameters.Num_unidhec.Name Then
		    		fieldsSQL.append("[")
		    		fieldsSQL.append(para.Name.Replace("@",""))
		    		fieldsSQL.append("],") 
					values.append("?,") 
                   
			end if
		Next
		Dim _para As Parameter = New ParameterClass
		
		' Num_unidhec is fetched by name and switched to output, so the value selected from
		' SCOPE_IDENTITY comes back through it.
		_para = cmd.Parameters(Parameters.Num_unidhec.Name)
		_para.Direction = ParameterDirectionEnum.adParamOutput
           
		' The ? placeholders bind by position. The seven in VALUES match the first seven
		' parameters, and the final ? matches Num_unidhec only because CreateParameters appends it
		' last. SCOPE_IDENTITY gives the identity that this INSERT generated in the current scope
		' on SQL Server.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + " SELECT {3} = SCOPE_IDENTITY()  " , Me.QuerySource, fieldsSQL.ToString(0,fieldsSQL.length - 1), values.ToString(0,values.length - 1),"?")
		
		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter list as the insert. The SET and WHERE text comes from
	''' MyBase.GetSQLUpdate over that list.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		return cmd
	End Function

  
	''' <summary>
	''' Only the key parameter is appended. The declaration text and the GetWherePrimaryKey
	''' condition are built the same way as in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	Dim sqlWhere  As StringBuilder = New StringBuilder()
		
		
		Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
	
		cmd.Parameters.Append(Parameters.Num_unidhec)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		return cmd
	End Function

	''' <summary>
	''' The order matters because GetInsertCommand binds its placeholders by position and expects
	''' Num_unidhec last. Insert and update both use this list.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(Parameters.Empresa_unidhec)
		cmd.Parameters.Append(Parameters.Prod_unidhec)
		cmd.Parameters.Append(Parameters.NumPer_unidhec)
		cmd.Parameters.Append(Parameters.DataEntregaChaves_unidhec)
		cmd.Parameters.Append(Parameters.Observacao_unidhec)
		cmd.Parameters.Append(Parameters.DataCad_unidhec)
		cmd.Parameters.Append(Parameters.UsrCad_unidhec)
		cmd.Parameters.Append(Parameters.Num_unidhec)

	End Sub
           
	''' <summary>
	''' Num_unidhec is both the key and the identity. GetInsertCommand skips the same name, and
	''' GetDeleteCommand sends only that parameter.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String () {  "Num_unidhec"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Num_unidhec"
	End Function

	#End Region

	#Region "Item Properties e Funções Item()"

	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and stepping with MoveNext. Out-of-range
	''' indexes land on the first or last row instead of failing, and with no rows, every index just
	''' rewinds.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)
		' An index at or beyond RowCount moves RowCount - 1 steps from the start, which goes
		' to the last row; with 5 rows, Item(7) steps 4 times. An index of 0 or below stays
		' on the first row.
		If Index >= RowCount Then 
			Rewind()
			For I as Integer = 0 to RowCount - 2
				MoveNext()
			Next
		
		Elseif Index <= 0 Then
			Rewind()
		Else
			' Item(2) rewinds and calls MoveNext twice, which lands on the third row.
			Rewind()
			For i As Integer = 0 To Index - 1
				MoveNext()
			Next    

		End If

	End Sub    
      
	#End Region

	#Region "Validadores Entity"
	
	''' <summary>
	''' Every validation rule runs in ValidaDadosNotNull. Its exception is rethrown unchanged, so
	''' callers get ExceptionValoresInvalidos itself.
	''' </summary>
	Private Sub ValidaDados(Byval objUnidadePerHistEntregaChavesInfo as UnidadePerHistEntregaChavesInfo)
		
		Try
			ValidaDadosNotNull( objUnidadePerHistEntregaChavesInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(Num_unidhec as Integer)
		
	End Sub
	''' <summary>
	''' Gathers the names of all failing fields into one comma-terminated list, such as
	''' "DataCad_unidhec,UsrCad_unidhec,". It then throws once, so the caller sees every failure
	''' rather than only the first. Observacao_unidhec is not checked and may be empty.
	''' </summary>
	Private Sub ValidaDadosNotNull(Byval objUnidadePerHistEntregaChavesInfo as UnidadePerHistEntregaChavesInfo)
		Dim strMsga as String = ""

		Try
			
			If objUnidadePerHistEntregaChavesInfo.DataEntregaChaves_unidhec = "#12:00:00 AM#"  Then
            	strMsga += "DataEntregaChaves_unidhec,"
			End If	
			
			If objUnidadePerHistEntregaChavesInfo.DataCad_unidhec = "#12:00:00 AM#"  Then
            	strMsga += "DataCad_unidhec,"
			End If	
			
			' Only Nothing fails here. An empty string passes this check.
			If objUnidadePerHistEntregaChavesInfo.UsrCad_unidhec Is Nothing Then
            	strMsga += "UsrCad_unidhec,"
			End If	
			
			If strMsga <> "" Then
            	Throw New ExceptionValoresInvalidos("", strMsga)
     		End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	#End Region

	#Region "Métodos Framework"
	
	''' <summary>
	''' Validates first, so bad input throws before any row is touched. When rows are loaded,
	''' FindByPrimaryKey runs with the info. If the view ends at EOF a new row is added; otherwise
	''' the copies below overwrite the row the lookup left current.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objUnidadePerHistEntregaChavesInfo As UnidadePerHistEntregaChavesInfo)
		Try
			ValidaDados(objUnidadePerHistEntregaChavesInfo)
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objUnidadePerHistEntregaChavesInfo)
					If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If
			Else
				MyBase.AddNew()
			End If
	' Num_unidhec is not copied because it is the identity. The insert command reads it back.
	Me.Empresa_unidhec = objUnidadePerHistEntregaChavesInfo.Empresa_unidhec
	Me.Prod_unidhec = objUnidadePerHistEntregaChavesInfo.Prod_unidhec
	Me.NumPer_unidhec = objUnidadePerHistEntregaChavesInfo.NumPer_unidhec
	Me.DataEntregaChaves_unidhec = objUnidadePerHistEntregaChavesInfo.DataEntregaChaves_unidhec
	' A null Observacao_unidhec in the info is carried over as a null column rather than written
	' through the String property.
	If objUnidadePerHistEntregaChavesInfo.IsColumnNull(objUnidadePerHistEntregaChavesInfo.ColumnNames.Observacao_unidhec) Then
		Me.SetColumnNull(objUnidadePerHistEntregaChavesInfo.ColumnNames.Observacao_unidhec)
	Else
	Me.Observacao_unidhec = objUnidadePerHistEntregaChavesInfo.Observacao_unidhec
	End If
	Me.DataCad_unidhec = objUnidadePerHistEntregaChavesInfo.DataCad_unidhec
	Me.UsrCad_unidhec = objUnidadePerHistEntregaChavesInfo.UsrCad_unidhec

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function Insert(ByVal objUnidadePerHistEntregaChavesInfo As UnidadePerHistEntregaChavesInfo) As integer
	
		Try
			' Validation runs before MyBase.Insert, so an invalid info throws before anything is
			' sent.
			ValidaDados(objUnidadePerHistEntregaChavesInfo)   
		
			MyBase.Insert(ObjUnidadePerHistEntregaChavesInfo)
               'Retorna Identity dentro de INFO
               return ObjUnidadePerHistEntregaChavesInfo.Num_unidhec
		Catch ex As Exception
			Throw
		End Try
	
	End Function

	''' <summary>
	''' Applies the same validation as Insert and AddNew before the base update runs.
	''' </summary>
	Public Overloads Sub Alter(ByVal objUnidadePerHistEntregaChavesInfo As UnidadePerHistEntregaChavesInfo)
		Try
			ValidaDados(objUnidadePerHistEntregaChavesInfo)
		
		MyBase.Alter(objUnidadePerHistEntregaChavesInfo)
		
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object that carries only the key and delegates to the info overload, so both
	''' paths share the local cleanup.
	''' </summary>
	Public Overloads Sub Delete(Num_unidhec As Integer)
		Try
			ValidaDELETE(Num_unidhec)
		
			Dim objUnidadePerHistEntregaChavesInfo As New UnidadePerHistEntregaChavesInfo()

			objUnidadePerHistEntregaChavesInfo.Num_unidhec = Num_unidhec 

			Delete(objUnidadePerHistEntregaChavesInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes the row in the database and then removes it from the rows already loaded, so this
	''' entity does not keep showing it.
	''' </summary>
	Public   Overloads Sub Delete(objUnidadePerHistEntregaChavesInfo As UnidadePerHistEntregaChavesInfo)
		
           Dim UnidadePerHistEntregaChaves As new UnidadePerHistEntregaChaves
           Try
               ValidaDELETE(objUnidadePerHistEntregaChavesInfo.Num_unidhec )
               MyBase.Delete(objUnidadePerHistEntregaChavesInfo)
               ' With nothing loaded there is nothing to sync. Otherwise the cursor and filter are
               ' saved before FindByPrimaryKey moves them and restored afterwards.
               If Me.RowCount <> 0 Then
                   Me.ArmazenarPosicaoEFiltro()
                   Dim objRemove As New UnidadePerHistEntregaChavesInfo
                       objRemove.Num_unidhec = objUnidadePerHistEntregaChavesInfo.Num_unidhec
                   Me.FindByPrimaryKey(objRemove)
                   If Not Me.DefaultView.EOF Then
                       ' The found row is removed from the view and the change is accepted at
                       ' once, so a later save does not send a second delete.
                       Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                       Me.AcceptChanges(AffectEnum.adAffectCurrent)
                   End If
                   Me.RestaurarPosicaoFiltro()
               End If

		Catch ex As Exception
			Throw
		End Try
	
	End Sub

	''' <summary>
	''' Copies all eight columns of the current row into a new info object, the reverse of AddNew.
	''' </summary>
	Public Function GetInfoData() As UnidadePerHistEntregaChavesInfo
		
		Dim objUnidadePerHistEntregaChavesInfo As New UnidadePerHistEntregaChavesInfo
		' Values are copied only when neither BOF nor EOF is true, that is, when there is
		' a current row. Otherwise an info object holding only its defaults is returned.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
	objUnidadePerHistEntregaChavesInfo.Num_unidhec = Me.Num_unidhec	
	objUnidadePerHistEntregaChavesInfo.Empresa_unidhec = Me.Empresa_unidhec	
	objUnidadePerHistEntregaChavesInfo.Prod_unidhec = Me.Prod_unidhec	
	objUnidadePerHistEntregaChavesInfo.NumPer_unidhec = Me.NumPer_unidhec	
	objUnidadePerHistEntregaChavesInfo.DataEntregaChaves_unidhec = Me.DataEntregaChaves_unidhec	
	' A null Observacao_unidhec is left unassigned, so the info keeps its own default for that
	' field.
	If Not Me.IsColumnNull("Observacao_unidhec") Then
	objUnidadePerHistEntregaChavesInfo.Observacao_unidhec = Me.Observacao_unidhec	
	End If
	objUnidadePerHistEntregaChavesInfo.DataCad_unidhec = Me.DataCad_unidhec	
	objUnidadePerHistEntregaChavesInfo.UsrCad_unidhec = Me.UsrCad_unidhec	
		End If

		Return objUnidadePerHistEntregaChavesInfo
	
	End Function

       #End Region
            
End Class
   #Region "SubClasses"
	

   #End Region
