' Maps the PesJur table onto an ADO recordset entity built on SqlClientEntity. The constructor
' stores the table name in QuerySource, and the load, insert and delete SQL built here is
' assembled around that name. Typed properties read and write the current recordset row through
' per-column Field slots, and the s_ properties add a string view in which an empty string stands
' for database NULL. The Where, Aggregate and Joins builders are created lazily and register
' parameters on the base Query object, so reading one of their column properties changes the
' pending query. The PesJurInfo methods validate first, then copy values between an info object
' and the current row while keeping NULL columns NULL.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is used only through a derived class. All storage, cursor movement
''' and SQL execution go through base members reached via MyBase and Me: LoadFromSql, GetField,
''' IsColumnNull, SetColumnNull, Query and the recordset navigation calls.
''' </summary>
Public MustInherit Class _PesJur
    Inherits SqlClientEntity

        ''' <summary>
        ''' Holds one Field slot per column. Every typed and s_ property passes its slot to GetField
        ''' together with the matching ColumnNames constant.
        ''' </summary>
        Private fields As New MyFields()

		Public Sub New() 
			' QuerySource must hold the table name before LoadAll, LoadByPrimaryKey, the insert
			' and delete commands or the Where tear-offs run, because each of them reads it.
			Me.QuerySource = "PesJur"
		End Sub

        Public Overrides Sub AddNew()
            ' Delegates to the base unchanged. The PesJurInfo overload further down decides
            ' whether this is called or an already loaded row is reused.
            MyBase.AddNew()
		End Sub

		Public Function LoadAll() As Boolean
            ' Loads every column of every row with no filter. The Boolean comes straight from
            ' LoadFromSql.
            Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
		End Function
        
		''' <summary>
		''' <para>Loads a single row of data from the <c>PesJur</c> table.</para>
		''' </summary>
        ''' <param name="cod_pj">Primary Key.</param>
		Public Overridable Function LoadByPrimaryKey(ByVal cod_pj As Integer) As Boolean
			
            ' Each entry pairs a Parameter object, as key, with the value it should carry. The
            ' same list is later passed to LoadFromSql, so the @Cod_pj value travels with the
            ' statement.
            Dim lstParametros As New ListDictionary()
            ' Still empty when it is first appended below. The primary-key predicate is assigned
            ' afterwards and appended again in the final call.
            Dim strWhere As String = ""
            lstParametros.Add(Parameters.Cod_pj, cod_pj)
            ' Whatever CriaDeclaracaoParametros returns for the list becomes the start of the
            ' statement text, ahead of the SELECT.
            Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
            ' Order matters. At this point strSQL ends in "WHERE " followed by the empty strWhere.
            ' The real predicate is added when strSQL & strWhere is built in the LoadFromSql call.
            strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
            ' The predicate text comes from the base class. GetPrimaryKeyFields below names Cod_pj
            ' as the only key column.
            strWhere = MyBase.GetWherePrimaryKey()
			    
			' adCmdText runs the text as a plain SQL batch rather than as a named stored
			' procedure. The resulting text is the parameter prefix, then SELECT * FROM [PesJur]
			' WHERE, then the key predicate.
			Return MyBase.LoadFromSql(strSQL & strWhere, lstParametros, CommandTypeEnum.adCmdText)
            
		End Function

        #Region "Parameters"
        <ComVisible(False)>
        Public Class Parameters 
            
            Public Shared ReadOnly Property Cod_pj As Parameter
			    Get
                    ' Size 0 is passed for the Int, TinyInt and Bit parameters. The VarChar
                    ' parameters carry explicit lengths: 30 for both contact columns, 9 for
                    ' InsSuframa_pj and 6 for ANS_pj.
                    Return UAUADODBUtil.CriaADODBAParameter("@Cod_pj", SqlDbType.Int, 0)
			    End Get
            End Property
                        
            Public Shared ReadOnly Property Contato_pj As Parameter
			    Get
                    Return UAUADODBUtil.CriaADODBAParameter("@Contato_pj", SqlDbType.VarChar, 30)
			    End Get
            End Property
                        
            Public Shared ReadOnly Property Contato2_pj As Parameter
			    Get
                    Return UAUADODBUtil.CriaADODBAParameter("@Contato2_pj", SqlDbType.VarChar, 30)
			    End Get
            End Property
                        
            Public Shared ReadOnly Property InsSuframa_pj As Parameter
			    Get
                    Return UAUADODBUtil.CriaADODBAParameter("@InsSuframa_pj", SqlDbType.VarChar, 9)
			    End Get
            End Property
                        
            Public Shared ReadOnly Property Natureza_pj As Parameter
			    Get
                    ' TinyInt pairs with the Byte-typed Natureza_pj property below, so valid
                    ' values are 0 to 255.
                    Return UAUADODBUtil.CriaADODBAParameter("@Natureza_pj", SqlDbType.TinyInt, 0)
			    End Get
            End Property
                        
            Public Shared ReadOnly Property OptanteSimples_pj As Parameter
			    Get
                    ' Bit pairs with the Boolean-typed OptanteSimples_pj property.
                    Return UAUADODBUtil.CriaADODBAParameter("@OptanteSimples_pj", SqlDbType.Bit, 0)
			    End Get
            End Property
                        
            Public Shared ReadOnly Property ANS_pj As Parameter
			    Get
                    Return UAUADODBUtil.CriaADODBAParameter("@ANS_pj", SqlDbType.VarChar, 6)
			    End Get
            End Property
			
        End Class
        #End Region	
		
		#Region "ColumnNames"
		''' <summary>
		''' These constants are the keys passed to GetField, IsColumnNull and SetColumnNull, and
		''' they must equal the database column names exactly. The Parameters names are these same
		''' strings with @ prefixed.
		''' </summary>
		<ComVisible(False)>
		Public Class ColumnNames
        
            Public Const Cod_pj As String = "Cod_pj"
			Public Const Contato_pj As String = "Contato_pj"
			Public Const Contato2_pj As String = "Contato2_pj"
			Public Const InsSuframa_pj As String = "InsSuframa_pj"
			Public Const Natureza_pj As String = "Natureza_pj"
			Public Const OptanteSimples_pj As String = "OptanteSimples_pj"
			Public Const ANS_pj As String = "ANS_pj"

        End Class
		
        ''' <summary>
        ''' Creates one PesJurColumnNames per entity on first call and returns that same instance
        ''' afterwards. It repeats the ColumnNames strings as instance properties on a ComClass
        ''' type, for callers that reach the entity through COM.
        ''' </summary>
        Public Function ColumnNamesCOM() As PesJurColumnNames
            If m_csn Is Nothing Then
                m_csn = New PesJurColumnNames()
            End If
            Return m_csn
        End Function

		Private m_csn As PesJurColumnNames

		''' <summary>
		''' Each property returns the same literal as the ColumnNames constant of the same name.
		''' Keep both in step when a column is renamed.
		''' </summary>
		<ComClass()>
        Public Class PesJurColumnNames

            Public ReadOnly Property Cod_pj As String
	            Get
                    Return "Cod_pj"
                End Get
            End Property
			
			Public ReadOnly Property Contato_pj As String
	            Get
                    Return "Contato_pj"
                End Get
            End Property
			
			Public ReadOnly Property Contato2_pj As String
	            Get
                    Return "Contato2_pj"
                End Get
            End Property
			
			Public ReadOnly Property InsSuframa_pj As String
	            Get
                    Return "InsSuframa_pj"
                End Get
            End Property
			
			Public ReadOnly Property Natureza_pj As String
	            Get
                    Return "Natureza_pj"
                End Get
            End Property
			
			Public ReadOnly Property OptanteSimples_pj As String
	            Get
                    Return "OptanteSimples_pj"
                End Get
            End Property
			
			Public ReadOnly Property ANS_pj As String
	            Get
                    Return "ANS_pj"
                End Get
            End Property

        End Class
		#End Region	

		#Region "Properties"
		''' <summary>
		''' Private to the entity. Its properties start as Nothing and are only ever handed to
		''' GetField.
		''' </summary>
		Private Class MyFields
			Public Property Cod_pj As Field
			Public Property Contato_pj As Field
			Public Property Contato2_pj As Field
			Public Property InsSuframa_pj As Field
			Public Property Natureza_pj As Field
			Public Property OptanteSimples_pj As Field
			Public Property ANS_pj As Field
		End Class

		''' <summary>
		''' Reads and writes the current row. The Field resolved from the slot and column name is
		''' passed to the base GetInteger and SetInteger helpers. What a NULL column yields is up to
		''' those helpers, so check IsColumnNull first where NULL matters, as GetInfoData does.
		''' </summary>
		Public Overridable Property Cod_pj As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Cod_pj, ColumnNames.Cod_pj))
			End Get
			Set (ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.Cod_pj, ColumnNames.Cod_pj), Value)
			End Set
		End Property

		''' <summary>
		''' The string properties go through GetString and SetString. Length limits come from the
		''' VarChar sizes in Parameters, not from anything checked here.
		''' </summary>
		Public Overridable Property Contato_pj As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Contato_pj, ColumnNames.Contato_pj))
			End Get
			Set (ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Contato_pj, ColumnNames.Contato_pj), Value)
			End Set
		End Property

		Public Overridable Property Contato2_pj As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Contato2_pj, ColumnNames.Contato2_pj))
			End Get
			Set (ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Contato2_pj, ColumnNames.Contato2_pj), Value)
			End Set
		End Property

		Public Overridable Property InsSuframa_pj As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.InsSuframa_pj, ColumnNames.InsSuframa_pj))
			End Get
			Set (ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.InsSuframa_pj, ColumnNames.InsSuframa_pj), Value)
			End Set
		End Property

		''' <summary>
		''' Uses the Byte helpers to match the TinyInt column.
		''' </summary>
		Public Overridable Property Natureza_pj As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Natureza_pj, ColumnNames.Natureza_pj))
			End Get
			Set (ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Natureza_pj, ColumnNames.Natureza_pj), Value)
			End Set
		End Property

		''' <summary>
		''' Uses the Boolean helpers to match the Bit column.
		''' </summary>
		Public Overridable Property OptanteSimples_pj As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.OptanteSimples_pj, ColumnNames.OptanteSimples_pj))
			End Get
			Set (ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.OptanteSimples_pj, ColumnNames.OptanteSimples_pj), Value)
			End Set
		End Property

		Public Overridable Property ANS_pj As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ANS_pj, ColumnNames.ANS_pj))
			End Get
			Set (ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.ANS_pj, ColumnNames.ANS_pj), Value)
			End Set
		End Property
		#End Region
		
		#Region "StringPropertyNames"
		
		''' <summary>
		''' String view of the key. A NULL column reads as an empty string. Any other text goes
		''' through SetIntegerAsString, and its Integer result is stored through the typed Cod_pj
		''' setter. For example, "42" is handed to SetIntegerAsString and its result assigned to
		''' Cod_pj.
		''' </summary>
		Public Overridable Property s_Cod_pj As String
			Get
				If Me.IsColumnNull(ColumnNames.Cod_pj) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_pj, ColumnNames.Cod_pj))
			End Get
			Set (ByVal Value As String)
				' VB string equality treats Nothing as equal to an empty string, so assigning
				' either "" or Nothing stores NULL rather than a value.
				If [String].Empty = Value Then
					Me.SetColumnNull(ColumnNames.Cod_pj)
				Else
					Me.Cod_pj = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Because an empty string maps to NULL in both directions, a genuinely empty Contato_pj
		''' can be written only through the typed Contato_pj property, never through this one.
		''' </summary>
		Public Overridable Property s_Contato_pj As String
			Get
				If Me.IsColumnNull(ColumnNames.Contato_pj) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Contato_pj, ColumnNames.Contato_pj))
			End Get
			Set (ByVal Value As String)
				If [String].Empty = Value Then
					Me.SetColumnNull(ColumnNames.Contato_pj)
				Else
					Me.Contato_pj = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Contato2_pj As String
			Get
				If Me.IsColumnNull(ColumnNames.Contato2_pj) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Contato2_pj, ColumnNames.Contato2_pj))
			End Get
			Set (ByVal Value As String)
				If [String].Empty = Value Then
					Me.SetColumnNull(ColumnNames.Contato2_pj)
				Else
					Me.Contato2_pj = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_InsSuframa_pj As String
			Get
				If Me.IsColumnNull(ColumnNames.InsSuframa_pj) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.InsSuframa_pj, ColumnNames.InsSuframa_pj))
			End Get
			Set (ByVal Value As String)
				If [String].Empty = Value Then
					Me.SetColumnNull(ColumnNames.InsSuframa_pj)
				Else
					Me.InsSuframa_pj = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Non-empty text is converted by SetByteAsString and then assigned through the Byte-typed
		''' Natureza_pj setter.
		''' </summary>
		Public Overridable Property s_Natureza_pj As String
			Get
				If Me.IsColumnNull(ColumnNames.Natureza_pj) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Natureza_pj, ColumnNames.Natureza_pj))
			End Get
			Set (ByVal Value As String)
				If [String].Empty = Value Then
					Me.SetColumnNull(ColumnNames.Natureza_pj)
				Else
					Me.Natureza_pj = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Non-empty text is converted by SetBooleanAsString before reaching the Boolean setter. An
		''' empty string still means NULL, not False.
		''' </summary>
		Public Overridable Property s_OptanteSimples_pj As String
			Get
				If Me.IsColumnNull(ColumnNames.OptanteSimples_pj) Then
					Return String.Empty
				End If
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.OptanteSimples_pj, ColumnNames.OptanteSimples_pj))
			End Get
			Set (ByVal Value As String)
				If [String].Empty = Value Then
					Me.SetColumnNull(ColumnNames.OptanteSimples_pj)
				Else
					Me.OptanteSimples_pj = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same NULL mapping as the other string columns. Non-empty text passes through
		''' SetStringAsString.
		''' </summary>
		Public Overridable Property s_ANS_pj As String
			Get
				If Me.IsColumnNull(ColumnNames.ANS_pj) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ANS_pj, ColumnNames.ANS_pj))
			End Get
			Set (ByVal Value As String)
				If [String].Empty = Value Then
					Me.SetColumnNull(ColumnNames.ANS_pj)
				Else
					Me.ANS_pj = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		#End Region  
		
		#Region "Where Clause"
        ''' <summary>
        ''' Created once per entity and reused. It keeps a reference back to this entity, so every
        ''' parameter it creates is registered on this entity's Query.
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

		''' <summary>
		''' The first read of a column property creates a WhereParameter through TearOff, which
		''' registers it, and caches it. Later reads return that same object, so setting its value
		''' twice edits one condition instead of adding two.
		''' </summary>
		<ComVisible(False)>
		Public Class WhereClause   
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			''' <summary>
			''' The TearOff object itself is cached, but each read of one of its column properties
			''' builds and registers a new WhereParameter. Use it when two conditions on the same
			''' column are needed, such as a lower and an upper bound.
			''' </summary>
			ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property
	
    			Public ReadOnly Property Cod_pj() As WhereParameter
                    Get
                        ' Runs only while the cache slot is empty. The cached reference is what
                        ' prevents a second registration on later reads.
                        If _Cod_pj_W Is Nothing Then
                        	_Cod_pj_W = TearOff.Cod_pj
						End If
								            
						Return _Cod_pj_W
					End Get
                End Property
			
    			Public ReadOnly Property Contato_pj() As WhereParameter
                    Get
                        If _Contato_pj_W Is Nothing Then
                        	_Contato_pj_W = TearOff.Contato_pj
						End If
								            
						Return _Contato_pj_W
					End Get
                End Property
			
    			Public ReadOnly Property Contato2_pj() As WhereParameter
                    Get
                        If _Contato2_pj_W Is Nothing Then
                        	_Contato2_pj_W = TearOff.Contato2_pj
						End If
								            
						Return _Contato2_pj_W
					End Get
                End Property
			
    			Public ReadOnly Property InsSuframa_pj() As WhereParameter
                    Get
                        If _InsSuframa_pj_W Is Nothing Then
                        	_InsSuframa_pj_W = TearOff.InsSuframa_pj
						End If
								            
						Return _InsSuframa_pj_W
					End Get
                End Property
			
    			Public ReadOnly Property Natureza_pj() As WhereParameter
                    Get
                        If _Natureza_pj_W Is Nothing Then
                        	_Natureza_pj_W = TearOff.Natureza_pj
						End If
								            
						Return _Natureza_pj_W
					End Get
                End Property
			
    			Public ReadOnly Property OptanteSimples_pj() As WhereParameter
                    Get
                        If _OptanteSimples_pj_W Is Nothing Then
                        	_OptanteSimples_pj_W = TearOff.OptanteSimples_pj
						End If
								            
						Return _OptanteSimples_pj_W
					End Get
                End Property
			
    			Public ReadOnly Property ANS_pj() As WhereParameter
                    Get
                        If _ANS_pj_W Is Nothing Then
                        	_ANS_pj_W = TearOff.ANS_pj
						End If
								            
						Return _ANS_pj_W
					End Get
                End Property
			
            ''' <summary>
            ''' Cache slots for the column properties above. They are cleared only by
            ''' WhereClauseReset.
            ''' </summary>
            Private _Cod_pj_W As WhereParameter = Nothing
			Private _Contato_pj_W As WhereParameter = Nothing
			Private _Contato2_pj_W As WhereParameter = Nothing
			Private _InsSuframa_pj_W As WhereParameter = Nothing
			Private _Natureza_pj_W As WhereParameter = Nothing
			Private _OptanteSimples_pj_W As WhereParameter = Nothing
			Private _ANS_pj_W As WhereParameter = Nothing

			''' <summary>
			''' Clears every cache slot and also flushes the where parameters on the entity's Query.
			''' After this, the next column read goes through TearOff again and registers a fresh
			''' parameter.
			''' </summary>
			Public Sub WhereClauseReset()

				_Cod_pj_W = Nothing
				_Contato_pj_W = Nothing
				_Contato2_pj_W = Nothing
				_InsSuframa_pj_W = Nothing
				_Natureza_pj_W = Nothing
				_OptanteSimples_pj_W = Nothing
				_ANS_pj_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
		
			<ComVisible(False)>
			Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
				Public ReadOnly Property Cod_pj() As WhereParameter
					Get
                        ' Pairs the column name with the result of a new Parameters.Cod_pj call.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pj, Parameters.Cod_pj)
                        ' Registers the condition under this entity's QuerySource, tying it to the
                        ' PesJur table when the query text is built.
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property
		
				Public ReadOnly Property Contato_pj() As WhereParameter
					Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Contato_pj, Parameters.Contato_pj)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property
		
				Public ReadOnly Property Contato2_pj() As WhereParameter
					Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Contato2_pj, Parameters.Contato2_pj)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property
		
				Public ReadOnly Property InsSuframa_pj() As WhereParameter
					Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.InsSuframa_pj, Parameters.InsSuframa_pj)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property
		
				Public ReadOnly Property Natureza_pj() As WhereParameter
					Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Natureza_pj, Parameters.Natureza_pj)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property
		
				Public ReadOnly Property OptanteSimples_pj() As WhereParameter
					Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.OptanteSimples_pj, Parameters.OptanteSimples_pj)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property
		
				Public ReadOnly Property ANS_pj() As WhereParameter
					Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.ANS_pj, Parameters.ANS_pj)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property
	
                Private _clause As WhereClause
			End Class
		
			''' <summary>
			''' Set once by the constructor. Every registration and flush goes through this entity's
			''' Query.
			''' </summary>
			Private _entity As BusinessEntity
            Private _tearOff As TearOffWhereParameter
        End Class
		#End Region	
		
		#Region "Aggregate Clause"
        ''' <summary>
        ''' Lazily created and reused like Where, with a back reference so its parameters land on
        ''' this entity's Query.
        ''' </summary>
        Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
			
				Return _aggregateClause
			End Get
		End Property
		
        Private _aggregateClause As AggregateClause = Nothing

		''' <summary>
		''' Mirrors WhereClause. Cached column properties register an AggregateParameter once,
		''' TearOff registers a new one on each read, and AggregateClauseReset clears the cache and
		''' flushes the aggregate list. Unlike the where tear-offs, AddAggregateParameter is given
		''' no table name.
		''' </summary>
		<ComVisible(False)>
		Public Class AggregateClause   
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property
	
    			Public ReadOnly Property Cod_pj() As AggregateParameter
                    Get
                        ' First read only. TearOff both creates and registers the aggregate, and
                        ' the cache keeps later reads from adding another.
                        If _Cod_pj_W Is Nothing Then
                        	_Cod_pj_W = TearOff.Cod_pj
						End If
								            
						Return _Cod_pj_W
					End Get
                End Property
			
    			Public ReadOnly Property Contato_pj() As AggregateParameter
                    Get
                        If _Contato_pj_W Is Nothing Then
                        	_Contato_pj_W = TearOff.Contato_pj
						End If
								            
						Return _Contato_pj_W
					End Get
                End Property
			
    			Public ReadOnly Property Contato2_pj() As AggregateParameter
                    Get
                        If _Contato2_pj_W Is Nothing Then
                        	_Contato2_pj_W = TearOff.Contato2_pj
						End If
								            
						Return _Contato2_pj_W
					End Get
                End Property
			
    			Public ReadOnly Property InsSuframa_pj() As AggregateParameter
                    Get
                        If _InsSuframa_pj_W Is Nothing Then
                        	_InsSuframa_pj_W = TearOff.InsSuframa_pj
						End If
								            
						Return _InsSuframa_pj_W
					End Get
                End Property
			
    			Public ReadOnly Property Natureza_pj() As AggregateParameter
                    Get
                        If _Natureza_pj_W Is Nothing Then
                        	_Natureza_pj_W = TearOff.Natureza_pj
						End If
								            
						Return _Natureza_pj_W
					End Get
                End Property
			
    			Public ReadOnly Property OptanteSimples_pj() As AggregateParameter
                    Get
                        If _OptanteSimples_pj_W Is Nothing Then
                        	_OptanteSimples_pj_W = TearOff.OptanteSimples_pj
						End If
								            
						Return _OptanteSimples_pj_W
					End Get
                End Property
			
    			Public ReadOnly Property ANS_pj() As AggregateParameter
                    Get
                        If _ANS_pj_W Is Nothing Then
                        	_ANS_pj_W = TearOff.ANS_pj
						End If
								            
						Return _ANS_pj_W
					End Get
                End Property
			
            Private _Cod_pj_W As AggregateParameter = Nothing
			Private _Contato_pj_W As AggregateParameter = Nothing
			Private _Contato2_pj_W As AggregateParameter = Nothing
			Private _InsSuframa_pj_W As AggregateParameter = Nothing
			Private _Natureza_pj_W As AggregateParameter = Nothing
			Private _OptanteSimples_pj_W As AggregateParameter = Nothing
			Private _ANS_pj_W As AggregateParameter = Nothing

			''' <summary>
			''' Clearing the slots together with FlushAggregateParameters keeps the cache and the
			''' Query list in agreement. The next read registers a new aggregate.
			''' </summary>
			Public Sub AggregateClauseReset()

				_Cod_pj_W = Nothing
				_Contato_pj_W = Nothing
				_Contato2_pj_W = Nothing
				_InsSuframa_pj_W = Nothing
				_Natureza_pj_W = Nothing
				_OptanteSimples_pj_W = Nothing
				_ANS_pj_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
		
			Private _entity As BusinessEntity
            Private _tearOff As TearOffAggregateParameter

			<ComVisible(False)>		
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
				Public ReadOnly Property Cod_pj() As AggregateParameter
					Get
                        ' Built from the column name and a new Parameters.Cod_pj result, then
                        ' added straight to the entity's Query aggregate list.
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pj, Parameters.Cod_pj)
                        Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property			
		
				Public ReadOnly Property Contato_pj() As AggregateParameter
					Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contato_pj, Parameters.Contato_pj)
                        Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property			
		
				Public ReadOnly Property Contato2_pj() As AggregateParameter
					Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contato2_pj, Parameters.Contato2_pj)
                        Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property			
		
				Public ReadOnly Property InsSuframa_pj() As AggregateParameter
					Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsSuframa_pj, Parameters.InsSuframa_pj)
                        Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property			
		
				Public ReadOnly Property Natureza_pj() As AggregateParameter
					Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Natureza_pj, Parameters.Natureza_pj)
                        Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property			
		
				Public ReadOnly Property OptanteSimples_pj() As AggregateParameter
					Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OptanteSimples_pj, Parameters.OptanteSimples_pj)
                        Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property			
		
				Public ReadOnly Property ANS_pj() As AggregateParameter
					Get
                        Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ANS_pj, Parameters.ANS_pj)
                        Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property			
		
				Private _clause As AggregateClause
			End Class
		End Class
		#End Region	
		
		#Region "Join Functions"
		#Region "Join Structures"
			''' <summary>
			''' Wraps one JoinParameter taken from the Joins list. The JoinsProxy indexer builds a
			''' new JoinClause on every lookup. The cached condition fields and TearOff live only as
			''' long as the caller keeps that wrapper, while the conditions themselves stay in the
			''' shared JoinParameter.
			''' </summary>
			<ComVisible(False)>
			Public Class JoinClause   
			    Public Sub New(ByVal JParameter As JoinParameter)
				    Me._joinparameter = JParameter
			    End Sub
			
			    ''' <summary>
			    ''' Caches the tear-off for this wrapper only. It works on the same JoinParameter,
			    ''' so its key lookups see conditions added by earlier wrappers.
			    ''' </summary>
			    ReadOnly Property TearOff As TearOffJoinParameter
				    Get
					    If _tearOff Is Nothing Then
						    _tearOff = New TearOffJoinParameter(Me._joinparameter)
					    End If

					    Return _tearOff
				    End Get
			    End Property

                ''' <summary>
                ''' Forwards to the JoinParameter, which is the object Query sees through Joins.
                ''' Result columns added here outlive this wrapper.
                ''' </summary>
                Public Sub AddResultColumn(ByVal ColumnName As String)
                    Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
                End Sub

                Public Sub ClearResultColumn()
                    Me._joinparameter.ClearResultColumnFromJoinedTable()
                End Sub

			    ''' <summary>
			    ''' Empties the stored conditions and the cached references together, so no property
			    ''' returns a condition that is no longer in JoinConditions. It is Protected, so
			    ''' only this class or a derived one can call it.
			    ''' </summary>
			    Protected Sub ClearJoinConditions()			
				    Me._joinparameter.JoinConditions.Clear()
				    Me._Cod_pj_J = Nothing
				    Me._Contato_pj_J = Nothing
				    Me._Contato2_pj_J = Nothing
				    Me._InsSuframa_pj_J = Nothing
				    Me._Natureza_pj_J = Nothing
				    Me._OptanteSimples_pj_J = Nothing
				    Me._ANS_pj_J = Nothing
                End Sub

                Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
                    Dim condition As JoinCondition
                    Dim KeyColumnString As String
                    If FromJoinClause Is Nothing Then
                        KeyColumnString = ColumnParameter.Name.Replace("@", "")
                    Else
                        KeyColumnString = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
                    End If
                    ' A key already present returns the stored condition unchanged, so Operand
                    ' takes effect only when the condition is first created.
                    If Me._joinparameter.JoinConditions.ContainsKey(KeyColumnString) Then
                        condition = Me._joinparameter.JoinConditions(KeyColumnString)
                    Else
                        ' New conditions are added to the JoinParameter before being returned, so
                        ' the caller can set their value afterwards.
                        condition = New JoinCondition(KeyColumnString, ColumnParameter, "", Operand)
						Me._joinparameter.AddJoinCondition(condition)
					End If
                    Return condition

                End Function
				
                ''' <summary>
                ''' Cached per wrapper. Because the tear-off checks the key first, a fresh wrapper
                ''' returns the condition already stored under Cod_pj rather than adding a second
                ''' one.
                ''' </summary>
                Public ReadOnly Property Cod_pj() As JoinCondition
                    Get
                        If _Cod_pj_J Is Nothing Then
                        	_Cod_pj_J = TearOff.Cod_pj
						End If
								            
						Return _Cod_pj_J
					End Get
                End Property
			
                Public ReadOnly Property Contato_pj() As JoinCondition
                    Get
                        If _Contato_pj_J Is Nothing Then
                        	_Contato_pj_J = TearOff.Contato_pj
						End If
								            
						Return _Contato_pj_J
					End Get
                End Property
			
                Public ReadOnly Property Contato2_pj() As JoinCondition
                    Get
                        If _Contato2_pj_J Is Nothing Then
                        	_Contato2_pj_J = TearOff.Contato2_pj
						End If
								            
						Return _Contato2_pj_J
					End Get
                End Property
			
                Public ReadOnly Property InsSuframa_pj() As JoinCondition
                    Get
                        If _InsSuframa_pj_J Is Nothing Then
                        	_InsSuframa_pj_J = TearOff.InsSuframa_pj
						End If
								            
						Return _InsSuframa_pj_J
					End Get
                End Property
			
                Public ReadOnly Property Natureza_pj() As JoinCondition
                    Get
                        If _Natureza_pj_J Is Nothing Then
                        	_Natureza_pj_J = TearOff.Natureza_pj
						End If
								            
						Return _Natureza_pj_J
					End Get
                End Property
			
                Public ReadOnly Property OptanteSimples_pj() As JoinCondition
                    Get
                        If _OptanteSimples_pj_J Is Nothing Then
                        	_OptanteSimples_pj_J = TearOff.OptanteSimples_pj
						End If
								            
						Return _OptanteSimples_pj_J
					End Get
                End Property
			
                Public ReadOnly Property ANS_pj() As JoinCondition
                    Get
                        If _ANS_pj_J Is Nothing Then
                        	_ANS_pj_J = TearOff.ANS_pj
						End If
								            
						Return _ANS_pj_J
					End Get
                End Property
			
                ''' <summary>
                ''' Cache slots that ClearJoinConditions resets together with JoinConditions.
                ''' </summary>
                Private _Cod_pj_J As JoinCondition = Nothing
			    Private _Contato_pj_J As JoinCondition = Nothing
			    Private _Contato2_pj_J As JoinCondition = Nothing
			    Private _InsSuframa_pj_J As JoinCondition = Nothing
			    Private _Natureza_pj_J As JoinCondition = Nothing
			    Private _OptanteSimples_pj_J As JoinCondition = Nothing
			    Private _ANS_pj_J As JoinCondition = Nothing
			    Private _joinparameter As JoinParameter
			    Private _tearOff As TearOffJoinParameter

			    <ComVisible(False)>
			    Public Class TearOffJoinParameter

				    Public Sub New(ByVal clause As JoinParameter)
					    Me._clause = clause
				    End Sub
		
                    ''' <summary>
                    ''' Uses the bare column name as the key. That is the same key AddJoinCondition
                    ''' builds when FromJoinClause is Nothing, so both routes share one condition
                    ''' for the column.
                    ''' </summary>
                    Public ReadOnly Property Cod_pj() As JoinCondition
					    Get
						    Dim where As JoinCondition
                            ' The literal checked here equals ColumnNames.Cod_pj, so the lookup
                            ' and the fetch use the same key. The same holds for each column
                            ' below.
                            If Me._clause.JoinConditions.ContainsKey("Cod_pj") Then
                            	where = Me._clause.JoinConditions(ColumnNames.Cod_pj)
							Else
								' A new condition gets the Equal operand, False, Nothing and the
								' literal table name PesJur. It is stored in the JoinParameter
								' before being returned.
								where = New JoinCondition(ColumnNames.Cod_pj, Parameters.Cod_pj, "", WhereParameter.Operand.Equal, False, Nothing, "PesJur")
                        		Me._clause.AddJoinCondition(where)
							End If
                        	Return where
					    End Get
				    End Property			
		
                    Public ReadOnly Property Contato_pj() As JoinCondition
					    Get
						    Dim where As JoinCondition
                            If Me._clause.JoinConditions.ContainsKey("Contato_pj") Then
                            	where = Me._clause.JoinConditions(ColumnNames.Contato_pj)
							Else
								where = New JoinCondition(ColumnNames.Contato_pj, Parameters.Contato_pj, "", WhereParameter.Operand.Equal, False, Nothing, "PesJur")
                        		Me._clause.AddJoinCondition(where)
							End If
                        	Return where
					    End Get
				    End Property			
		
                    Public ReadOnly Property Contato2_pj() As JoinCondition
					    Get
						    Dim where As JoinCondition
                            If Me._clause.JoinConditions.ContainsKey("Contato2_pj") Then
                            	where = Me._clause.JoinConditions(ColumnNames.Contato2_pj)
							Else
								where = New JoinCondition(ColumnNames.Contato2_pj, Parameters.Contato2_pj, "", WhereParameter.Operand.Equal, False, Nothing, "PesJur")
                        		Me._clause.AddJoinCondition(where)
							End If
                        	Return where
					    End Get
				    End Property			
		
                    Public ReadOnly Property InsSuframa_pj() As JoinCondition
					    Get
						    Dim where As JoinCondition
                            If Me._clause.JoinConditions.ContainsKey("InsSuframa_pj") Then
                            	where = Me._clause.JoinConditions(ColumnNames.InsSuframa_pj)
							Else
								where = New JoinCondition(ColumnNames.InsSuframa_pj, Parameters.InsSuframa_pj, "", WhereParameter.Operand.Equal, False, Nothing, "PesJur")
                        		Me._clause.AddJoinCondition(where)
							End If
                        	Return where
					    End Get
				    End Property			
		
                    Public ReadOnly Property Natureza_pj() As JoinCondition
					    Get
						    Dim where As JoinCondition
                            If Me._clause.JoinConditions.ContainsKey("Natureza_pj") Then
                            	where = Me._clause.JoinConditions(ColumnNames.Natureza_pj)
							Else
								where = New JoinCondition(ColumnNames.Natureza_pj, Parameters.Natureza_pj, "", WhereParameter.Operand.Equal, False, Nothing, "PesJur")
                        		Me._clause.AddJoinCondition(where)
							End If
                        	Return where
					    End Get
				    End Property			
		
                    Public ReadOnly Property OptanteSimples_pj() As JoinCondition
					    Get
						    Dim where As JoinCondition
                            If Me._clause.JoinConditions.ContainsKey("OptanteSimples_pj") Then
                            	where = Me._clause.JoinConditions(ColumnNames.OptanteSimples_pj)
							Else
								where = New JoinCondition(ColumnNames.OptanteSimples_pj, Parameters.OptanteSimples_pj, "", WhereParameter.Operand.Equal, False, Nothing, "PesJur")
                        		Me._clause.AddJoinCondition(where)
							End If
                        	Return where
					    End Get
				    End Property			
		
                    Public ReadOnly Property ANS_pj() As JoinCondition
					    Get
						    Dim where As JoinCondition
                            If Me._clause.JoinConditions.ContainsKey("ANS_pj") Then
                            	where = Me._clause.JoinConditions(ColumnNames.ANS_pj)
							Else
								where = New JoinCondition(ColumnNames.ANS_pj, Parameters.ANS_pj, "", WhereParameter.Operand.Equal, False, Nothing, "PesJur")
                        		Me._clause.AddJoinCondition(where)
							End If
                        	Return where
					    End Get
				    End Property			
		
				    Private _clause As JoinParameter
			    End Class
           End Class

		#End Region

        '? Join Proxy Class
        <ComVisible(False)> _
        Public Class JoinsProxy : Inherits ListJoinsParameter
            ''' <summary>
            ''' Returns Nothing for an alias not in the list, so callers must check before using the
            ''' result. On a hit, a new JoinClause is built around the stored JoinParameter each
            ''' time.
            ''' </summary>
            Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
                Get

                    If MyBase.Contains(JoinedAlias) Then
                        Dim joinClause As JoinClause = New JoinClause(MyBase.Item(JoinedAlias))
                        Return joinClause
                    Else
                        Return Nothing
                    End If
                End Get
            End Property
        End Class

        '? Proxy de Join
        Private _joins As JoinsProxy = Nothing

		''' <summary>
		''' Created on first read and handed to Query.SetJoins at that moment only. Later reads
		''' return the same proxy, so joins added through it are the ones the Query holds.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
                If _joins Is Nothing Then
                    _joins = New JoinsProxy
                    MyBase.Query.SetJoins(_joins)
                End If
				
                Return _joins
			End Get
		End Property
		#End Region	
		
        #Region "Insert, Update, Delete Commands Using Named Stored Procedures"
		''' <summary>
		''' Builds a positional INSERT from the parameters CreateParameters appends. Each name
		''' becomes a bracketed column, and a ? placeholder is written for each one.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
            
            Dim cmd As Command = New CommandClass()
            
            Dim sbFields As StringBuilder = New StringBuilder()
            Dim sbParameters As StringBuilder = New StringBuilder()
        
            cmd.CommandType = CommandTypeEnum.adCmdText
		
            Me.CreateParameters(cmd)
                
            Dim c As Parameter
            ' One loop writes both lists, so column order and placeholder order always match the
            ' parameter order that ADO binds to the ? marks.
            For Each c In cmd.Parameters
                sbFields.Append("[")
                sbFields.Append(c.Name.Replace("@", "")).Append("],")
                sbParameters.Append("?,")
            Next
        
            ' Length - 1 drops the trailing comma from each list. With the seven parameters the
            ' text reads INSERT INTO [PesJur] ([Cod_pj],...,[ANS_pj]) VALUES (?,?,?,?,?,?,?).
            ' CreateParameters always appends seven, so the trimmed builders are never empty.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbParameters.ToString(0, sbParameters.Length - 1))
            Return cmd
        End Function
		
        ''' <summary>
        ''' Uses the same seven parameters in the same order as insert. The statement text comes
        ''' from GetSQLUpdate, which receives that collection.
        ''' </summary>
        Protected Overrides Function GetUpdateCommand() As Command
            Dim cmd As Command = New CommandClass()
            
            cmd.CommandType = CommandTypeEnum.adCmdText
            
            Me.CreateParameters(cmd)
            cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        
            Return cmd
        End Function
		
        Protected Overrides Function GetDeleteCommand() As Command
            
            Dim sbParameters As StringBuilder = New StringBuilder()
        
            Dim cmd As Command = New CommandClass()
            cmd.CommandType = CommandTypeEnum.adCmdText
            
            ' Only the key parameter is appended, because the statement needs nothing but the
            ' primary-key predicate.
            cmd.Parameters.Append(Parameters.Cod_pj)
		                
            ' Uses the same layout as LoadByPrimaryKey: the text returned for the command's
            ' parameters comes first, then the DELETE with GetWherePrimaryKey appended.
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
                
            cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " & Me.GetWherePrimaryKey()
            
            Return cmd
        End Function
		
        ''' <summary>
        ''' This order sets the column order of the insert text and the parameter order given to
        ''' GetSQLUpdate. A new column must be added here as well as in Parameters, ColumnNames,
        ''' MyFields and the typed properties.
        ''' </summary>
        Private Sub CreateParameters(ByVal cmd As Command)
			cmd.Parameters.Append(Parameters.Cod_pj)
            cmd.Parameters.Append(Parameters.Contato_pj)
            cmd.Parameters.Append(Parameters.Contato2_pj)
            cmd.Parameters.Append(Parameters.InsSuframa_pj)
            cmd.Parameters.Append(Parameters.Natureza_pj)
            cmd.Parameters.Append(Parameters.OptanteSimples_pj)
            cmd.Parameters.Append(Parameters.ANS_pj)
        End Sub

		''' <summary>
		''' Cod_pj is the only key column reported to the base class.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String() 
			Dim PrimaryKeyFieldsStringArray() As String = {ColumnNames.Cod_pj}
			Return PrimaryKeyFieldsStringArray
		End Function
		
        #End Region	
    	
        #Region "Recordset Positioning Functions"
        ''' <summary>
        ''' Positions the cursor on a zero-based row by rewinding and stepping forward, so the cost
        ''' grows with Index. An Index at or past RowCount lands on the last row, and 0 or a
        ''' negative Index lands on the first. With RowCount 5, Item(2) makes two MoveNext calls to
        ''' reach the third row, and Item(9) makes four to reach the fifth.
        ''' </summary>
        Public Sub Item(ByVal Index As Int32)
            Dim i As Int32
            'If index is greater than rowcount, move to the last index
            If Index >= Me.RowCount Then
                Me.Rewind()
                ' Runs RowCount - 1 steps. With RowCount 0 or 1 the loop body never runs and the
                ' cursor stays rewound.
                For i = 0 To (Me.RowCount - 2)
                    Me.MoveNext()
                Next
                Exit Sub
            End If

            'if index is less the 1, move to the first index
            If Index <= 0 Then
                Me.Rewind()
                Exit Sub
            End If

            'move to the desired index
            Me.Rewind()
            For i = 0 To (Index - 1)
                Me.MoveNext()
            Next
        End Sub
		#End Region	
    
		''' <summary>
		''' Called before AddNew(PesJurInfo), Insert and Alter change anything. Throw rethrows the
		''' original exception with its stack trace intact.
		''' </summary>
		Private Sub ValidaDados(ByVal objPesJurInfo As PesJurInfo)
			'Nota: esta sub sempre será executada nos métodos de alterar e inserir
		
			Try
				Me.ValidaDadosNotNull(objPesJurInfo)
		        
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Called by both Delete overloads before any database or recordset change.
		''' </summary>
		Private Sub ValidaDELETE(ByVal cod_pj As Integer)
            'Nota: esta sub sempre será executada nos métodos de DELETAR
            Try

            Catch ex As Exception
                Throw
            End Try

        End Sub
		
		''' <summary>
		''' Raises ExceptionValoresInvalidos, carrying the collected text, only when strMSGErro is
		''' not empty. Otherwise it returns normally.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objPesJurInfo As PesJurInfo)
			
			Dim objErroNaoTratado As Exception
			Dim strMSGErro As String = ""
			Try
				If strMSGErro <> "" Then
                    Throw New ExceptionValoresInvalidos("", strMSGErro)
				End If
            
			Catch objErroNaoTratado
				Throw				
			End Try
		End Sub
		
		''' <summary>
		''' When rows are loaded, a row whose key matches is reused, so the values below overwrite
		''' it instead of adding a duplicate key. With no rows loaded, a new row is always added.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objPesJurInfo As PesJurInfo) 
			
			Try
				
				Call Me.ValidaDados(objPesJurInfo)
							
				'CORRIGINDO A CHAVE DUPLICADA.
				If Not Me.RowCount = 0 Then
					Me.FindByPrimaryKey(objPesJurInfo)
					' EOF after the search means no loaded row has the key, so a new row is added.
					' Otherwise the cursor is left on the match.
					If CType(Me.DefaultView, RecordsetClass).EOF Then
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If
				    
				' The key is copied without a NULL check, unlike every other column.
				Me.Cod_pj = objPesJurInfo.Cod_pj

				' A NULL in the info object becomes NULL in the row rather than a default value.
				' The column name taken from the info object is also the one passed to
				' SetColumnNull here, so the two name sets must agree.
				If objPesJurInfo.IsColumnNull(objPesJurInfo.ColumnNames().Contato_pj) Then
					Me.SetColumnNull(objPesJurInfo.ColumnNames().Contato_pj)
				Else
					Me.Contato_pj = objPesJurInfo.Contato_pj
				End If
			
				If objPesJurInfo.IsColumnNull(objPesJurInfo.ColumnNames().Contato2_pj) Then
					Me.SetColumnNull(objPesJurInfo.ColumnNames().Contato2_pj)
				Else
					Me.Contato2_pj = objPesJurInfo.Contato2_pj
				End If
			
				If objPesJurInfo.IsColumnNull(objPesJurInfo.ColumnNames().InsSuframa_pj) Then
					Me.SetColumnNull(objPesJurInfo.ColumnNames().InsSuframa_pj)
				Else
					Me.InsSuframa_pj = objPesJurInfo.InsSuframa_pj
				End If
			
				If objPesJurInfo.IsColumnNull(objPesJurInfo.ColumnNames().Natureza_pj) Then
					Me.SetColumnNull(objPesJurInfo.ColumnNames().Natureza_pj)
				Else
					Me.Natureza_pj = objPesJurInfo.Natureza_pj
				End If
			
				If objPesJurInfo.IsColumnNull(objPesJurInfo.ColumnNames().OptanteSimples_pj) Then
					Me.SetColumnNull(objPesJurInfo.ColumnNames().OptanteSimples_pj)
				Else
					Me.OptanteSimples_pj = objPesJurInfo.OptanteSimples_pj
				End If
			
				If objPesJurInfo.IsColumnNull(objPesJurInfo.ColumnNames().ANS_pj) Then
					Me.SetColumnNull(objPesJurInfo.ColumnNames().ANS_pj)
				Else
					Me.ANS_pj = objPesJurInfo.ANS_pj
				End If
			
			Catch ex As Exception
				Throw
			End Try
		End Sub
		
		''' <summary>
		''' Validation runs first, so an exception from ValidaDados stops the base Insert from
		''' running.
		''' </summary>
		Public Sub Insert(ByVal objPesJurInfo As PesJurInfo)		
				
			Try
				Call Me.ValidaDados(objPesJurInfo)
				MyBase.Insert(objPesJurInfo)	
			
			Catch ex As Exception
				Throw
			End Try
		End Sub
		
		''' <summary>
		''' Same order as Insert: validate, then the base Alter.
		''' </summary>
		Public Sub Alter(ByVal objPesJurInfo As PesJurInfo)		
				
			Try
				Call Me.ValidaDados(objPesJurInfo)
				MyBase.Alter(objPesJurInfo)	
			
			Catch ex As Exception
				Throw
			End Try
		End Sub
		
		''' <summary>
		''' Builds a PesJurInfo carrying only the key and routes it through the other overload.
		''' ValidaDELETE therefore runs once here and once more inside that overload.
		''' </summary>
		Public Sub Delete(ByVal cod_pj As Integer)

            Try
                
                Call Me.ValidaDELETE(cod_pj)
            
                Dim BusinessInfoIserted As New PesJurInfo
                BusinessInfoIserted.Cod_pj = cod_pj
                Me.Delete(BusinessInfoIserted)
			
            Catch ex As Exception
                Throw
            End Try
        
        End Sub

        ''' <summary>
        ''' After the base Delete, the matching row is also removed from the loaded recordset.
        ''' Position and filter are saved, the key is searched, a found row is deleted and accepted,
        ''' and position and filter are restored. With no rows loaded, the recordset step is
        ''' skipped.
        ''' </summary>
        Public Sub Delete(ByVal objPesJurInfo As PesJurInfo)
            
			Dim BusinessEntity As New PesJur
            
            Try

                Call Me.ValidaDELETE(objPesJurInfo.Cod_pj)
			
                MyBase.Delete(objPesJurInfo)

                If Not Me.RowCount = 0 Then

                    MyBase.ArmazenarPosicaoEFiltro()
                    Dim BusinessInfoKey As PesJurInfo = New PesJurInfo
                    BusinessInfoKey.Cod_pj = objPesJurInfo.Cod_pj
                    MyBase.FindByPrimaryKey(BusinessInfoKey)

                    ' Not EOF means the search left the cursor on the row with the deleted key.
                    If Not CType(Me.DefaultView, RecordsetClass).EOF Then

                        ' adAffectCurrent limits both the delete and AcceptChanges to the row the
                        ' search found.
                        CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                    End If
                    ' Runs whether or not the key was found, so the caller's cursor and filter
                    ' come back either way.
                    MyBase.RestaurarPosicaoFiltro()
                End If
            Catch ex As Exception
                Throw
            End Try
        
        End Sub

		''' <summary>
		''' Copies the current row into a new PesJurInfo. NULL columns are skipped, so for those the
		''' info keeps whatever initial value it has.
		''' </summary>
		Public Function GetInfoData() As PesJurInfo

            Dim BusinessInfo As New PesJurInfo

            ' EOF or BOF is true when there is no current row. In that case a new PesJurInfo with
            ' its initial values is returned.
            If CType(Me.DefaultView, RecordsetClass).EOF OrElse CType(Me.DefaultView, RecordsetClass).BOF Then
                Return BusinessInfo
            Else

			    ' Copied without a NULL check, matching AddNew(PesJurInfo), which also writes the
			    ' key unconditionally.
			    BusinessInfo.Cod_pj = Me.Cod_pj
			
                ' Each IsColumnNull check avoids reading a NULL through the typed getter, so what
                ' the base helpers return for NULL never reaches the info object.
                If Not Me.IsColumnNull(ColumnNames.Contato_pj) Then
					BusinessInfo.Contato_pj = Me.Contato_pj
				End If
			
                If Not Me.IsColumnNull(ColumnNames.Contato2_pj) Then
					BusinessInfo.Contato2_pj = Me.Contato2_pj
				End If
			
                If Not Me.IsColumnNull(ColumnNames.InsSuframa_pj) Then
					BusinessInfo.InsSuframa_pj = Me.InsSuframa_pj
				End If
			
                If Not Me.IsColumnNull(ColumnNames.Natureza_pj) Then
					BusinessInfo.Natureza_pj = Me.Natureza_pj
				End If
			
                If Not Me.IsColumnNull(ColumnNames.OptanteSimples_pj) Then
					BusinessInfo.OptanteSimples_pj = Me.OptanteSimples_pj
				End If
			
                If Not Me.IsColumnNull(ColumnNames.ANS_pj) Then
					BusinessInfo.ANS_pj = Me.ANS_pj
				End If

            End If
            ' Reached only when there is a current row. The EOF or BOF branch above returns
            ' earlier.
            Return BusinessInfo        

        End Function
		
End Class
