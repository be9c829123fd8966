' Maps the PlanilhaCInsOrca table onto a record-set entity with a six-column composite key and one
' floating-point column (DMT_PlaCIo). Values are read and written through typed and string
' properties over the base class's current row. Loads run SQL text built from QuerySource and
' parameter declarations, and the insert, update and delete commands are built from the shared
' Parameters factory. Where, Aggregate and Joins lazily create helpers that register conditions on
' the base Query, and each per-column property caches the object it first registered until a
' reset. AddNew, Insert and Alter check the string key fields of an info object before handing off
' to the base class, while Delete also removes the matching row from the loaded set.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so callers work through a subclass. The nested helper classes reach the
''' entity only through the BusinessEntity or JoinParameter reference passed to their constructors.
''' </summary>
Public MustInherit Class _PlanilhaCInsOrca
	Inherits SqlClientEntity
	
		Public Sub New() 
			' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and
			' delete command text, and every where condition registered through
			' TearOffWhereParameter. It must be set before any of them runs, which is why the
			' constructor sets it.
			Me.QuerySource = "PlanilhaCInsOrca"
        End Sub
	
        ''' <summary>
        ''' Passes straight through to the base. The overloaded AddNew that takes an info object
        ''' calls MyBase.AddNew, so it reaches the base implementation without going through this
        ''' override.
        ''' </summary>
        Public Overrides Sub AddNew()
            MyBase.AddNew()
 
        End Sub
		
		Public Function LoadAll() As Boolean
	
			' The statement has no placeholders, so no parameter dictionary is built and Nothing
			' is passed to LoadFromSql.
			Dim parameters As ListDictionary = Nothing
	    	
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
			
		End Function

		''' <summary>
		''' Arguments arrive in alphabetical order, the same order as GetPrimaryKeyFields and both
		''' Delete overloads. They are added to the dictionary below in table-column order instead.
		''' Each dictionary entry pairs a value with its own Parameter object, so the two orders do
		''' not need to agree.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Comp_PlaCIo As String, ByVal Empresa_PlaCIo As Short, ByVal Ins_PlaCIo As String, ByVal Item_PlaCIo As String, ByVal NumOrca_PlaCIo As Integer, ByVal Obra_PlaCIo As String) As Boolean

			Dim parameters As ListDictionary = New ListDictionary()
            
            Dim wherePrimaryKey As String = ""
            
        	parameters.Add(_PlanilhaCInsOrca.Parameters.Empresa_PlaCIo, Empresa_PlaCIo)
        	parameters.Add(_PlanilhaCInsOrca.Parameters.Obra_PlaCIo, Obra_PlaCIo)
        	parameters.Add(_PlanilhaCInsOrca.Parameters.NumOrca_PlaCIo, NumOrca_PlaCIo)
        	parameters.Add(_PlanilhaCInsOrca.Parameters.Item_PlaCIo, Item_PlaCIo)
        	parameters.Add(_PlanilhaCInsOrca.Parameters.Comp_PlaCIo, Comp_PlaCIo)
        	parameters.Add(_PlanilhaCInsOrca.Parameters.Ins_PlaCIo, Ins_PlaCIo)

        	Dim sqlCmdDeclaration As String
        	' CriaDeclaracaoParametros turns the filled dictionary into a text prefix. The SELECT
        	' is appended after that prefix, so the text sent is the declaration followed by the
        	' query.
        	sqlCmdDeclaration = UAUADODBUtil.CriaDeclaracaoParametros(parameters)


        	' wherePrimaryKey is still empty at this point, so the text ends with "WHERE ". The
        	' key condition is fetched on the next step and appended in the LoadFromSql call, so
        	' these two steps must stay together.
        	sqlCmdDeclaration = sqlCmdDeclaration + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

			wherePrimaryKey = MyBase.GetWherePrimaryKey()

			' The final text is the declaration, then "SELECT * FROM [PlanilhaCInsOrca] WHERE ",
			' then the base class's primary-key condition. The same dictionary supplies the
			' values.
			Return MyBase.LoadFromSql(sqlCmdDeclaration + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)
			
		End Function

		''' <summary>
		''' Created on the first ColumnNamesCOM call and returned on every later call on the same
		''' entity.
		''' </summary>
		Dim _ColumnNames As _PlanilhaCInsOrca.PlanilhaCInsOrcaColumnNames
		''' <summary>
		''' Returns a ComClass wrapper whose properties forward to the ColumnNames constants. AddNew
		''' uses it on the info object to name the DMT_PlaCIo column.
		''' </summary>
		Public Function ColumnNamesCOM() As _PlanilhaCInsOrca.PlanilhaCInsOrcaColumnNames
        If _ColumnNames Is Nothing Then
		        		
    	_ColumnNames = New _PlanilhaCInsOrca.PlanilhaCInsOrcaColumnNames()
    	End If
    	Return _ColumnNames
    	End Function
		
		#Region "Propriedades"
			''' <summary>
			''' Each typed property works on the current row of the loaded set. GetField receives
			''' both this column's MyFields slot and its column name, and the matching Get/Set
			''' helper converts the value to or from the column's type.
			''' </summary>
			Public Overridable Property Empresa_PlaCIo As Short
			    Get
			        Return MyBase.GetShort(MyBase.GetField(fields.Empresa_PlaCIo, "Empresa_PlaCIo")) 
			    End Get
			    Set
			        MyBase.SetShort(MyBase.GetField(fields.Empresa_PlaCIo, "Empresa_PlaCIo"), value)
			    End Set
			End Property
		
			Public Overridable Property Obra_PlaCIo As String
			    Get
			        Return MyBase.GetString(MyBase.GetField(fields.Obra_PlaCIo, "Obra_PlaCIo")) 
			    End Get
			    Set
			        MyBase.SetString(MyBase.GetField(fields.Obra_PlaCIo, "Obra_PlaCIo"), value)
			    End Set
			End Property
		
			Public Overridable Property NumOrca_PlaCIo As Integer
			    Get
			        Return MyBase.GetInteger(MyBase.GetField(fields.NumOrca_PlaCIo, "NumOrca_PlaCIo")) 
			    End Get
			    Set
			        MyBase.SetInteger(MyBase.GetField(fields.NumOrca_PlaCIo, "NumOrca_PlaCIo"), value)
			    End Set
			End Property
		
			Public Overridable Property Item_PlaCIo As String
			    Get
			        Return MyBase.GetString(MyBase.GetField(fields.Item_PlaCIo, "Item_PlaCIo")) 
			    End Get
			    Set
			        MyBase.SetString(MyBase.GetField(fields.Item_PlaCIo, "Item_PlaCIo"), value)
			    End Set
			End Property
		
			Public Overridable Property Comp_PlaCIo As String
			    Get
			        Return MyBase.GetString(MyBase.GetField(fields.Comp_PlaCIo, "Comp_PlaCIo")) 
			    End Get
			    Set
			        MyBase.SetString(MyBase.GetField(fields.Comp_PlaCIo, "Comp_PlaCIo"), value)
			    End Set
			End Property
		
			Public Overridable Property Ins_PlaCIo As String
			    Get
			        Return MyBase.GetString(MyBase.GetField(fields.Ins_PlaCIo, "Ins_PlaCIo")) 
			    End Get
			    Set
			        MyBase.SetString(MyBase.GetField(fields.Ins_PlaCIo, "Ins_PlaCIo"), value)
			    End Set
			End Property
		
			''' <summary>
			''' DMT_PlaCIo is the only non-key column. It is also the only one that AddNew and
			''' GetInfoData treat as possibly null.
			''' </summary>
			Public Overridable Property DMT_PlaCIo As Double
			    Get
			        Return MyBase.GetDouble(MyBase.GetField(fields.DMT_PlaCIo, "DMT_PlaCIo")) 
			    End Get
			    Set
			        MyBase.SetDouble(MyBase.GetField(fields.DMT_PlaCIo, "DMT_PlaCIo"), value)
			    End Set
			End Property
		
		#End Region	
	
		#Region "Propriedades de Mapeamento"
			''' <summary>
			''' String mapping: a null column reads as String.Empty, and assigning String.Empty
			''' stores a null, so "" and null are one value through these properties. A non-empty
			''' value is converted by SetShortAsString and then assigned through Empresa_PlaCIo, so
			''' it reaches the same field as the typed setter.
			''' </summary>
			Public Overridable Property s_Empresa_PlaCIo As String
			    Get
        			If (MyBase.IsColumnNull("Empresa_PlaCIo")) Then
            		Return String.Empty
        			Else
            		Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_PlaCIo, "Empresa_PlaCIo"))
        			End If
			    End Get
			    Set
        			If value = String.Empty Then
            		MyBase.SetColumnNull("Empresa_PlaCIo")
        			Else
            		Me.Empresa_PlaCIo = MyBase.SetShortAsString(value)
        			End If
			    End Set
			End Property
		
			''' <summary>
			''' Same null rule as s_Empresa_PlaCIo. For this text column it means that assigning ""
			''' stores null, not an empty string.
			''' </summary>
			Public Overridable Property s_Obra_PlaCIo As String
			    Get
        			If (MyBase.IsColumnNull("Obra_PlaCIo")) Then
            		Return String.Empty
        			Else
            		Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_PlaCIo, "Obra_PlaCIo"))
        			End If
			    End Get
			    Set
        			If value = String.Empty Then
            		MyBase.SetColumnNull("Obra_PlaCIo")
        			Else
            		Me.Obra_PlaCIo = MyBase.SetStringAsString(value)
        			End If
			    End Set
			End Property
		
			''' <summary>
			''' A non-empty value goes through SetIntegerAsString before it reaches the Integer
			''' property, so how text such as "12" or "abc" converts is decided by that base helper.
			''' </summary>
			Public Overridable Property s_NumOrca_PlaCIo As String
			    Get
        			If (MyBase.IsColumnNull("NumOrca_PlaCIo")) Then
            		Return String.Empty
        			Else
            		Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOrca_PlaCIo, "NumOrca_PlaCIo"))
        			End If
			    End Get
			    Set
        			If value = String.Empty Then
            		MyBase.SetColumnNull("NumOrca_PlaCIo")
        			Else
            		Me.NumOrca_PlaCIo = MyBase.SetIntegerAsString(value)
        			End If
			    End Set
			End Property
		
			Public Overridable Property s_Item_PlaCIo As String
			    Get
        			If (MyBase.IsColumnNull("Item_PlaCIo")) Then
            		Return String.Empty
        			Else
            		Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_PlaCIo, "Item_PlaCIo"))
        			End If
			    End Get
			    Set
        			If value = String.Empty Then
            		MyBase.SetColumnNull("Item_PlaCIo")
        			Else
            		Me.Item_PlaCIo = MyBase.SetStringAsString(value)
        			End If
			    End Set
			End Property
		
			Public Overridable Property s_Comp_PlaCIo As String
			    Get
        			If (MyBase.IsColumnNull("Comp_PlaCIo")) Then
            		Return String.Empty
        			Else
            		Return MyBase.GetStringAsString(MyBase.GetField(fields.Comp_PlaCIo, "Comp_PlaCIo"))
        			End If
			    End Get
			    Set
        			If value = String.Empty Then
            		MyBase.SetColumnNull("Comp_PlaCIo")
        			Else
            		Me.Comp_PlaCIo = MyBase.SetStringAsString(value)
        			End If
			    End Set
			End Property
		
			Public Overridable Property s_Ins_PlaCIo As String
			    Get
        			If (MyBase.IsColumnNull("Ins_PlaCIo")) Then
            		Return String.Empty
        			Else
            		Return MyBase.GetStringAsString(MyBase.GetField(fields.Ins_PlaCIo, "Ins_PlaCIo"))
        			End If
			    End Get
			    Set
        			If value = String.Empty Then
            		MyBase.SetColumnNull("Ins_PlaCIo")
        			Else
            		Me.Ins_PlaCIo = MyBase.SetStringAsString(value)
        			End If
			    End Set
			End Property
		
			''' <summary>
			''' Empty text clears DMT_PlaCIo to null, which AddNew and GetInfoData then treat as "no
			''' value". Any other text is converted by SetDoubleAsString.
			''' </summary>
			Public Overridable Property s_DMT_PlaCIo As String
			    Get
        			If (MyBase.IsColumnNull("DMT_PlaCIo")) Then
            		Return String.Empty
        			Else
            		Return MyBase.GetDoubleAsString(MyBase.GetField(fields.DMT_PlaCIo, "DMT_PlaCIo"))
        			End If
			    End Get
			    Set
        			If value = String.Empty Then
            		MyBase.SetColumnNull("DMT_PlaCIo")
        			Else
            		Me.DMT_PlaCIo = MyBase.SetDoubleAsString(value)
        			End If
			    End Set
			End Property
		
		#End Region  
			
		#Region "Parameters"
		''' <summary>
		''' Every property here calls CriaADODBAParameter on each access, so two reads make two
		''' separate calls. Parameter names carry a leading "@", which GetInsertCommand and
		''' AddJoinCondition strip to get the column name, so each name must stay "@" plus the exact
		''' column name.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>	
		Public class Parameters 
		
			Public Shared ReadOnly Property Empresa_PlaCIo As UAUADODB.Parameter
			    Get
				     Return UAUADODBUtil.CriaADODBAParameter("@Empresa_PlaCIo", SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Obra_PlaCIo As UAUADODB.Parameter
			    Get
				     ' The VarChar sizes declared across these parameters are 5, 50, 10 and 10.
				     ' The numeric parameters pass 0 as their size.
				     Return UAUADODBUtil.CriaADODBAParameter("@Obra_PlaCIo", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property NumOrca_PlaCIo As UAUADODB.Parameter
			    Get
				     Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_PlaCIo", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Item_PlaCIo As UAUADODB.Parameter
			    Get
				     Return UAUADODBUtil.CriaADODBAParameter("@Item_PlaCIo", SqlDbType.VarChar, 50)
				End Get
			End Property

			Public Shared ReadOnly Property Comp_PlaCIo As UAUADODB.Parameter
			    Get
				     Return UAUADODBUtil.CriaADODBAParameter("@Comp_PlaCIo", SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property Ins_PlaCIo As UAUADODB.Parameter
			    Get
				     Return UAUADODBUtil.CriaADODBAParameter("@Ins_PlaCIo", SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property DMT_PlaCIo As UAUADODB.Parameter
			    Get
				     ' Built with an ADO DataTypeEnum value and two numeric arguments, unlike the
				     ' key parameters, which use SqlDbType, so a different overload of
				     ' CriaADODBAParameter is used.
				     Return UAUADODBUtil.CriaADODBAParameter("@DMT_PlaCIo", UAUADODB.DataTypeEnum.adDouble, 22, 10)
				End Get
			End Property
	
		End Class
		#End Region	
		
		#Region "ColumnNames"

        ''' <summary>
        ''' COM-visible wrapper that returns the ColumnNames constants through instance properties,
        ''' because the ColumnNames class itself is marked not visible to COM.
        ''' </summary>
        <Microsoft.VisualBasic.ComClass()> _
        Public Class PlanilhaCInsOrcaColumnNames

            Public ReadOnly Property Empresa_PlaCIo As String
        		Get
        			Return _PlanilhaCInsOrca.ColumnNames.Empresa_PlaCIo
        		End Get
            End Property

            Public ReadOnly Property Obra_PlaCIo As String
        		Get
        			Return _PlanilhaCInsOrca.ColumnNames.Obra_PlaCIo
        		End Get
            End Property

            Public ReadOnly Property NumOrca_PlaCIo As String
        		Get
        			Return _PlanilhaCInsOrca.ColumnNames.NumOrca_PlaCIo
        		End Get
            End Property

            Public ReadOnly Property Item_PlaCIo As String
        		Get
        			Return _PlanilhaCInsOrca.ColumnNames.Item_PlaCIo
        		End Get
            End Property

            Public ReadOnly Property Comp_PlaCIo As String
        		Get
        			Return _PlanilhaCInsOrca.ColumnNames.Comp_PlaCIo
        		End Get
            End Property

            Public ReadOnly Property Ins_PlaCIo As String
        		Get
        			Return _PlanilhaCInsOrca.ColumnNames.Ins_PlaCIo
        		End Get
            End Property

            Public ReadOnly Property DMT_PlaCIo As String
        		Get
        			Return _PlanilhaCInsOrca.ColumnNames.DMT_PlaCIo
        		End Get
            End Property

        End Class
        

        ''' <summary>
        ''' These constants name the columns for where and aggregate parameters. The same text is
        ''' repeated as literals in GetField, IsColumnNull, SetColumnNull, GetPrimaryKeyFields and
        ''' the join tear-offs, so renaming a column means changing every copy.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)>	
		Public class ColumnNames 
		
			Public Const Empresa_PlaCIo As String = "Empresa_PlaCIo"
			Public Const Obra_PlaCIo As String = "Obra_PlaCIo"
			Public Const NumOrca_PlaCIo As String = "NumOrca_PlaCIo"
			Public Const Item_PlaCIo As String = "Item_PlaCIo"
			Public Const Comp_PlaCIo As String = "Comp_PlaCIo"
			Public Const Ins_PlaCIo As String = "Ins_PlaCIo"
			Public Const DMT_PlaCIo As String = "DMT_PlaCIo"

		End Class
		#End Region	
		
		''' <summary>
		''' Holds one Field slot per column. Each typed property passes its slot to GetField
		''' together with the column name.
		''' </summary>
		Private Class MyFields
		
			Public Property Empresa_PlaCIo As UAUADODB.Field
			Public Property Obra_PlaCIo As UAUADODB.Field
			Public Property NumOrca_PlaCIo As UAUADODB.Field
			Public Property Item_PlaCIo As UAUADODB.Field
			Public Property Comp_PlaCIo As UAUADODB.Field
			Public Property Ins_PlaCIo As UAUADODB.Field
			Public Property DMT_PlaCIo As UAUADODB.Field
		
		End Class
		
		''' <summary>
		''' One MyFields instance per entity, shared by all the typed properties of that entity.
		''' </summary>
		Private fields As MyFields = new MyFields()
	
		Dim _whereClause As WhereClause = Nothing
		
		''' <summary>
		''' Created on first access and bound to this entity. Later accesses return the same
		''' WhereClause, so its cached conditions persist until WhereClauseReset is called.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause 
			Get 
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(me)
				End If	
				Return _whereClause
			End Get
		End Property
	
		Dim _aggregateClause As AggregateClause = Nothing
		
		Public ReadOnly Property Aggregate() As AggregateClause 
			Get 
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(me)
				End If	
				Return _aggregateClause
			End Get
		End Property
	
		''' <summary>
		''' Two layers: TearOff builds and registers a fresh condition on every read, and the
		''' properties below cache the first one per column. Both register on the entity's Query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class WhereClause

			Public Sub New(byVal entity As BusinessEntity)
    			Me._entity = entity
			End Sub
		
			Dim _tearOff As TearOffWhereParameter
		
			''' <summary>
			''' Created once per WhereClause and reused. It holds no per-column state, only a
			''' reference back to this clause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "WhereParameter TearOff's"
			<System.Runtime.InteropServices.ComVisible(false)>
			Public class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
                	Me._clause = clause
            	End Sub
		
			
				''' <summary>
				''' Each read builds a new Equals condition for the column and registers it on the
				''' entity's Query under QuerySource. Reading twice adds two conditions on the same
				''' column, which is how a column gets more than one condition.
				''' </summary>
				Public ReadOnly Property Empresa_PlaCIo() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_PlaCIo, Parameters.Empresa_PlaCIo, DAL.WhereParameter.Operand.Equals)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Obra_PlaCIo() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_PlaCIo, Parameters.Obra_PlaCIo, DAL.WhereParameter.Operand.Equals)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
		
				Public ReadOnly Property NumOrca_PlaCIo() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumOrca_PlaCIo, Parameters.NumOrca_PlaCIo, DAL.WhereParameter.Operand.Equals)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Item_PlaCIo() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Item_PlaCIo, Parameters.Item_PlaCIo, DAL.WhereParameter.Operand.Equals)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Comp_PlaCIo() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Comp_PlaCIo, Parameters.Comp_PlaCIo, DAL.WhereParameter.Operand.Equals)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Ins_PlaCIo() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Ins_PlaCIo, Parameters.Ins_PlaCIo, DAL.WhereParameter.Operand.Equals)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
		
				Public ReadOnly Property DMT_PlaCIo() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DMT_PlaCIo, Parameters.DMT_PlaCIo, DAL.WhereParameter.Operand.Equals)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
		

				Private _clause as WhereClause
			End Class
			#End Region	

			''' <summary>
			''' Caches the first tear-off result. Later reads return the same object without
			''' registering again, so repeated use of Where.Empresa_PlaCIo refers to one condition
			''' in the query.
			''' </summary>
			Public ReadOnly Property Empresa_PlaCIo() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _Empresa_PlaCIo_W Is Nothing Then
						_Empresa_PlaCIo_W = TearOff.Empresa_PlaCIo
					End If
					Return _Empresa_PlaCIo_W
				End Get
			End Property
		
			Public ReadOnly Property Obra_PlaCIo() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _Obra_PlaCIo_W Is Nothing Then
						_Obra_PlaCIo_W = TearOff.Obra_PlaCIo
					End If
					Return _Obra_PlaCIo_W
				End Get
			End Property
		
			Public ReadOnly Property NumOrca_PlaCIo() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _NumOrca_PlaCIo_W Is Nothing Then
						_NumOrca_PlaCIo_W = TearOff.NumOrca_PlaCIo
					End If
					Return _NumOrca_PlaCIo_W
				End Get
			End Property
		
			Public ReadOnly Property Item_PlaCIo() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _Item_PlaCIo_W Is Nothing Then
						_Item_PlaCIo_W = TearOff.Item_PlaCIo
					End If
					Return _Item_PlaCIo_W
				End Get
			End Property
		
			Public ReadOnly Property Comp_PlaCIo() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _Comp_PlaCIo_W Is Nothing Then
						_Comp_PlaCIo_W = TearOff.Comp_PlaCIo
					End If
					Return _Comp_PlaCIo_W
				End Get
			End Property
		
			Public ReadOnly Property Ins_PlaCIo() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _Ins_PlaCIo_W Is Nothing Then
						_Ins_PlaCIo_W = TearOff.Ins_PlaCIo
					End If
					Return _Ins_PlaCIo_W
				End Get
			End Property
		
			Public ReadOnly Property DMT_PlaCIo() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _DMT_PlaCIo_W Is Nothing Then
						_DMT_PlaCIo_W = TearOff.DMT_PlaCIo
					End If
					Return _DMT_PlaCIo_W
				End Get
			End Property
		
			Private _Empresa_PlaCIo_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Obra_PlaCIo_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _NumOrca_PlaCIo_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Item_PlaCIo_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Comp_PlaCIo_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Ins_PlaCIo_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _DMT_PlaCIo_W As Talledex.UAU.DAL.WhereParameter = Nothing
		
			''' <summary>
			''' Both steps are needed. Clearing only the caches would leave old conditions in the
			''' query. Flushing only the query would leave the caches holding conditions that are no
			''' longer registered, so later reads would return them without adding them back.
			''' </summary>
			Public Sub WhereClauseReset()
		
				_Empresa_PlaCIo_W = Nothing
				_Obra_PlaCIo_W = Nothing
				_NumOrca_PlaCIo_W = Nothing
				_Item_PlaCIo_W = Nothing
				_Comp_PlaCIo_W = Nothing
				_Ins_PlaCIo_W = Nothing
				_DMT_PlaCIo_W = Nothing
				Me._entity.Query.FlushWhereParameters()
		
			End Sub
		
			Private _entity As BusinessEntity
		End Class

		''' <summary>
		''' Same two-layer pattern as WhereClause, but each read registers an aggregate parameter
		''' with AddAggregateParameter.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class AggregateClause

			Public Sub New(byVal entity As BusinessEntity)
    			Me._entity = entity
			End Sub
		
			Dim _tearOff As TearOffAggregateParameter
		
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "AggregateParameter TearOff's"
			<System.Runtime.InteropServices.ComVisible(false)>
			Public class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
                	Me._clause = clause
            	End Sub
		
			
				Public ReadOnly Property Empresa_PlaCIo() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_PlaCIo, Parameters.Empresa_PlaCIo)
						' Unlike where conditions, aggregate parameters are added without
						' QuerySource, only the parameter itself.
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Obra_PlaCIo() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_PlaCIo, Parameters.Obra_PlaCIo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
		
				Public ReadOnly Property NumOrca_PlaCIo() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumOrca_PlaCIo, Parameters.NumOrca_PlaCIo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Item_PlaCIo() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Item_PlaCIo, Parameters.Item_PlaCIo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Comp_PlaCIo() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Comp_PlaCIo, Parameters.Comp_PlaCIo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
		
				Public ReadOnly Property Ins_PlaCIo() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Ins_PlaCIo, Parameters.Ins_PlaCIo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
		
				Public ReadOnly Property DMT_PlaCIo() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DMT_PlaCIo, Parameters.DMT_PlaCIo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
		

				Private _clause as AggregateClause
			End Class
			#End Region	

			''' <summary>
			''' Cached per column like the where properties. The first read registers one aggregate
			''' parameter, and later reads reuse it until AggregateClauseReset runs.
			''' </summary>
			Public ReadOnly Property Empresa_PlaCIo() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _Empresa_PlaCIo_W Is Nothing Then
						_Empresa_PlaCIo_W = TearOff.Empresa_PlaCIo
					End If
					Return _Empresa_PlaCIo_W
				End Get
			End Property
		
			Public ReadOnly Property Obra_PlaCIo() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _Obra_PlaCIo_W Is Nothing Then
						_Obra_PlaCIo_W = TearOff.Obra_PlaCIo
					End If
					Return _Obra_PlaCIo_W
				End Get
			End Property
		
			Public ReadOnly Property NumOrca_PlaCIo() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _NumOrca_PlaCIo_W Is Nothing Then
						_NumOrca_PlaCIo_W = TearOff.NumOrca_PlaCIo
					End If
					Return _NumOrca_PlaCIo_W
				End Get
			End Property
		
			Public ReadOnly Property Item_PlaCIo() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _Item_PlaCIo_W Is Nothing Then
						_Item_PlaCIo_W = TearOff.Item_PlaCIo
					End If
					Return _Item_PlaCIo_W
				End Get
			End Property
		
			Public ReadOnly Property Comp_PlaCIo() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _Comp_PlaCIo_W Is Nothing Then
						_Comp_PlaCIo_W = TearOff.Comp_PlaCIo
					End If
					Return _Comp_PlaCIo_W
				End Get
			End Property
		
			Public ReadOnly Property Ins_PlaCIo() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _Ins_PlaCIo_W Is Nothing Then
						_Ins_PlaCIo_W = TearOff.Ins_PlaCIo
					End If
					Return _Ins_PlaCIo_W
				End Get
			End Property
		
			Public ReadOnly Property DMT_PlaCIo() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _DMT_PlaCIo_W Is Nothing Then
						_DMT_PlaCIo_W = TearOff.DMT_PlaCIo
					End If
					Return _DMT_PlaCIo_W
				End Get
			End Property
		
			Private _Empresa_PlaCIo_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _Obra_PlaCIo_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumOrca_PlaCIo_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _Item_PlaCIo_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _Comp_PlaCIo_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _Ins_PlaCIo_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _DMT_PlaCIo_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		
			''' <summary>
			''' Clears the caches and flushes the query's aggregate parameters together, for the
			''' same reason as WhereClauseReset.
			''' </summary>
			Public Sub AggregateClauseReset()
		
				_Empresa_PlaCIo_W = Nothing
				_Obra_PlaCIo_W = Nothing
				_NumOrca_PlaCIo_W = Nothing
				_Item_PlaCIo_W = Nothing
				_Comp_PlaCIo_W = Nothing
				_Ins_PlaCIo_W = Nothing
				_DMT_PlaCIo_W = Nothing
				Me._entity.Query.FlushAggregateParameters()
		
			End Sub
		
			Private _entity As BusinessEntity
		End Class
		
		''' <summary>
		''' Wraps one JoinParameter taken from the Joins list. Conditions and result columns are
		''' stored in that JoinParameter, not in this wrapper, except for the per-column cache
		''' fields.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class JoinClause

			Public Sub New(byVal JParameter As JoinParameter)
    			Me._joinparameter = JParameter
			End Sub
		
			Dim _tearOff As TearOffJoinParameter
			
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If

					Return _tearOff
				End Get
			End Property
		
			''' <summary>
			''' Result columns are kept by the JoinParameter, so they survive even though JoinsProxy
			''' hands out a new JoinClause on each lookup.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
	
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
				
			End Sub
		
			Public Sub ClearResultColumn()
		
				_joinparameter.ClearResultColumnFromJoinedTable()
				
			End Sub
		
			''' <summary>
			''' Clears the condition dictionary and the cached conditions together. A cached field
			''' left set would point at a condition no longer in the dictionary.
			''' </summary>
			Protected Sub ClearJoinConditions()
				_joinparameter.JoinConditions.Clear()
				_Empresa_PlaCIo_J = Nothing
				_Obra_PlaCIo_J = Nothing
				_NumOrca_PlaCIo_J = Nothing
				_Item_PlaCIo_J = Nothing
				_Comp_PlaCIo_J = Nothing
				_Ins_PlaCIo_J = Nothing
				_DMT_PlaCIo_J = Nothing
			End Sub
			
			''' <summary>
			''' Builds the left side of the condition from the parameter name without "@". With no
			''' FromJoinClause it is the bare column, for example "Obra_PlaCIo". With a
			''' FromJoinClause whose JoinedAlias is "P" it is "[P].[Obra_PlaCIo]". The result is
			''' looked up in the JoinConditions dictionary under that text.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, byVal ColumnParameter as UAUADODB.Parameter, Optional Operand as Talledex.UAU.DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equals) As Talledex.UAU.DAL.JoinCondition

				Dim JC As Talledex.UAU.DAL.JoinCondition
				Dim LeftColumn As String
				
				If FromJoinClause Is Nothing Then
					LeftColumn = ColumnParameter.Name.Replace("@","")
				Else
					LeftColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
				End if
				
				' When the key already exists, the stored condition is returned as is, and the
				' Operand argument of this call has no effect.
				If _joinparameter.JoinConditions.ContainsKey(LeftColumn) Then
					JC = _joinparameter.JoinConditions.Item(LeftColumn)
				Else 
					' New conditions pass Nothing as the last constructor argument. The tear-off
					' properties pass "PlanilhaCInsOrca" in that position.
					JC = New Talledex.UAU.DAL.JoinCondition(LeftColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(JC)
				End If
					
				return JC
				
			End Function
		
			''' <summary>
			''' The cache lives only as long as this JoinClause. JoinsProxy.Item creates a new
			''' wrapper on each lookup, so a later lookup starts with empty caches, but TearOff then
			''' finds the existing condition in the dictionary by column name.
			''' </summary>
			Public ReadOnly Property Empresa_PlaCIo() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _Empresa_PlaCIo_J Is Nothing Then
						_Empresa_PlaCIo_J = TearOff.Empresa_PlaCIo
					End If
					Return _Empresa_PlaCIo_J
				End Get
			End Property
		
			Public ReadOnly Property Obra_PlaCIo() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _Obra_PlaCIo_J Is Nothing Then
						_Obra_PlaCIo_J = TearOff.Obra_PlaCIo
					End If
					Return _Obra_PlaCIo_J
				End Get
			End Property
		
			Public ReadOnly Property NumOrca_PlaCIo() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _NumOrca_PlaCIo_J Is Nothing Then
						_NumOrca_PlaCIo_J = TearOff.NumOrca_PlaCIo
					End If
					Return _NumOrca_PlaCIo_J
				End Get
			End Property
		
			Public ReadOnly Property Item_PlaCIo() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _Item_PlaCIo_J Is Nothing Then
						_Item_PlaCIo_J = TearOff.Item_PlaCIo
					End If
					Return _Item_PlaCIo_J
				End Get
			End Property
		
			Public ReadOnly Property Comp_PlaCIo() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _Comp_PlaCIo_J Is Nothing Then
						_Comp_PlaCIo_J = TearOff.Comp_PlaCIo
					End If
					Return _Comp_PlaCIo_J
				End Get
			End Property
		
			Public ReadOnly Property Ins_PlaCIo() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _Ins_PlaCIo_J Is Nothing Then
						_Ins_PlaCIo_J = TearOff.Ins_PlaCIo
					End If
					Return _Ins_PlaCIo_J
				End Get
			End Property
		
			Public ReadOnly Property DMT_PlaCIo() As Talledex.UAU.DAL.JoinCondition 
				Get
					If _DMT_PlaCIo_J Is Nothing Then
						_DMT_PlaCIo_J = TearOff.DMT_PlaCIo
					End If
					Return _DMT_PlaCIo_J
				End Get
			End Property
		
			Private _Empresa_PlaCIo_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Obra_PlaCIo_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _NumOrca_PlaCIo_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Item_PlaCIo_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Comp_PlaCIo_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _Ins_PlaCIo_J As Talledex.UAU.DAL.JoinCondition = Nothing
			Private _DMT_PlaCIo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		
			Private _joinparameter As JoinParameter
			
			<System.Runtime.InteropServices.ComVisible(false)>	
			Public Class TearOffJoinParameter

				Public Sub New(ByVal clause As JoinParameter)
                	Me._clause = clause
            	End Sub

				''' <summary>
				''' Looks up the bare column name, the same key AddJoinCondition uses when
				''' FromJoinClause is Nothing, so the two paths share one condition for that column.
				''' The first read creates an Equals condition and adds it, and later reads return
				''' the stored one.
				''' </summary>
				Public ReadOnly Property Empresa_PlaCIo() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
				
						If _clause.JoinConditions.ContainsKey("Empresa_PlaCIo") Then
							jc = _clause.JoinConditions.Item("Empresa_PlaCIo")
						Else 
							jc = New Talledex.UAU.DAL.JoinCondition("Empresa_PlaCIo", Parameters.Empresa_PlaCIo, "", DAL.WhereParameter.Operand.Equals, False, Nothing, "PlanilhaCInsOrca")
							_clause.AddJoinCondition(jc)
                           End If		
					
						return jc
				
					End Get
				End Property

				Public ReadOnly Property Obra_PlaCIo() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
				
						If _clause.JoinConditions.ContainsKey("Obra_PlaCIo") Then
							jc = _clause.JoinConditions.Item("Obra_PlaCIo")
						Else 
							jc = New Talledex.UAU.DAL.JoinCondition("Obra_PlaCIo", Parameters.Obra_PlaCIo, "", DAL.WhereParameter.Operand.Equals, False, Nothing, "PlanilhaCInsOrca")
							_clause.AddJoinCondition(jc)
                           End If		
					
						return jc
				
					End Get
				End Property

				Public ReadOnly Property NumOrca_PlaCIo() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
				
						If _clause.JoinConditions.ContainsKey("NumOrca_PlaCIo") Then
							jc = _clause.JoinConditions.Item("NumOrca_PlaCIo")
						Else 
							jc = New Talledex.UAU.DAL.JoinCondition("NumOrca_PlaCIo", Parameters.NumOrca_PlaCIo, "", DAL.WhereParameter.Operand.Equals, False, Nothing, "PlanilhaCInsOrca")
							_clause.AddJoinCondition(jc)
                           End If		
					
						return jc
				
					End Get
				End Property

				Public ReadOnly Property Item_PlaCIo() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
				
						If _clause.JoinConditions.ContainsKey("Item_PlaCIo") Then
							jc = _clause.JoinConditions.Item("Item_PlaCIo")
						Else 
							jc = New Talledex.UAU.DAL.JoinCondition("Item_PlaCIo", Parameters.Item_PlaCIo, "", DAL.WhereParameter.Operand.Equals, False, Nothing, "PlanilhaCInsOrca")
							_clause.AddJoinCondition(jc)
                           End If		
					
						return jc
				
					End Get
				End Property

				Public ReadOnly Property Comp_PlaCIo() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
				
						If _clause.JoinConditions.ContainsKey("Comp_PlaCIo") Then
							jc = _clause.JoinConditions.Item("Comp_PlaCIo")
						Else 
							jc = New Talledex.UAU.DAL.JoinCondition("Comp_PlaCIo", Parameters.Comp_PlaCIo, "", DAL.WhereParameter.Operand.Equals, False, Nothing, "PlanilhaCInsOrca")
							_clause.AddJoinCondition(jc)
                           End If		
					
						return jc
				
					End Get
				End Property

				Public ReadOnly Property Ins_PlaCIo() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
				
						If _clause.JoinConditions.ContainsKey("Ins_PlaCIo") Then
							jc = _clause.JoinConditions.Item("Ins_PlaCIo")
						Else 
							jc = New Talledex.UAU.DAL.JoinCondition("Ins_PlaCIo", Parameters.Ins_PlaCIo, "", DAL.WhereParameter.Operand.Equals, False, Nothing, "PlanilhaCInsOrca")
							_clause.AddJoinCondition(jc)
                           End If		
					
						return jc
				
					End Get
				End Property

				Public ReadOnly Property DMT_PlaCIo() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim jc As Talledex.UAU.DAL.JoinCondition
				
						If _clause.JoinConditions.ContainsKey("DMT_PlaCIo") Then
							jc = _clause.JoinConditions.Item("DMT_PlaCIo")
						Else 
							jc = New Talledex.UAU.DAL.JoinCondition("DMT_PlaCIo", Parameters.DMT_PlaCIo, "", DAL.WhereParameter.Operand.Equals, False, Nothing, "PlanilhaCInsOrca")
							_clause.AddJoinCondition(jc)
                           End If		
					
						return jc
				
					End Get
				End Property

				Private _clause as JoinParameter
			End Class
		
		End Class
		
		''' <summary>
		''' Replaces the base list's indexer so lookups return JoinClause wrappers with typed
		''' per-column access.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>	
		Public class JoinsProxy
		    Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
		    Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias AS String) As JoinClause
		        Get
						' An unknown alias returns Nothing, so callers must check before using the
						' result. A known alias gets a new JoinClause around the stored
						' JoinParameter each time.
						If Me.Contains(JoinedAlias) Then 
							Return  new JoinClause(MyBase.Item(JoinedAlias))
						Else 
							Return  nothing
						End If	
		        End Get
		    End Property
		End class
		
		private _joins As JoinsProxy = Nothing
	
		''' <summary>
		''' Created on first access and registered once with Query.SetJoins, so the entity and its
		''' query share the same list afterward.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				
				If _joins Is Nothing Then
					_joins  = new JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If
		
				Return _joins
			End Get
		End Property
		
		#Region "Metodos Principais"
		
		''' <summary>
		''' The only check here is ValidaDadosNotNull. Any exception from it is rethrown unchanged
		''' to AddNew, Insert or Alter.
		''' </summary>
		Private Sub ValidaDados(byVal objPlanilhaCInsOrcaInfo As PlanilhaCInsOrcaInfo)
		
			Try
					
                	ValidaDadosNotNull(objPlanilhaCInsOrcaInfo)
                			
			Catch e As Exception
				Throw
			End Try     			
        	End Sub
        Private Sub ValidaDELETE(ByVal Comp_PlaCIo As String, ByVal Empresa_PlaCIo As Short, ByVal Ins_PlaCIo As String, ByVal Item_PlaCIo As String, ByVal NumOrca_PlaCIo As Integer, ByVal Obra_PlaCIo As String)
        	
        End Sub
        ''' <summary>
        ''' Collects the name of every string field that is Nothing into one comma-terminated list.
        ''' For example, missing Obra_PlaCIo and Ins_PlaCIo give "Obra_PlaCIo,Ins_PlaCIo,". A
        ''' non-empty list raises ExceptionValoresInvalidos.
        ''' </summary>
        Private Sub ValidaDadosNotNull(byVal objPlanilhaCInsOrcaInfo As PlanilhaCInsOrcaInfo)
		
			Dim sMensagemErro As String = ""			
			Try
					
                ' Only the four String key fields are checked. Empresa_PlaCIo and NumOrca_PlaCIo
                ' are value types and cannot be Nothing, so their default 0 passes. An empty
                ' string also passes, because only Nothing is rejected.
                If (objPlanilhaCInsOrcaInfo.Obra_PlaCIo Is Nothing) Then
                    sMensagemErro = sMensagemErro & "Obra_PlaCIo" & ","
                End If
		
                If (objPlanilhaCInsOrcaInfo.Item_PlaCIo Is Nothing) Then
                    sMensagemErro = sMensagemErro & "Item_PlaCIo" & ","
                End If
		
                If (objPlanilhaCInsOrcaInfo.Comp_PlaCIo Is Nothing) Then
                    sMensagemErro = sMensagemErro & "Comp_PlaCIo" & ","
                End If
		
                If (objPlanilhaCInsOrcaInfo.Ins_PlaCIo Is Nothing) Then
                    sMensagemErro = sMensagemErro & "Ins_PlaCIo" & ","
                End If
		
                If sMensagemErro <> "" Then
                    Throw New ExceptionValoresInvalidos( "", sMensagemErro)
                End If
                			
			Catch e As Exception
				Throw
			End Try     			
        	End Sub
         
	       ''' <summary>
	       ''' Acts as add-or-update on the loaded set. With rows loaded, it searches by the info's
	       ''' primary key: a miss adds a new row, and a hit leaves that row current so the
	       ''' assignments below overwrite it. With no rows loaded, it always adds.
	       ''' </summary>
	       Public Overloads Sub AddNew(byVal objPlanilhaCInsOrcaInfo As PlanilhaCInsOrcaInfo)
        	    
        		Try
        		
        			Me.ValidaDados(objPlanilhaCInsOrcaInfo)


        			' Verifica se objeto já existe
        			If MyBase.RowCount <> 0 Then 

        				' Procura objeto no banco
        				MyBase.FindByPrimaryKey(objPlanilhaCInsOrcaInfo)

        				' Verifica se objeto já existe
        				If MyBase.DefaultView.EOF Then
        					MyBase.AddNew()
        				End If
        			Else 
        				MyBase.AddNew()
        			End If
        			
                ' The key fields are copied unconditionally. Only DMT_PlaCIo is checked for null,
                ' so a null there stays null instead of becoming 0.
                Me.Empresa_PlaCIo = objPlanilhaCInsOrcaInfo.Empresa_PlaCIo
                Me.Obra_PlaCIo = objPlanilhaCInsOrcaInfo.Obra_PlaCIo
                Me.NumOrca_PlaCIo = objPlanilhaCInsOrcaInfo.NumOrca_PlaCIo
                Me.Item_PlaCIo = objPlanilhaCInsOrcaInfo.Item_PlaCIo
                Me.Comp_PlaCIo = objPlanilhaCInsOrcaInfo.Comp_PlaCIo
                Me.Ins_PlaCIo = objPlanilhaCInsOrcaInfo.Ins_PlaCIo
                If objPlanilhaCInsOrcaInfo.IsColumnNull(objPlanilhaCInsOrcaInfo.ColumnNames().DMT_PlaCIo) Then
                    MyBase.SetColumnNull(objPlanilhaCInsOrcaInfo.ColumnNames().DMT_PlaCIo)
                Else
                    Me.DMT_PlaCIo = objPlanilhaCInsOrcaInfo.DMT_PlaCIo
                End If
			
        		Catch e As Exception
        			Throw
        		End Try
        	End Sub

        	''' <summary>
        	''' Validates and then delegates to the base Insert with the info object. This class
        	''' builds no SQL here, but GetInsertCommand supplies the command text.
        	''' </summary>
        	Public Overloads Sub Insert(byVal objPlanilhaCInsOrcaInfo As PlanilhaCInsOrcaInfo)
        	
        		Try
        		
        			Me.ValidaDados(objPlanilhaCInsOrcaInfo)
	        		
        			MyBase.Insert(objPlanilhaCInsOrcaInfo)
        			
        		Catch e As Exception
        			Throw
        		End Try
        	End Sub

        	''' <summary>
        	''' Validates and then delegates to the base Alter. The statement comes from
        	''' GetUpdateCommand, which sends all seven parameters.
        	''' </summary>
        	Public Overloads Sub Alter(byVal objPlanilhaCInsOrcaInfo As PlanilhaCInsOrcaInfo)
        	
        		Try
        		
        			Me.ValidaDados(objPlanilhaCInsOrcaInfo)
        			
	        		
	        		MyBase.Alter(objPlanilhaCInsOrcaInfo)
        			
        		Catch e As Exception
        			Throw
        		End Try
        	End Sub

        ''' <summary>
        ''' Builds an info object holding only the six key values, so DMT_PlaCIo is left unset, and
        ''' routes it through the info-based Delete.
        ''' </summary>
        Public Overloads Sub Delete(ByVal Comp_PlaCIo As String,  ByVal Empresa_PlaCIo As Short,  ByVal Ins_PlaCIo As String,  ByVal Item_PlaCIo As String,  ByVal NumOrca_PlaCIo As Integer,  ByVal Obra_PlaCIo As String)
    		
    		    Try
    		    	
    		    	Me.ValidaDELETE(Comp_PlaCIo, Empresa_PlaCIo, Ins_PlaCIo, Item_PlaCIo, NumOrca_PlaCIo, Obra_PlaCIo)
    		    	Dim objPlanilhaCInsOrcaInfo As PlanilhaCInsOrcaInfo = New PlanilhaCInsOrcaInfo()
    					objPlanilhaCInsOrcaInfo.Empresa_PlaCIo = Empresa_PlaCIo
        				objPlanilhaCInsOrcaInfo.Obra_PlaCIo = Obra_PlaCIo
        				objPlanilhaCInsOrcaInfo.NumOrca_PlaCIo = NumOrca_PlaCIo
        				objPlanilhaCInsOrcaInfo.Item_PlaCIo = Item_PlaCIo
        				objPlanilhaCInsOrcaInfo.Comp_PlaCIo = Comp_PlaCIo
        				objPlanilhaCInsOrcaInfo.Ins_PlaCIo = Ins_PlaCIo
        				
    		    	Delete(objPlanilhaCInsOrcaInfo)
    		    	
    		    Catch e As Exception
    		    	Throw
    		    End Try
    		End Sub

    	''' <summary>
    	''' Calls the base Delete with the info object, then, if any rows are loaded, removes the
    	''' matching row from the loaded set as well.
    	''' </summary>
    	Public Overloads Sub Delete(byVal objPlanilhaCInsOrcaInfo As PlanilhaCInsOrcaInfo)
    	
    		Dim objPlanilhaCInsOrca As PlanilhaCInsOrca = New PlanilhaCInsOrca()
    		    	 
    		Try
    		    	
    			Me.ValidaDELETE(objPlanilhaCInsOrcaInfo.Comp_PlaCIo, objPlanilhaCInsOrcaInfo.Empresa_PlaCIo, objPlanilhaCInsOrcaInfo.Ins_PlaCIo, objPlanilhaCInsOrcaInfo.Item_PlaCIo, objPlanilhaCInsOrcaInfo.NumOrca_PlaCIo, objPlanilhaCInsOrcaInfo.Obra_PlaCIo)

    			MyBase.Delete(objPlanilhaCInsOrcaInfo)
    			
    			' Local removal runs only when rows are loaded. The saved position and filter are
    			' restored afterward, so the caller's cursor and filter come back even when no row
    			' matched.
    			If MyBase.RowCount <> 0 Then
    				MyBase.ArmazenarPosicaoEFiltro()
    				' Only the six key fields are copied into the search object. DMT_PlaCIo plays
    				' no part in finding the row.
    				Dim objNovoPlanilhaCInsOrcaInfo As PlanilhaCInsOrcaInfo = New PlanilhaCInsOrcaInfo()
    				objNovoPlanilhaCInsOrcaInfo.Empresa_PlaCIo = objPlanilhaCInsOrcaInfo.Empresa_PlaCIo
                objNovoPlanilhaCInsOrcaInfo.Obra_PlaCIo = objPlanilhaCInsOrcaInfo.Obra_PlaCIo
                objNovoPlanilhaCInsOrcaInfo.NumOrca_PlaCIo = objPlanilhaCInsOrcaInfo.NumOrca_PlaCIo
                objNovoPlanilhaCInsOrcaInfo.Item_PlaCIo = objPlanilhaCInsOrcaInfo.Item_PlaCIo
                objNovoPlanilhaCInsOrcaInfo.Comp_PlaCIo = objPlanilhaCInsOrcaInfo.Comp_PlaCIo
                objNovoPlanilhaCInsOrcaInfo.Ins_PlaCIo = objPlanilhaCInsOrcaInfo.Ins_PlaCIo
    			
    				MyBase.FindByPrimaryKey(objNovoPlanilhaCInsOrcaInfo)
    			
    				If MyBase.DefaultView.EOF = False Then
    					' Deletes the current row in the view and accepts the change for that row
    					' only, so other pending edits in the set are untouched.
    					MyBase.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
    					MyBase.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
    				End If
    				MyBase.RestaurarPosicaoFiltro()
    			End If
    		Catch e As Exception
    			Throw
    		End Try
    	End Sub

    	''' <summary>
    	''' Copies the current row's values into a new info object for callers that work with info
    	''' objects instead of the entity.
    	''' </summary>
    	Public Function GetInfoData() As PlanilhaCInsOrcaInfo
    		
    		Dim objPlanilhaCInsOrcaInfo As new PlanilhaCInsOrcaInfo()
    		' A row is copied only when the view is positioned on a row, at neither EOF nor BOF.
    		' Otherwise an empty info object is returned.
    		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
    		
                objPlanilhaCInsOrcaInfo.Empresa_PlaCIo = Me.Empresa_PlaCIo
                objPlanilhaCInsOrcaInfo.Obra_PlaCIo = Me.Obra_PlaCIo
                objPlanilhaCInsOrcaInfo.NumOrca_PlaCIo = Me.NumOrca_PlaCIo
                objPlanilhaCInsOrcaInfo.Item_PlaCIo = Me.Item_PlaCIo
                objPlanilhaCInsOrcaInfo.Comp_PlaCIo = Me.Comp_PlaCIo
                objPlanilhaCInsOrcaInfo.Ins_PlaCIo = Me.Ins_PlaCIo
                ' A null DMT_PlaCIo is not copied, so the info object keeps whatever its
                ' constructor set.
                If Not MyBase.IsColumnNull("DMT_PlaCIo") Then
                    objPlanilhaCInsOrcaInfo.DMT_PlaCIo = Me.DMT_PlaCIo
                End If
			
    		End If
    		Return objPlanilhaCInsOrcaInfo
    		
    	End Function
    	
    	#End Region
		
		''' <summary>
		''' Builds the column list and placeholder list from the parameters added by
		''' CreateParameters, taking each column name from the parameter name without "@". With the
		''' seven parameters this gives "[Empresa_PlaCIo],...,[DMT_PlaCIo]" and "?,?,?,?,?,?,?". The
		''' positional "?" markers therefore follow CreateParameters order.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
			Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
			
			Dim parametros as System.Text.StringBuilder = new System.Text.StringBuilder()
        	Dim valores as System.Text.StringBuilder = new System.Text.StringBuilder()
        	
        	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        	
        	Me.CreateParameters(cmd)
            
            Dim p As UAUADODB.Parameter
        	For Each p In cmd.Parameters
        		parametros.Append("[")
        		parametros.Append(p.Name.Replace("@",""))
        		parametros.Append("],")
        	
        		valores.Append("?,")
        	Next	
        
        	' ToString(0, Length - 1) drops the trailing comma from each list. This relies on
        	' CreateParameters adding at least one parameter, which it does with seven.
        	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
				Me.QuerySource, _
            	parametros.ToString(0, parametros.Length - 1), _
            	valores.ToString(0, valores.Length - 1) _
            )
			
			Return cmd
		
		End Function
		
		''' <summary>
		''' Uses the same seven parameters as insert. The SET and WHERE text comes from the base
		''' GetSQLUpdate, built from the command's parameter collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			
			Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
			
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			
			Me.CreateParameters(cmd)
			
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
			
			Return cmd
		
		End Function
		
		''' <summary>
		''' Appends only the six key parameters, with no DMT_PlaCIo, because a delete needs only the
		''' key. The declaration text is built from the command's own parameters.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
			Dim parametros As System.Text.StringBuilder = New System.Text.StringBuilder()
			Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
			
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			
			cmd.Parameters.Append(Parameters.Empresa_PlaCIo)
			cmd.Parameters.Append(Parameters.Obra_PlaCIo)
			cmd.Parameters.Append(Parameters.NumOrca_PlaCIo)
			cmd.Parameters.Append(Parameters.Item_PlaCIo)
			cmd.Parameters.Append(Parameters.Comp_PlaCIo)
			cmd.Parameters.Append(Parameters.Ins_PlaCIo)
		 
			' The declaration is assigned first and the DELETE is appended to it, so the command
			' text is the declaration followed by the statement with the base primary-key
			' condition.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			
			cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()
			
			Return cmd
		
		End Function
		
		''' <summary>
		''' The append order fixes both the column order in the INSERT text and the position each
		''' value takes among the "?" placeholders, so a reorder here changes both.
		''' </summary>
		private sub CreateParameters(cmd As UAUADODB.Command)
			cmd.Parameters.Append(Parameters.Empresa_PlaCIo)   
			cmd.Parameters.Append(Parameters.Obra_PlaCIo)   
			cmd.Parameters.Append(Parameters.NumOrca_PlaCIo)   
			cmd.Parameters.Append(Parameters.Item_PlaCIo)   
			cmd.Parameters.Append(Parameters.Comp_PlaCIo)   
			cmd.Parameters.Append(Parameters.Ins_PlaCIo)   
			cmd.Parameters.Append(Parameters.DMT_PlaCIo) 
	
		End Sub
		
		''' <summary>
		''' Lists the six key columns alphabetically, matching the argument order of
		''' LoadByPrimaryKey and the key-based Delete. DMT_PlaCIo is the only column not listed.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			Return New String() {"Comp_PlaCIo", "Empresa_PlaCIo", "Ins_PlaCIo", "Item_PlaCIo", "NumOrca_PlaCIo", "Obra_PlaCIo"}
		End Function
		
		''' <summary>
		''' Positions the cursor by walking from the start. An index of zero or less rewinds to the
		''' first row. An index at or beyond RowCount takes RowCount - 1 steps, which reaches the
		''' last row. Otherwise Index steps reach that zero-based row, for example Index 2 lands on
		''' the third row.
		''' </summary>
		Public Sub Item(byVal Index as Integer)
		
			Dim i As Integer
	  
			' With an empty set, RowCount is 0, so any Index of 0 or more takes this branch. The
			' loop runs from 0 to -2 and makes no moves, leaving only the Rewind.
			If Index >= MyBase.RowCount Then
	  		
				MyBase.Rewind()
	
				For i = 0 To MyBase.RowCount - 2
					MyBase.MoveNext()
				Next
				
			ElseIf Index <= 0 Then
	
				MyBase.Rewind()
	
			Else
				
				MyBase.Rewind()
				For i = 0 To Index - 1
					MyBase.MoveNext() 
				Next
			
			End If
	  
		End Sub
	
	End Class
