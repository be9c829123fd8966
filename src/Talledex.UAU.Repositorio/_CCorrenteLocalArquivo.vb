' Maps the CCorrenteLocalArquivo table onto an ADO recordset entity built on SqlClientEntity.
' LoadAll and LoadByPrimaryKey fill the recordset with parameterized SELECTs, and typed and string
' accessors read and write the six columns of the current row. Where, Aggregate and Joins hand out
' builder objects that are created on first use and cached, and each registers its parameters on
' the entity's Query, so a condition exists from the first read until the matching reset. The
' insert, update and delete commands take their parameters from one shared append order. The
' Info-based AddNew, Insert and Alter check the required fields before acting, and AddNew and
' Delete also keep the loaded recordset in step with the key they were given.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports System.Text
Imports Talledex.UAU.DAL

Imports System.Runtime.InteropServices
Imports UAUADODB


Public MustInherit Class _CCorrenteLocalArquivo
	Inherits SqlClientEntity

		''' <summary>
		''' QuerySource names the table in every statement built here and is the source name under
		''' which Where conditions are registered, so every load, command and Where read below
		''' depends on it.
		''' </summary>
		Public Sub New() 
            Me.QuerySource = "CCorrenteLocalArquivo"
		End Sub
	
		Public Overrides Sub AddNew()
            MyBase.AddNew()
		End Sub
		
        Public Function LoadAll() As Boolean

            Dim parametros As ListDictionary = Nothing

            ' A Nothing parameter list is passed because the statement has no placeholders, and
            ' the whole table is loaded.
            Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parametros)

        End Function

		
        ''' <summary>
        ''' Loads the row that matches the four key columns. The SQL text is the declaration block
        ''' that UAUADODBUtil.CriaDeclaracaoParametros builds from the parameters, followed by a
        ''' SELECT whose WHERE condition comes from GetWherePrimaryKey. The key values travel in
        ''' parametros, not in the text.
        ''' </summary>
        Public Overridable Function LoadByPrimaryKey(Conta_cla As String, Empresa_cla As Int16, Numero_cla As Int16, NumLocArqBancario_cla As Int32) As Boolean
		
			Dim parametros As ListDictionary = New ListDictionary()

            Dim strSQLWhere As String = ""

            ' ListDictionary keeps insertion order, so the parameters reach
            ' CriaDeclaracaoParametros as Empresa, Numero, Conta, NumLocArqBancario. This is the
            ' same order GetDeleteCommand uses to append the key parameters.
            parametros.Add(_CCorrenteLocalArquivo.Parameters.Empresa_cla, Empresa_cla)
            parametros.Add(_CCorrenteLocalArquivo.Parameters.Numero_cla, Numero_cla)
            parametros.Add(_CCorrenteLocalArquivo.Parameters.Conta_cla, Conta_cla)

            parametros.Add(_CCorrenteLocalArquivo.Parameters.NumLocArqBancario_cla, NumLocArqBancario_cla)

            Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

            ' strSQLWhere is still empty at this point, so this text ends in "WHERE ". The key
            ' condition is appended only in the LoadFromSql call below.
            strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strSQLWhere

            strSQLWhere = Me.GetWherePrimaryKey()

            Return MyBase.LoadFromSql(strSQL + strSQLWhere, parametros)

        End Function

        ''' <summary>
        ''' Created by the first ColumnNamesCOM call and reused after that, so every caller of that
        ''' method gets the same instance.
        ''' </summary>
        Private _columnNamesCOM As CCorrenteLocalArquivoColumnNames

        Public Function ColumnNamesCOM() As CCorrenteLocalArquivoColumnNames
            If (Me._columnNamesCOM Is Nothing) Then Me._columnNamesCOM = New CCorrenteLocalArquivoColumnNames
            Return Me._columnNamesCOM
        End Function


		''' <summary>Tables joined to CCorrenteLocalArquivo, by the name a join takes.</summary>
		<ComVisible(False)>
		Public Class JoinColumn
			Public Const CCorrente As String = "CCorrente"
		End Class


#Region "Columns Struct"
		''' <summary>
		''' These constants are the column keys used throughout the class: field accessors, null
		''' checks, and Where, Aggregate and Join conditions. Changing one value here changes the
		''' column that each of those paths targets.
		''' </summary>
		<ComVisible(False)>
        Public Class ColumnNames
		
			Public Const Empresa_cla As String = "Empresa_cla"
			Public Const Numero_cla As String = "Numero_cla"
			Public Const Conta_cla As String = "Conta_cla"
			Public Const NumLocArqBancario_cla As String = "NumLocArqBancario_cla"
			Public Const UsrCad_cla As String = "UsrCad_cla"
			Public Const DataCad_cla As String = "DataCad_cla"
		
		End Class

		''' <summary>
		''' Exposes the ColumnNames constants as instance properties of a ComClass type, because the
		''' ComVisible(False) ColumnNames class is not published to COM.
		''' </summary>
		<ComClass()>
		Public Class CCorrenteLocalArquivoColumnNames

			Public ReadOnly Property Empresa_cla As String 
				Get
					Return ColumnNames.Empresa_cla
				End Get
			End Property 
			Public ReadOnly Property Numero_cla As String 
				Get
					Return ColumnNames.Numero_cla
				End Get
			End Property 
			Public ReadOnly Property Conta_cla As String 
				Get
					Return ColumnNames.Conta_cla
				End Get
			End Property 
			Public ReadOnly Property NumLocArqBancario_cla As String 
				Get
					Return ColumnNames.NumLocArqBancario_cla
				End Get
			End Property 
			Public ReadOnly Property UsrCad_cla As String 
				Get
					Return ColumnNames.UsrCad_cla
				End Get
			End Property 
			Public ReadOnly Property DataCad_cla As String 
				Get
					Return ColumnNames.DataCad_cla
				End Get
			End Property 
		End Class
#End Region	

#Region "Properties" 
		''' <summary>
		''' Each property calls CriaADODBAParameter on every read and stores nothing. Name,
		''' SqlDbType and size must match the column: 20 and 8 bound the two VarChar columns, and 0
		''' is passed for the fixed-size types.
		''' </summary>
		<ComVisible(False)>
		Public Class Parameters 
		
			Public Shared ReadOnly Property Empresa_cla As UAUADODB.Parameter
				Get
                    Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cla", SqlDbType.SmallInt, 0)
				End Get
			End Property
	
			Public Shared ReadOnly Property Numero_cla As UAUADODB.Parameter
				Get
                    Return UAUADODBUtil.CriaADODBAParameter("@Numero_cla", SqlDbType.SmallInt, 0)
				End Get
			End Property
	
			Public Shared ReadOnly Property Conta_cla As UAUADODB.Parameter
				Get
                    Return UAUADODBUtil.CriaADODBAParameter("@Conta_cla", SqlDbType.VarChar, 20)
				End Get
			End Property
	
			Public Shared ReadOnly Property NumLocArqBancario_cla As UAUADODB.Parameter
				Get
                    Return UAUADODBUtil.CriaADODBAParameter("@NumLocArqBancario_cla", SqlDbType.Int, 0)
				End Get
			End Property
	
			Public Shared ReadOnly Property UsrCad_cla As UAUADODB.Parameter
				Get
                    Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cla", SqlDbType.VarChar, 8)
				End Get
			End Property
	
			Public Shared ReadOnly Property DataCad_cla As UAUADODB.Parameter
				Get
                    Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cla", SqlDbType.DateTime, 0)
				End Get
			End Property
	
		End Class
#End Region	
		
#Region "ColumnCollection"

        ''' <summary>
        ''' Holds one Field slot per column. Each slot is passed to GetField together with the
        ''' column name whenever a typed or string accessor runs.
        ''' </summary>
        Private Class MyFields
            Public Property Empresa_cla As UAUADODB.Field
            Public Property Numero_cla As UAUADODB.Field
            Public Property Conta_cla As UAUADODB.Field
            Public Property NumLocArqBancario_cla As UAUADODB.Field
            Public Property UsrCad_cla As UAUADODB.Field
            Public Property DataCad_cla As UAUADODB.Field
        End Class
		
        ''' <summary>
        ''' All accessors of one entity share this single MyFields instance.
        ''' </summary>
        Private fields As New MyFields()

        ''' <summary>
        ''' Unlike the s_ accessors below, the typed getters do not check IsColumnNull first. A null
        ''' column therefore reads as whatever GetShort, GetString, GetInteger or GetDateTime return
        ''' for it.
        ''' </summary>
        Public Overridable Property Empresa_cla As Int16
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cla, ColumnNames.Empresa_cla))
            End Get
            Set(value As Int16)
                MyBase.SetShort(MyBase.GetField(fields.Empresa_cla, ColumnNames.Empresa_cla), value)
            End Set
        End Property

        Public Overridable Property Numero_cla As Int16
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.Numero_cla, ColumnNames.Numero_cla))
            End Get
            Set(value As Int16)
                MyBase.SetShort(MyBase.GetField(fields.Numero_cla, ColumnNames.Numero_cla), value)
            End Set
        End Property

        Public Overridable Property Conta_cla As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.Conta_cla, ColumnNames.Conta_cla))
            End Get
            Set(value As String)
                MyBase.SetString(MyBase.GetField(fields.Conta_cla, ColumnNames.Conta_cla), value)
            End Set
        End Property

        Public Overridable Property NumLocArqBancario_cla As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumLocArqBancario_cla, ColumnNames.NumLocArqBancario_cla))
            End Get
            Set(value As Int32)
                MyBase.SetInteger(MyBase.GetField(fields.NumLocArqBancario_cla, ColumnNames.NumLocArqBancario_cla), value)
            End Set
        End Property

        Public Overridable Property UsrCad_cla As String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cla, ColumnNames.UsrCad_cla))
            End Get
            Set(value As String)
                MyBase.SetString(MyBase.GetField(fields.UsrCad_cla, ColumnNames.UsrCad_cla), value)
            End Set
        End Property

        Public Overridable Property DataCad_cla As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cla, ColumnNames.DataCad_cla))
            End Get
            Set(value As DateTime)
                MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cla, ColumnNames.DataCad_cla), value)
            End Set
        End Property


#Region "String Property Accessors"

        ''' <summary>
        ''' A null column reads as String.Empty, and assigning String.Empty stores null. VB's = on
        ''' strings treats Nothing as equal to an empty string, so assigning Nothing also nulls the
        ''' column. Any other text, such as "7", goes through SetShortAsString and then the typed
        ''' Empresa_cla setter.
        ''' </summary>
        Public Overridable Property s_Empresa_cla As String
            Get
                If Me.IsColumnNull(ColumnNames.Empresa_cla) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cla, ColumnNames.Empresa_cla))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Empresa_cla)
                Else
                    Me.Empresa_cla = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_Numero_cla As String
            Get
                If Me.IsColumnNull(ColumnNames.Numero_cla) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.Numero_cla, ColumnNames.Numero_cla))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Numero_cla)
                Else
                    Me.Numero_cla = MyBase.SetShortAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Through this accessor an empty string always becomes null. To hand an empty string to
        ''' SetString, assign Conta_cla directly.
        ''' </summary>
        Public Overridable Property s_Conta_cla As String
            Get
                If Me.IsColumnNull(ColumnNames.Conta_cla) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_cla, ColumnNames.Conta_cla))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Conta_cla)
                Else
                    Me.Conta_cla = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_NumLocArqBancario_cla As String
            Get
                If Me.IsColumnNull(ColumnNames.NumLocArqBancario_cla) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLocArqBancario_cla, ColumnNames.NumLocArqBancario_cla))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.NumLocArqBancario_cla)
                Else
                    Me.NumLocArqBancario_cla = MyBase.SetIntegerAsString(value)
                End If
            End Set
        End Property

        Public Overridable Property s_UsrCad_cla As String
            Get
                If Me.IsColumnNull(ColumnNames.UsrCad_cla) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cla, ColumnNames.UsrCad_cla))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.UsrCad_cla)
                Else
                    Me.UsrCad_cla = MyBase.SetStringAsString(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text written here is parsed by the base SetDateTimeAsString, and text read here is
        ''' formatted by GetDateTimeAsString.
        ''' </summary>
        Public Overridable Property s_DataCad_cla As String
            Get
                If Me.IsColumnNull(ColumnNames.DataCad_cla) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cla, ColumnNames.DataCad_cla))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.DataCad_cla)
                Else
                    Me.DataCad_cla = MyBase.SetDateTimeAsString(value)
                End If
            End Set
        End Property


#End Region

#End Region	

#Region "Where Clause"
		''' <summary>
		''' Reading a column property here for the first time creates an Equal WhereParameter
		''' through TearOff and registers it on the entity's Query. Later reads return that same
		''' cached object without registering it again, so repeated reads refer to one condition.
		''' </summary>
		<ComVisible(False)>
		Public Class WhereClause

            Public Sub New(entity As BusinessEntity)
                Me._entity = entity
            End Sub

            ''' <summary>
            ''' Reading a TearOff property directly skips the cache. Each read creates and registers
            ''' another condition, so two reads of TearOff.Conta_cla add two Conta_cla equality
            ''' conditions.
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
		<ComVisible(False)>
			Public class TearOffWhereParameter

			
				Public Sub New(clause As WhereClause)
					Me._clause = clause
				End Sub
				
		
				Public ReadOnly Property Empresa_cla() As WhereParameter
					Get
						' The condition is registered under the entity's QuerySource, which ties
						' it to this table.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cla, Parameters.Empresa_cla, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Numero_cla() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_cla, Parameters.Numero_cla, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Conta_cla() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_cla, Parameters.Conta_cla, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumLocArqBancario_cla() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLocArqBancario_cla, Parameters.NumLocArqBancario_cla, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_cla() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cla, Parameters.UsrCad_cla, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_cla() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cla, Parameters.DataCad_cla, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class
#End Region	

			''' <summary>
			''' The _W field is filled on the first read only. From then on the already registered
			''' condition is returned and Query gets nothing new.
			''' </summary>
			Public ReadOnly Property Empresa_cla() As WhereParameter 
				Get
					If _Empresa_cla_W Is Nothing Then
						_Empresa_cla_W = TearOff.Empresa_cla
					End If
					Return _Empresa_cla_W
				End Get
			End Property

			Public ReadOnly Property Numero_cla() As WhereParameter 
				Get
					If _Numero_cla_W Is Nothing Then
						_Numero_cla_W = TearOff.Numero_cla
					End If
					Return _Numero_cla_W
				End Get
			End Property

			Public ReadOnly Property Conta_cla() As WhereParameter 
				Get
					If _Conta_cla_W Is Nothing Then
						_Conta_cla_W = TearOff.Conta_cla
					End If
					Return _Conta_cla_W
				End Get
			End Property

			Public ReadOnly Property NumLocArqBancario_cla() As WhereParameter 
				Get
					If _NumLocArqBancario_cla_W Is Nothing Then
						_NumLocArqBancario_cla_W = TearOff.NumLocArqBancario_cla
					End If
					Return _NumLocArqBancario_cla_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_cla() As WhereParameter 
				Get
					If _UsrCad_cla_W Is Nothing Then
						_UsrCad_cla_W = TearOff.UsrCad_cla
					End If
					Return _UsrCad_cla_W
				End Get
			End Property

			Public ReadOnly Property DataCad_cla() As WhereParameter 
				Get
					If _DataCad_cla_W Is Nothing Then
						_DataCad_cla_W = TearOff.DataCad_cla
					End If
					Return _DataCad_cla_W
				End Get
			End Property

			Private _Empresa_cla_W As WhereParameter = Nothing
			Private _Numero_cla_W As WhereParameter = Nothing
			Private _Conta_cla_W As WhereParameter = Nothing
			Private _NumLocArqBancario_cla_W As WhereParameter = Nothing
			Private _UsrCad_cla_W As WhereParameter = Nothing
			Private _DataCad_cla_W As WhereParameter = Nothing

			''' <summary>
			''' The six cached conditions and the Query's where parameters are cleared together.
			''' Clearing only one side would leave cached objects that Query no longer holds, or
			''' Query conditions that the properties here no longer return.
			''' </summary>
			Public Sub WhereClauseReset()

				_Empresa_cla_W = Nothing
				_Numero_cla_W = Nothing
				_Conta_cla_W = Nothing
				_NumLocArqBancario_cla_W = Nothing
				_UsrCad_cla_W = Nothing
				_DataCad_cla_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
		
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
		End Class

		''' <summary>
		''' One WhereClause per entity, created on first read. Its cached conditions last as long as
		''' the entity unless WhereClauseReset is called.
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
		''' Uses the same caching scheme as WhereClause, for aggregates. The first read of a column
		''' property creates an AggregateParameter and adds it to Query, and later reads return the
		''' cached one.
		''' </summary>
		<ComVisible(False)>
		Public Class AggregateClause

            Public Sub New(entity As BusinessEntity)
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


#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public class TearOffAggregateParameter

		
			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_cla() As AggregateParameter
				Get
					' Aggregate parameters are built from the column name and its Parameters entry
					' alone, with no operand, and are added to Query without the QuerySource name
					' that where conditions carry.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cla, Parameters.Empresa_cla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Numero_cla() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_cla, Parameters.Numero_cla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property Conta_cla() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_cla, Parameters.Conta_cla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property NumLocArqBancario_cla() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLocArqBancario_cla, Parameters.NumLocArqBancario_cla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property UsrCad_cla() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cla, Parameters.UsrCad_cla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property

			Public ReadOnly Property DataCad_cla() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cla, Parameters.DataCad_cla)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where				
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' Filled on the first read only, so repeated reads return the aggregate that was already
		''' added instead of adding duplicates.
		''' </summary>
		Public ReadOnly Property Empresa_cla() As AggregateParameter 
			Get
				If _Empresa_cla_W Is Nothing Then
					_Empresa_cla_W = TearOff.Empresa_cla
				End If
				Return _Empresa_cla_W
			End Get
		End Property

		Public ReadOnly Property Numero_cla() As AggregateParameter 
			Get
				If _Numero_cla_W Is Nothing Then
					_Numero_cla_W = TearOff.Numero_cla
				End If
				Return _Numero_cla_W
			End Get
		End Property

		Public ReadOnly Property Conta_cla() As AggregateParameter 
			Get
				If _Conta_cla_W Is Nothing Then
					_Conta_cla_W = TearOff.Conta_cla
				End If
				Return _Conta_cla_W
			End Get
		End Property

		Public ReadOnly Property NumLocArqBancario_cla() As AggregateParameter 
			Get
				If _NumLocArqBancario_cla_W Is Nothing Then
					_NumLocArqBancario_cla_W = TearOff.NumLocArqBancario_cla
				End If
				Return _NumLocArqBancario_cla_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cla() As AggregateParameter 
			Get
				If _UsrCad_cla_W Is Nothing Then
					_UsrCad_cla_W = TearOff.UsrCad_cla
				End If
				Return _UsrCad_cla_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cla() As AggregateParameter 
			Get
				If _DataCad_cla_W Is Nothing Then
					_DataCad_cla_W = TearOff.DataCad_cla
				End If
				Return _DataCad_cla_W
			End Get
		End Property

		Private _Empresa_cla_W As AggregateParameter = Nothing
		Private _Numero_cla_W As AggregateParameter = Nothing
		Private _Conta_cla_W As AggregateParameter = Nothing
		Private _NumLocArqBancario_cla_W As AggregateParameter = Nothing
		Private _UsrCad_cla_W As AggregateParameter = Nothing
		Private _DataCad_cla_W As AggregateParameter = Nothing

			''' <summary>
			''' Drops the cached parameters and flushes them from Query at the same time, so the
			''' next read of a column property registers a fresh AggregateParameter.
			''' </summary>
			Public Sub AggregateClauseReset()

				_Empresa_cla_W = Nothing
				_Numero_cla_W = Nothing
				_Conta_cla_W = Nothing
				_NumLocArqBancario_cla_W = Nothing
				_UsrCad_cla_W = Nothing
				_DataCad_cla_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

		''' <summary>
		''' One AggregateClause per entity, created on first read and kept until the entity goes
		''' away.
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
#End Region	

		''' <summary>
		''' Builds a positional INSERT from the parameters that CreateParameters appends. Each
		''' parameter name without its @ becomes a bracketed column, and each parameter gets one ?
		''' placeholder. With the six parameters the text is INSERT INTO [CCorrenteLocalArquivo]
		''' ([Empresa_cla],[Numero_cla],[Conta_cla],[NumLocArqBancario_cla],[UsrCad_cla],[DataCad_cla])
		''' VALUES (?,?,?,?,?,?).
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
            Dim strSQLCampos As StringBuilder = New StringBuilder()
            Dim strSQLValues As StringBuilder = New StringBuilder()


            cmd.CommandType = CommandTypeEnum.adCmdText
			Me.CreateParameters(cmd)

			For Each p As Parameter In cmd.Parameters				
				strSQLCampos.Append("[")
				strSQLCampos.Append(p.Name.Replace("@", ""))
				strSQLCampos.Append("],")
				strSQLValues.Append("?,")
			Next
		
			' ToString(0, Length - 1) drops the trailing comma that the loop leaves on both lists.
			' This needs at least one parameter, and CreateParameters always supplies six.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLCampos.ToString(0, strSQLCampos.Length - 1), strSQLValues.ToString(0, strSQLValues.Length - 1))
		
			Return cmd

		End Function
		
		''' <summary>
		''' Uses the same six parameters in the same order as the insert, and hands that collection
		''' to GetSQLUpdate to produce the UPDATE text.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			
			cmd.CommandType = CommandTypeEnum.adCmdText
            Me.CreateParameters(cmd)
			
			cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
			
			Return cmd
		
		End Function
		
		''' <summary>
		''' Only the four key parameters are appended. The text is the declaration block that
		''' CriaDeclaracaoParametros builds from them, followed by a DELETE with the
		''' GetWherePrimaryKey condition, which is the same shape LoadByPrimaryKey uses for its
		''' SELECT.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim strSQLWhere As StringBuilder = New StringBuilder()
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			
			cmd.CommandType = CommandTypeEnum.adCmdText
			cmd.Parameters.Append(Parameters.Empresa_cla)
			cmd.Parameters.Append(Parameters.Numero_cla)
			cmd.Parameters.Append(Parameters.Conta_cla)
			cmd.Parameters.Append(Parameters.NumLocArqBancario_cla)
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

            cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

			Return cmd
		
		End Function
		
		''' <summary>
		''' GetInsertCommand builds its column list from this same collection, so columns and ?
		''' placeholders stay paired in whatever order is used here. GetUpdateCommand passes the
		''' collection to GetSQLUpdate.
		''' </summary>
		Private Sub CreateParameters(cmd As UAUADODB.Command)
		
			cmd.Parameters.Append(Parameters.Empresa_cla)
			cmd.Parameters.Append(Parameters.Numero_cla)
			cmd.Parameters.Append(Parameters.Conta_cla)
			cmd.Parameters.Append(Parameters.NumLocArqBancario_cla)
			cmd.Parameters.Append(Parameters.UsrCad_cla)
			cmd.Parameters.Append(Parameters.DataCad_cla)
		
		End Sub
	
		''' <summary>
		''' Names the four key columns, the same four taken by LoadByPrimaryKey, GetDeleteCommand
		''' and both Delete overloads. UsrCad_cla and DataCad_cla are the two non-key columns.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			Return New String() {	"Conta_cla" , 	"Empresa_cla" , 	"Numero_cla" , 	"NumLocArqBancario_cla"	}
		End Function
		
		
		''' <summary>
		''' Moves the cursor to a zero-based row. With RowCount 5, Index 2 rewinds and calls
		''' MoveNext twice, landing on the third row, and Index 0 or any negative value rewinds to
		''' the first row. With RowCount 0 the first branch runs, and its loop from 0 to -2 does
		''' nothing, so only Rewind happens.
		''' </summary>
		Public Sub Item(Index As Integer)
		
			' An index at or beyond RowCount calls MoveNext RowCount - 1 times, which leaves
			' the cursor on the last row.
			If (Index >= Me.RowCount) Then
				Me.Rewind()
				Dim Counter As Integer
				For Counter = 0 To Me.RowCount-2
					Me.MoveNext()
				Next Counter
			Else If (Index <= 0) Then
				Me.Rewind()
			Else
				Me.Rewind()
				Dim Counter As Integer
				For Counter = 0 To Index -1
					Me.MoveNext()
				Next Counter
			End If
						
		End Sub

#Region "Joins"
		
		''' <summary>
		''' The proxy is created once and passed to Query.SetJoins at that moment. Joins added to it
		''' later are therefore made on the same object that Query was given.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If Me._joins Is Nothing Then
					Me._joins = New JoinsProxy()
		
					Me.Query.SetJoins(Me._joins)
				End If
					
				Return Me._joins
			End Get
		End Property
		
		Private _joins As JoinsProxy = Nothing
	
		<ComVisible(False)>
		Public Class JoinsProxy
			Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		
			''' <summary>
			''' Every read returns a new JoinClause around the stored JoinParameter, or Nothing for
			''' an alias not in the list. Each wrapper starts with empty _J caches, so conditions
			''' carry over between reads only because the TearOff properties look them up in
			''' JoinConditions first.
			''' </summary>
			Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
				Get
					If MyBase.Contains(JoinedAlias) Then
						Return New JoinClause(MyBase.Item(JoinedAlias))
					End If
					
					Return Nothing
				End Get
			End Property
	
	
		End Class	

		<ComVisible(False)> 
		Public Class JoinClause

		
			Public Sub New(JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub

	
            Public ReadOnly Property TearOff As TearOffJoinParameter
                Get
                    If _tearOff Is Nothing Then
                        _tearOff = New TearOffJoinParameter(Me._joinparameter)
                    End If
                    Return _tearOff
                End Get
            End Property
	
	
			Public Sub AddResultColumn(ColumnName As String)		
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
	
			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
	
			''' <summary>
			''' The JoinParameter's conditions and the six cached _J fields are cleared together, so
			''' the column properties cannot return a condition that is no longer in JoinConditions.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._Empresa_cla_J = Nothing
				Me._Numero_cla_J = Nothing
				Me._Conta_cla_J = Nothing
				Me._NumLocArqBancario_cla_J = Nothing
				Me._UsrCad_cla_J = Nothing
				Me._DataCad_cla_J = Nothing
			End Sub
			
			''' <summary>
			''' Finds or creates a condition keyed by column name. Without a FromJoinClause the key
			''' is the parameter name without @, for example Conta_cla, and with one whose alias is
			''' CCorrente the key is [CCorrente].[Conta_cla]. If the key already exists, the stored
			''' condition is returned and the Operand argument is ignored.
			''' </summary>
			Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim ColumnName As String
			
				If FromJoinClause Is Nothing Then
					ColumnName = ColumnParameter.Name.Replace("@", "")
				Else
					ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@", "") + "]"
				End If
			
				Dim Join As JoinCondition
		
				If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then

					Join = Me._joinparameter.JoinConditions(ColumnName)
					
				Else
					Join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					
					Me._joinparameter.AddJoinCondition(Join)
				End If
			
				Return Join				
			End Function


#Region "TearOff's"
		''' <summary>
		''' Each column property returns the condition stored under its bare column name, or creates
		''' an Equal one, adds it and returns it, so reading a property twice yields one condition.
		''' AddJoinCondition without a FromJoinClause builds the same bare-name key, so both paths
		''' share the entries for this table's columns.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

		
			Public Sub New(clause As JoinParameter)
				Me._clause = clause		
			End Sub
		
	
				Public ReadOnly Property Empresa_cla() As JoinCondition
					Get
					
						Dim where As JoinCondition
								
					        If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cla) Then 						
					            where = _clause.JoinConditions(ColumnNames.Empresa_cla)       					            
					        Else
					            where = New JoinCondition(ColumnNames.Empresa_cla, Parameters.Empresa_cla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CCorrenteLocalArquivo")
					            _clause.AddJoinCondition(where)
					        End If
	
						Return where
						
					End Get
				End Property

				Public ReadOnly Property Numero_cla() As JoinCondition
					Get
					
						Dim where As JoinCondition
								
					        If _clause.JoinConditions.ContainsKey(ColumnNames.Numero_cla) Then 						
					            where = _clause.JoinConditions(ColumnNames.Numero_cla)       					            
					        Else
					            where = New JoinCondition(ColumnNames.Numero_cla, Parameters.Numero_cla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CCorrenteLocalArquivo")
					            _clause.AddJoinCondition(where)
					        End If
	
						Return where
						
					End Get
				End Property

				Public ReadOnly Property Conta_cla() As JoinCondition
					Get
					
						Dim where As JoinCondition
								
					        If _clause.JoinConditions.ContainsKey(ColumnNames.Conta_cla) Then 						
					            where = _clause.JoinConditions(ColumnNames.Conta_cla)       					            
					        Else
					            where = New JoinCondition(ColumnNames.Conta_cla, Parameters.Conta_cla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CCorrenteLocalArquivo")
					            _clause.AddJoinCondition(where)
					        End If
	
						Return where
						
					End Get
				End Property

				Public ReadOnly Property NumLocArqBancario_cla() As JoinCondition
					Get
					
						Dim where As JoinCondition
								
					        If _clause.JoinConditions.ContainsKey(ColumnNames.NumLocArqBancario_cla) Then 						
					            where = _clause.JoinConditions(ColumnNames.NumLocArqBancario_cla)       					            
					        Else
					            where = New JoinCondition(ColumnNames.NumLocArqBancario_cla, Parameters.NumLocArqBancario_cla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CCorrenteLocalArquivo")
					            _clause.AddJoinCondition(where)
					        End If
	
						Return where
						
					End Get
				End Property

				Public ReadOnly Property UsrCad_cla() As JoinCondition
					Get
					
						Dim where As JoinCondition
								
					        If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cla) Then 						
					            where = _clause.JoinConditions(ColumnNames.UsrCad_cla)       					            
					        Else
					            where = New JoinCondition(ColumnNames.UsrCad_cla, Parameters.UsrCad_cla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CCorrenteLocalArquivo")
					            _clause.AddJoinCondition(where)
					        End If
	
						Return where
						
					End Get
				End Property

				Public ReadOnly Property DataCad_cla() As JoinCondition
					Get
					
						Dim where As JoinCondition
								
					        If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cla) Then 						
					            where = _clause.JoinConditions(ColumnNames.DataCad_cla)       					            
					        Else
					            where = New JoinCondition(ColumnNames.DataCad_cla, Parameters.DataCad_cla, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "CCorrenteLocalArquivo")
					            _clause.AddJoinCondition(where)
					        End If
	
						Return where
						
					End Get
				End Property


			Private _clause as JoinParameter
		End Class
#End Region	

		
		''' <summary>
		''' Cached per JoinClause instance. Because the Joins indexer returns a new wrapper each
		''' time, this cache only saves the dictionary lookup within one wrapper.
		''' </summary>
		Public ReadOnly Property Empresa_cla() As JoinCondition
			Get
				If _Empresa_cla_J Is Nothing Then
					_Empresa_cla_J = TearOff.Empresa_cla							
				End If
				
				Return _Empresa_cla_J				
			End Get
		End Property

		Public ReadOnly Property Numero_cla() As JoinCondition
			Get
				If _Numero_cla_J Is Nothing Then
					_Numero_cla_J = TearOff.Numero_cla							
				End If
				
				Return _Numero_cla_J				
			End Get
		End Property

		Public ReadOnly Property Conta_cla() As JoinCondition
			Get
				If _Conta_cla_J Is Nothing Then
					_Conta_cla_J = TearOff.Conta_cla							
				End If
				
				Return _Conta_cla_J				
			End Get
		End Property

		Public ReadOnly Property NumLocArqBancario_cla() As JoinCondition
			Get
				If _NumLocArqBancario_cla_J Is Nothing Then
					_NumLocArqBancario_cla_J = TearOff.NumLocArqBancario_cla							
				End If
				
				Return _NumLocArqBancario_cla_J				
			End Get
		End Property

		Public ReadOnly Property UsrCad_cla() As JoinCondition
			Get
				If _UsrCad_cla_J Is Nothing Then
					_UsrCad_cla_J = TearOff.UsrCad_cla							
				End If
				
				Return _UsrCad_cla_J				
			End Get
		End Property

		Public ReadOnly Property DataCad_cla() As JoinCondition
			Get
				If _DataCad_cla_J Is Nothing Then
					_DataCad_cla_J = TearOff.DataCad_cla							
				End If
				
				Return _DataCad_cla_J				
			End Get
		End Property


		Private _Empresa_cla_J As JoinCondition = Nothing
		Private _Numero_cla_J As JoinCondition = Nothing
		Private _Conta_cla_J As JoinCondition = Nothing
		Private _NumLocArqBancario_cla_J As JoinCondition = Nothing
		Private _UsrCad_cla_J As JoinCondition = Nothing
		Private _DataCad_cla_J As JoinCondition = Nothing

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter			
		Private _tearOff As TearOffJoinParameter
	End Class

#End Region	

	''' <summary>
	''' The not-null checks are the only validation done here. The Catch rethrows the same exception
	''' with Throw, which keeps its original stack trace.
	''' </summary>
	Private Sub ValidaDados(objCCorrenteLocalArquivoInfo As CCorrenteLocalArquivoInfo)	
		Try
			ValidaDadosNotNull(objCCorrenteLocalArquivoInfo)			
        Catch ex As Exception
			Throw
		End Try

	End Sub


	Private Sub ValidaDELETE(Conta_cla As String, Empresa_cla As Int16, Numero_cla As Int16, NumLocArqBancario_cla As Int32)
	End Sub

	''' <summary>
	''' Collects the name of every missing required field into one comma-separated list and throws
	''' once, not at the first gap. If DataCad_cla is a DateTime, = Nothing compares it with the
	''' type's default value, so an unset date counts as missing. For example, Conta_cla Nothing
	''' plus an unset date gives "Conta_cla,DataCad_cla,", with the trailing comma. Empresa_cla,
	''' Numero_cla and NumLocArqBancario_cla are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(objCCorrenteLocalArquivoInfo As CCorrenteLocalArquivoInfo)

		Dim strErro As String = ""
		
		Try

		If objCCorrenteLocalArquivoInfo.Conta_cla Is Nothing  Then strErro += "Conta_cla,"
		If objCCorrenteLocalArquivoInfo.UsrCad_cla Is Nothing  Then strErro += "UsrCad_cla,"
		If objCCorrenteLocalArquivoInfo.DataCad_cla = Nothing  Then strErro += "DataCad_cla,"		
		If strErro <> "" Then
			Throw New ExceptionValoresInvalidos("", strErro)			
		End If		
        Catch ex As Exception
			Throw
		End Try
	
	End Sub
			
	''' <summary>
	''' Adds or overwrites a row in the loaded recordset. When rows are loaded, FindByPrimaryKey
	''' positions on the row with the Info's key, and a new row is added only if that leaves the
	''' recordset at EOF. Otherwise the found row is overwritten. With no rows loaded, a new row is
	''' always added.
	''' </summary>
	Public Overloads Sub AddNew(objCCorrenteLocalArquivoInfo As CCorrenteLocalArquivoInfo)

		Try

		ValidaDados(objCCorrenteLocalArquivoInfo)

		If Me.RowCount <> 0 Then
			Me.FindByPrimaryKey(objCCorrenteLocalArquivoInfo)	

			If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
				Me.AddNew()
			End If
		Else
			Me.AddNew()
		End If

			' The key columns are written as well. On a found row they receive the values they
			' already matched, and on a new row they set its key.
			Empresa_cla = objCCorrenteLocalArquivoInfo.Empresa_cla
			Numero_cla = objCCorrenteLocalArquivoInfo.Numero_cla
			Conta_cla = objCCorrenteLocalArquivoInfo.Conta_cla
			NumLocArqBancario_cla = objCCorrenteLocalArquivoInfo.NumLocArqBancario_cla

			UsrCad_cla = objCCorrenteLocalArquivoInfo.UsrCad_cla
			DataCad_cla = objCCorrenteLocalArquivoInfo.DataCad_cla

		Catch ex As Exception
			Throw
		End Try
	
	End Sub
			
	''' <summary>
	''' ValidaDados runs first, so an Info missing Conta_cla, UsrCad_cla or a DataCad_cla value
	''' never reaches the base Insert. Unlike AddNew, this method does not change the loaded
	''' recordset itself.
	''' </summary>
	Public Sub Insert(objCCorrenteLocalArquivoInfo As CCorrenteLocalArquivoInfo)
		Try
		ValidaDados(objCCorrenteLocalArquivoInfo)

		MyBase.Insert(objCCorrenteLocalArquivoInfo)

		Catch ex As Exception
			Throw
		End Try	
	End Sub

	Public Sub Alter(objCCorrenteLocalArquivoInfo As CCorrenteLocalArquivoInfo)
		Try
		' The same required-field check as Insert runs before the base Alter is called.
		ValidaDados(objCCorrenteLocalArquivoInfo)

		MyBase.Alter(objCCorrenteLocalArquivoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info that holds only the four key values and passes it to the Info overload.
	''' ValidaDados is not called on the delete path, so UsrCad_cla and DataCad_cla can stay at
	''' their defaults.
	''' </summary>
	Public Sub Delete(Conta_cla As String, Empresa_cla As Int16, Numero_cla As Int16, NumLocArqBancario_cla As Int32)		
		
		Try

		ValidaDELETE(Conta_cla, Empresa_cla, Numero_cla, NumLocArqBancario_cla)
		
		Dim objCCorrenteLocalArquivoInfo as new CCorrenteLocalArquivoInfo()			
	
		objCCorrenteLocalArquivoInfo.Empresa_cla = Empresa_cla
		objCCorrenteLocalArquivoInfo.Numero_cla = Numero_cla
		objCCorrenteLocalArquivoInfo.Conta_cla = Conta_cla
		objCCorrenteLocalArquivoInfo.NumLocArqBancario_cla = NumLocArqBancario_cla

		Me.Delete(objCCorrenteLocalArquivoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub
				
	Public Sub Delete(objCCorrenteLocalArquivoInfo As CCorrenteLocalArquivoInfo)

		Dim objCCorrenteLocalArquivo as new CCorrenteLocalArquivo()			

		
		Try

		ValidaDELETE(objCCorrenteLocalArquivoInfo.Conta_cla, objCCorrenteLocalArquivoInfo.Empresa_cla , objCCorrenteLocalArquivoInfo.Numero_cla , objCCorrenteLocalArquivoInfo.NumLocArqBancario_cla)

		MyBase.Delete(objCCorrenteLocalArquivoInfo)

		' After the base delete, the removal is mirrored in the loaded recordset, but only when
		' rows are loaded. Position and filter are saved before FindByPrimaryKey because the
		' search moves the cursor, and they are restored afterwards whether or not a matching row
		' was found.
		If Me.RowCount <> 0 Then 
			Me.ArmazenarPosicaoEFiltro()			

			' The search uses a separate Info that holds copies of the four key values only.
			Dim objCCorrenteLocalArquivoInfoPK As New CCorrenteLocalArquivoInfo()

				objCCorrenteLocalArquivoInfoPK.Empresa_cla = objCCorrenteLocalArquivoInfo.Empresa_cla
				objCCorrenteLocalArquivoInfoPK.Numero_cla = objCCorrenteLocalArquivoInfo.Numero_cla
				objCCorrenteLocalArquivoInfoPK.Conta_cla = objCCorrenteLocalArquivoInfo.Conta_cla
				objCCorrenteLocalArquivoInfoPK.NumLocArqBancario_cla = objCCorrenteLocalArquivoInfo.NumLocArqBancario_cla

			Me.FindByPrimaryKey(objCCorrenteLocalArquivoInfoPK)	

			' When the key matches no loaded row, the recordset is left as it was. When it
			' matches, only the found row is deleted, and AcceptChanges is called with the same
			' adAffectCurrent scope.
			If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
				CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If
			Me.RestaurarPosicaoFiltro()

		End If
		Catch ex As Exception
			Throw
		End Try	

	End Sub

	Public Function GetInfoData() As CCorrenteLocalArquivoInfo
	
		Dim objCCorrenteLocalArquivoInfo as new CCorrenteLocalArquivoInfo()

		' The fields are copied unless the recordset is at EOF or at BOF, which is how ADO reports
		' that there is no current row. Then a blank Info with default values is returned.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then			
			objCCorrenteLocalArquivoInfo.Empresa_cla = Empresa_cla
			objCCorrenteLocalArquivoInfo.Numero_cla = Numero_cla
			objCCorrenteLocalArquivoInfo.Conta_cla = Conta_cla
			objCCorrenteLocalArquivoInfo.NumLocArqBancario_cla = NumLocArqBancario_cla
			objCCorrenteLocalArquivoInfo.UsrCad_cla = UsrCad_cla
			objCCorrenteLocalArquivoInfo.DataCad_cla = DataCad_cla
		End If
		
		Return objCCorrenteLocalArquivoInfo	
	End Function

End Class
