' Maps the AprovacaoDocTexto table onto an entity that works one row at a time. Typed accessors
' and string-form accessors read and write the current row of a loaded recordset. Nested builder
' classes register where, aggregate and join conditions with the base query. Loading goes through
' LoadAll or LoadByPrimaryKey, which both hand SQL to the base LoadFromSql. The overridden insert,
' update and delete builders all take their parameters from the shared Parameters factory, so
' column names, types and order stay aligned. The methods that take an info object validate it
' first, then position on a matching loaded row or add one; the five-column key of two byte and
' three integer columns identifies a row throughout.
Imports UAUADODB
Imports System
Imports System.Data
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Microsoft.VisualBasic
Imports System.ComponentModel

Public MustInherit Class _AprovacaoDocTexto
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column, owned by this instance. Each typed accessor passes its slot
	''' together with the column name to GetField to reach the value in the current row.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New() 
		' QuerySource serves as the table name in every SQL string built here, and as the source
		' under which where conditions are registered.
		Me.QuerySource = "AprovacaoDocTexto"
	End Sub

	#Region "Load"

	''' <summary>
	''' Selects every column of every row, with no filter and no parameters. The parameter list is
	''' Nothing because the statement has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim paramList As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' All five key values must be given. Each one is added to the parameter list, so the statement
	''' can only match a single key combination.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal IntExtCons_adt As Byte, ByVal IntExtEstrut_adt As Byte, ByVal NumCons_adt As Integer, ByVal NumEcg_adt As Integer, ByVal NumEtc_adt As Integer) As Boolean
		Dim paramList As New ListDictionary()
		Dim wherePk As String = ""

		paramList.Add(Parameters.NumEtc_adt, NumEtc_adt)
		paramList.Add(Parameters.NumCons_adt, NumCons_adt)
		paramList.Add(Parameters.NumEcg_adt, NumEcg_adt)
		paramList.Add(Parameters.IntExtCons_adt, IntExtCons_adt)
		paramList.Add(Parameters.IntExtEstrut_adt, IntExtEstrut_adt)

		' The declaration text built from the parameter list is placed in front of the SELECT, so
		' the parameter names used by the key condition are defined before the query runs.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' wherePk is still empty at this point, so this line ends with WHERE. The actual key
		' condition comes from the base and is appended on the return line.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
		wherePk = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & wherePk, paramList, CommandTypeEnum.adCmdText)
	End Function

	#End Region

	#Region "Helper Classes"

		#Region "ColumnNames"

		''' <summary>
		''' Compile-time constants with the column names. The accessors, where builders and join
		''' builders all use them, so renaming a column here changes every generated reference to
		''' it.
		''' </summary>
		<ComVisible(False)>Public Class ColumnNames
		
			Public Const NumEtc_adt As String = "NumEtc_adt"
			Public Const NumCons_adt As String = "NumCons_adt"
			Public Const NumEcg_adt As String = "NumEcg_adt"
			Public Const IntExtCons_adt As String = "IntExtCons_adt"
			Public Const IntExtEstrut_adt As String = "IntExtEstrut_adt"
			Public Const Aprovado_adt As String = "Aprovado_adt"
			Public Const DataAlt_adt As String = "DataAlt_adt"
			Public Const UsrAlt_adt As String = "UsrAlt_adt"

		End Class

		''' <summary>
		''' Exposes the same column names as instance properties, so COM clients, which cannot read
		''' the constants, can still get them.
		''' </summary>
		<ComClass()> Public Class AprovacaoDocTextoColumnNames

			Public ReadOnly Property NumEtc_adt() As String
				Get
					Return "NumEtc_adt"
				End Get
			End Property

			Public ReadOnly Property NumCons_adt() As String
				Get
					Return "NumCons_adt"
				End Get
			End Property

			Public ReadOnly Property NumEcg_adt() As String
				Get
					Return "NumEcg_adt"
				End Get
			End Property

			Public ReadOnly Property IntExtCons_adt() As String
				Get
					Return "IntExtCons_adt"
				End Get
			End Property

			Public ReadOnly Property IntExtEstrut_adt() As String
				Get
					Return "IntExtEstrut_adt"
				End Get
			End Property

			Public ReadOnly Property Aprovado_adt() As String
				Get
					Return "Aprovado_adt"
				End Get
			End Property

			Public ReadOnly Property DataAlt_adt() As String
				Get
					Return "DataAlt_adt"
				End Get
			End Property

			Public ReadOnly Property UsrAlt_adt() As String
				Get
					Return "UsrAlt_adt"
				End Get
			End Property

		End Class

		''' <summary>
		''' The Static local belongs to this entity instance. The first call creates the names
		''' object and later calls return that same object.
		''' </summary>
		Public Function ColumnNamesCOM() As AprovacaoDocTextoColumnNames
			Static columnNamesInstance As AprovacaoDocTextoColumnNames
			If columnNamesInstance Is Nothing Then
				columnNamesInstance = New AprovacaoDocTextoColumnNames()
			End If
			Return columnNamesInstance
		End Function

		''' <summary>
		''' Holds the Field handles for the eight columns. It is private, so only the accessors of
		''' this class reach it.
		''' </summary>
		Private Class MyFields
		
			Public Property NumEtc_adt As UAUADODB.Field
			Public Property NumCons_adt As UAUADODB.Field
			Public Property NumEcg_adt As UAUADODB.Field
			Public Property IntExtCons_adt As UAUADODB.Field
			Public Property IntExtEstrut_adt As UAUADODB.Field
			Public Property Aprovado_adt As UAUADODB.Field
			Public Property DataAlt_adt As UAUADODB.Field
			Public Property UsrAlt_adt As UAUADODB.Field
		End Class
		#End Region	

		#Region "Properties"
			''' <summary>
			''' Factory for the ADODB parameters, one per column. Each read calls
			''' CriaADODBAParameter again, so every command gets parameters built for it. A size of
			''' 0 is passed for the fixed-size types, and 8 for the VarChar user column.
			''' </summary>
			<ComVisible(False)>Public Class Parameters 
			
				Public Shared ReadOnly Property NumEtc_adt As UAUADODB.Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@NumEtc_adt", System.Data.SqlDbType.Int, 0)
					End Get
				End Property
				
				Public Shared ReadOnly Property NumCons_adt As UAUADODB.Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@NumCons_adt", System.Data.SqlDbType.Int, 0)
					End Get
				End Property
				
				Public Shared ReadOnly Property NumEcg_adt As UAUADODB.Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@NumEcg_adt", System.Data.SqlDbType.Int, 0)
					End Get
				End Property
				
				Public Shared ReadOnly Property IntExtCons_adt As UAUADODB.Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@IntExtCons_adt", System.Data.SqlDbType.TinyInt, 0)
					End Get
				End Property
				
				Public Shared ReadOnly Property IntExtEstrut_adt As UAUADODB.Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_adt", System.Data.SqlDbType.TinyInt, 0)
					End Get
				End Property
				
				Public Shared ReadOnly Property Aprovado_adt As UAUADODB.Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@Aprovado_adt", System.Data.SqlDbType.Bit, 0)
					End Get
				End Property
				
				Public Shared ReadOnly Property DataAlt_adt As UAUADODB.Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_adt", System.Data.SqlDbType.DateTime, 0)
					End Get
				End Property
				
				Public Shared ReadOnly Property UsrAlt_adt As UAUADODB.Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_adt", System.Data.SqlDbType.VarChar, 8)
					End Get
				End Property
				
			End Class
		#End Region	

		#Region "AddNew"

		''' <summary>
		''' Adds an empty row through the base with no validation. The info-object overload further
		''' down is the one that checks and fills fields.
		''' </summary>
		Public Overloads Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		#End Region	

		#Region "Let Properties Values"

		''' <summary>
		''' Typed accessors read and write the current row through GetField. They work only when the
		''' recordset is positioned on a row.
		''' </summary>
		Public Overridable Property NumEtc_adt As System.Int32
			Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumEtc_adt, ColumnNames.NumEtc_adt))
            End Get
			Set(ByVal Value As System.Int32)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumEtc_adt, ColumnNames.NumEtc_adt), Value)
			End Set
		End Property
		
		Public Overridable Property NumCons_adt As System.Int32
			Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCons_adt, ColumnNames.NumCons_adt))
            End Get
			Set(ByVal Value As System.Int32)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumCons_adt, ColumnNames.NumCons_adt), Value)
			End Set
		End Property
		
		Public Overridable Property NumEcg_adt As System.Int32
			Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumEcg_adt, ColumnNames.NumEcg_adt))
            End Get
			Set(ByVal Value As System.Int32)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumEcg_adt, ColumnNames.NumEcg_adt), Value)
			End Set
		End Property
		
		Public Overridable Property IntExtCons_adt As System.Byte
			Get
                Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExtCons_adt, ColumnNames.IntExtCons_adt))
            End Get
			Set(ByVal Value As System.Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.IntExtCons_adt, ColumnNames.IntExtCons_adt), Value)
			End Set
		End Property
		
		Public Overridable Property IntExtEstrut_adt As System.Byte
			Get
                Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExtEstrut_adt, ColumnNames.IntExtEstrut_adt))
            End Get
			Set(ByVal Value As System.Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.IntExtEstrut_adt, ColumnNames.IntExtEstrut_adt), Value)
			End Set
		End Property
		
		Public Overridable Property Aprovado_adt As System.Boolean
			Get
                Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Aprovado_adt, ColumnNames.Aprovado_adt))
            End Get
			Set(ByVal Value As System.Boolean)
				MyBase.SetBoolean(MyBase.GetField(Me.fields.Aprovado_adt, ColumnNames.Aprovado_adt), Value)
			End Set
		End Property
		
		Public Overridable Property DataAlt_adt As System.DateTime
			Get
                Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_adt, ColumnNames.DataAlt_adt))
            End Get
			Set(ByVal Value As System.DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_adt, ColumnNames.DataAlt_adt), Value)
			End Set
		End Property
		
		Public Overridable Property UsrAlt_adt As System.String
			Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_adt, ColumnNames.UsrAlt_adt))
            End Get
			Set(ByVal Value As System.String)
				MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_adt, ColumnNames.UsrAlt_adt), Value)
			End Set
		End Property
		
		#End Region	

		#Region "Let Properties Values As String"

		''' <summary>
		''' The s_ accessors map a database null to String.Empty and back. Reading a null column
		''' returns an empty string. Assigning an empty string sets the column to null; any other
		''' text is converted by the matching SetXAsString helper and then stored through the typed
		''' property.
		''' </summary>
		Public Overridable Property s_NumEtc_adt As System.String
			Get
                If MyBase.IsColumnNull(ColumnNames.NumEtc_adt) Then
                    Return String.Empty
                Else  
                    Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumEtc_adt, ColumnNames.NumEtc_adt))
                End If
            End Get
			Set(ByVal Value As System.String)
				' An empty string never reaches the conversion helper. It always becomes a null
				' column, for example s_NumEtc_adt = "" clears NumEtc_adt instead of storing 0.
				If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.NumEtc_adt)
                Else
                    Me.NumEtc_adt = MyBase.SetIntegerAsString(Value)
                End If 
				
			End Set
		End Property
		
		Public Overridable Property s_NumCons_adt As System.String
			Get
                If MyBase.IsColumnNull(ColumnNames.NumCons_adt) Then
                    Return String.Empty
                Else  
                    Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCons_adt, ColumnNames.NumCons_adt))
                End If
            End Get
			Set(ByVal Value As System.String)
				If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.NumCons_adt)
                Else
                    Me.NumCons_adt = MyBase.SetIntegerAsString(Value)
                End If 
				
			End Set
		End Property
		
		Public Overridable Property s_NumEcg_adt As System.String
			Get
                If MyBase.IsColumnNull(ColumnNames.NumEcg_adt) Then
                    Return String.Empty
                Else  
                    Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumEcg_adt, ColumnNames.NumEcg_adt))
                End If
            End Get
			Set(ByVal Value As System.String)
				If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.NumEcg_adt)
                Else
                    Me.NumEcg_adt = MyBase.SetIntegerAsString(Value)
                End If 
				
			End Set
		End Property
		
		Public Overridable Property s_IntExtCons_adt As System.String
			Get
                If MyBase.IsColumnNull(ColumnNames.IntExtCons_adt) Then
                    Return String.Empty
                Else  
                    Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExtCons_adt, ColumnNames.IntExtCons_adt))
                End If
            End Get
			Set(ByVal Value As System.String)
				If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.IntExtCons_adt)
                Else
                    Me.IntExtCons_adt = MyBase.SetByteAsString(Value)
                End If 
				
			End Set
		End Property
		
		Public Overridable Property s_IntExtEstrut_adt As System.String
			Get
                If MyBase.IsColumnNull(ColumnNames.IntExtEstrut_adt) Then
                    Return String.Empty
                Else  
                    Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExtEstrut_adt, ColumnNames.IntExtEstrut_adt))
                End If
            End Get
			Set(ByVal Value As System.String)
				If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.IntExtEstrut_adt)
                Else
                    Me.IntExtEstrut_adt = MyBase.SetByteAsString(Value)
                End If 
				
			End Set
		End Property
		
		Public Overridable Property s_Aprovado_adt As System.String
			Get
                If MyBase.IsColumnNull(ColumnNames.Aprovado_adt) Then
                    Return String.Empty
                Else  
                    Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Aprovado_adt, ColumnNames.Aprovado_adt))
                End If
            End Get
			Set(ByVal Value As System.String)
				If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.Aprovado_adt)
                Else
                    Me.Aprovado_adt = MyBase.SetBooleanAsString(Value)
                End If 
				
			End Set
		End Property
		
		Public Overridable Property s_DataAlt_adt As System.String
			Get
                If MyBase.IsColumnNull(ColumnNames.DataAlt_adt) Then
                    Return String.Empty
                Else  
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_adt, ColumnNames.DataAlt_adt))
                End If
            End Get
			Set(ByVal Value As System.String)
				If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.DataAlt_adt)
                Else
                    Me.DataAlt_adt = MyBase.SetDateTimeAsString(Value)
                End If 
				
			End Set
		End Property
		
		Public Overridable Property s_UsrAlt_adt As System.String
			Get
                If MyBase.IsColumnNull(ColumnNames.UsrAlt_adt) Then
                    Return String.Empty
                Else  
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_adt, ColumnNames.UsrAlt_adt))
                End If
            End Get
			Set(ByVal Value As System.String)
				If String.Empty = Value Then
                    MyBase.SetColumnNull(ColumnNames.UsrAlt_adt)
                Else
                    Me.UsrAlt_adt = MyBase.SetStringAsString(Value)
                End If 
				
			End Set
		End Property
		
		#End Region	

		#Region "Where Clause"
		''' <summary>
		''' Builds equality filters for later queries. Each column property returns a WhereParameter
		''' that is already registered with the entity's query, and the caller sets its value.
		''' </summary>
		<ComVisible(False)> Public Class WhereClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			''' <summary>
			''' Created on first use and kept afterwards. It creates a new WhereParameter on every
			''' read, unlike the cached column properties of the enclosing class.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "TearOff's"
			''' <summary>
			''' Each property here makes a new WhereParameter with the Equal operand and adds it to
			''' the query under QuerySource at once. Reading a property twice therefore registers
			''' two conditions on the same column.
			''' </summary>
			<ComVisible(False)> Public class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
			
		
				Public ReadOnly Property NumEtc_adt() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEtc_adt, Parameters.NumEtc_adt, WhereParameter.Operand.Equal)
						' The condition is registered before the value is set, so the caller must
						' fill in the returned parameter's value before the query runs.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCons_adt() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCons_adt, Parameters.NumCons_adt, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumEcg_adt() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEcg_adt, Parameters.NumEcg_adt, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property IntExtCons_adt() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtCons_adt, Parameters.IntExtCons_adt, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property IntExtEstrut_adt() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtEstrut_adt, Parameters.IntExtEstrut_adt, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Aprovado_adt() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovado_adt, Parameters.Aprovado_adt, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAlt_adt() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_adt, Parameters.DataAlt_adt, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAlt_adt() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_adt, Parameters.UsrAlt_adt, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Private _clause as WhereClause
			End Class
			#End Region	

			''' <summary>
			''' The first read registers a condition through TearOff and caches it. Later reads
			''' return the same parameter, so repeated access such as Where.NumEtc_adt.Value = ...
			''' does not add duplicate conditions. To put two conditions on one column, use TearOff
			''' directly.
			''' </summary>
			Public ReadOnly Property NumEtc_adt() As WhereParameter 
				Get
					If _NumEtc_adt_W Is Nothing Then
						_NumEtc_adt_W = TearOff.NumEtc_adt
					End If
					Return _NumEtc_adt_W
				End Get
			End Property

			Public ReadOnly Property NumCons_adt() As WhereParameter 
				Get
					If _NumCons_adt_W Is Nothing Then
						_NumCons_adt_W = TearOff.NumCons_adt
					End If
					Return _NumCons_adt_W
				End Get
			End Property

			Public ReadOnly Property NumEcg_adt() As WhereParameter 
				Get
					If _NumEcg_adt_W Is Nothing Then
						_NumEcg_adt_W = TearOff.NumEcg_adt
					End If
					Return _NumEcg_adt_W
				End Get
			End Property

			Public ReadOnly Property IntExtCons_adt() As WhereParameter 
				Get
					If _IntExtCons_adt_W Is Nothing Then
						_IntExtCons_adt_W = TearOff.IntExtCons_adt
					End If
					Return _IntExtCons_adt_W
				End Get
			End Property

			Public ReadOnly Property IntExtEstrut_adt() As WhereParameter 
				Get
					If _IntExtEstrut_adt_W Is Nothing Then
						_IntExtEstrut_adt_W = TearOff.IntExtEstrut_adt
					End If
					Return _IntExtEstrut_adt_W
				End Get
			End Property

			Public ReadOnly Property Aprovado_adt() As WhereParameter 
				Get
					If _Aprovado_adt_W Is Nothing Then
						_Aprovado_adt_W = TearOff.Aprovado_adt
					End If
					Return _Aprovado_adt_W
				End Get
			End Property

			Public ReadOnly Property DataAlt_adt() As WhereParameter 
				Get
					If _DataAlt_adt_W Is Nothing Then
						_DataAlt_adt_W = TearOff.DataAlt_adt
					End If
					Return _DataAlt_adt_W
				End Get
			End Property

			Public ReadOnly Property UsrAlt_adt() As WhereParameter 
				Get
					If _UsrAlt_adt_W Is Nothing Then
						_UsrAlt_adt_W = TearOff.UsrAlt_adt
					End If
					Return _UsrAlt_adt_W
				End Get
			End Property

			Private _NumEtc_adt_W As WhereParameter = Nothing
			Private _NumCons_adt_W As WhereParameter = Nothing
			Private _NumEcg_adt_W As WhereParameter = Nothing
			Private _IntExtCons_adt_W As WhereParameter = Nothing
			Private _IntExtEstrut_adt_W As WhereParameter = Nothing
			Private _Aprovado_adt_W As WhereParameter = Nothing
			Private _DataAlt_adt_W As WhereParameter = Nothing
			Private _UsrAlt_adt_W As WhereParameter = Nothing

			''' <summary>
			''' Clears the cached parameters and flushes the query's where list together. If only
			''' the query were flushed, the caches would keep returning parameters that are no
			''' longer part of the query.
			''' </summary>
			Public Sub WhereClauseReset()

				_NumEtc_adt_W = Nothing
				_NumCons_adt_W = Nothing
				_NumEcg_adt_W = Nothing
				_IntExtCons_adt_W = Nothing
				_IntExtEstrut_adt_W = Nothing
				_Aprovado_adt_W = Nothing
				_DataAlt_adt_W = Nothing
				_UsrAlt_adt_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
		
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
		End Class

		''' <summary>
		''' One WhereClause per entity, created on first access and bound to this entity's query.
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
		''' Works like WhereClause, but registers AggregateParameter objects through
		''' AddAggregateParameter instead of where conditions.
		''' </summary>
		<ComVisible(False)> Public Class AggregateClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "AggregateParameter TearOff's"
				''' <summary>
				''' Every read creates a new aggregate parameter and registers it. The cached
				''' properties of AggregateClause guard against registering the same column twice.
				''' </summary>
				<ComVisible(False)> Public class TearOffAggregateParameter

					Public Sub New(ByVal clause As AggregateClause)
						Me._clause = clause
					End Sub
				
		
					Public ReadOnly Property NumEtc_adt() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEtc_adt, Parameters.NumEtc_adt)
							' These parameters are added to the query's aggregate list, not the
							' where list, so AggregateClauseReset must be used to remove them.
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumCons_adt() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCons_adt, Parameters.NumCons_adt)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NumEcg_adt() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEcg_adt, Parameters.NumEcg_adt)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property IntExtCons_adt() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtCons_adt, Parameters.IntExtCons_adt)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property IntExtEstrut_adt() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtEstrut_adt, Parameters.IntExtEstrut_adt)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property Aprovado_adt() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Aprovado_adt, Parameters.Aprovado_adt)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataAlt_adt() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_adt, Parameters.DataAlt_adt)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property UsrAlt_adt() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_adt, Parameters.UsrAlt_adt)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property


					Private _clause as AggregateClause
				End Class
			#End Region	

			''' <summary>
			''' Caches the first aggregate parameter per column, just like the where clause caches
			''' its parameters.
			''' </summary>
			Public ReadOnly Property NumEtc_adt() As AggregateParameter 
				Get
					If _NumEtc_adt_W Is Nothing Then
						_NumEtc_adt_W = TearOff.NumEtc_adt
					End If
					Return _NumEtc_adt_W
				End Get
			End Property

			Public ReadOnly Property NumCons_adt() As AggregateParameter 
				Get
					If _NumCons_adt_W Is Nothing Then
						_NumCons_adt_W = TearOff.NumCons_adt
					End If
					Return _NumCons_adt_W
				End Get
			End Property

			Public ReadOnly Property NumEcg_adt() As AggregateParameter 
				Get
					If _NumEcg_adt_W Is Nothing Then
						_NumEcg_adt_W = TearOff.NumEcg_adt
					End If
					Return _NumEcg_adt_W
				End Get
			End Property

			Public ReadOnly Property IntExtCons_adt() As AggregateParameter 
				Get
					If _IntExtCons_adt_W Is Nothing Then
						_IntExtCons_adt_W = TearOff.IntExtCons_adt
					End If
					Return _IntExtCons_adt_W
				End Get
			End Property

			Public ReadOnly Property IntExtEstrut_adt() As AggregateParameter 
				Get
					If _IntExtEstrut_adt_W Is Nothing Then
						_IntExtEstrut_adt_W = TearOff.IntExtEstrut_adt
					End If
					Return _IntExtEstrut_adt_W
				End Get
			End Property

			Public ReadOnly Property Aprovado_adt() As AggregateParameter 
				Get
					If _Aprovado_adt_W Is Nothing Then
						_Aprovado_adt_W = TearOff.Aprovado_adt
					End If
					Return _Aprovado_adt_W
				End Get
			End Property

			Public ReadOnly Property DataAlt_adt() As AggregateParameter 
				Get
					If _DataAlt_adt_W Is Nothing Then
						_DataAlt_adt_W = TearOff.DataAlt_adt
					End If
					Return _DataAlt_adt_W
				End Get
			End Property

			Public ReadOnly Property UsrAlt_adt() As AggregateParameter 
				Get
					If _UsrAlt_adt_W Is Nothing Then
						_UsrAlt_adt_W = TearOff.UsrAlt_adt
					End If
					Return _UsrAlt_adt_W
				End Get
			End Property

			Private _NumEtc_adt_W As AggregateParameter = Nothing
			Private _NumCons_adt_W As AggregateParameter = Nothing
			Private _NumEcg_adt_W As AggregateParameter = Nothing
			Private _IntExtCons_adt_W As AggregateParameter = Nothing
			Private _IntExtEstrut_adt_W As AggregateParameter = Nothing
			Private _Aprovado_adt_W As AggregateParameter = Nothing
			Private _DataAlt_adt_W As AggregateParameter = Nothing
			Private _UsrAlt_adt_W As AggregateParameter = Nothing


			''' <summary>
			''' Clears the caches and flushes the query's aggregate list. Both steps are needed for
			''' the same reason as in WhereClauseReset.
			''' </summary>
			Public Sub AggregateClauseReset()

				_NumEtc_adt_W = Nothing
				_NumCons_adt_W = Nothing
				_NumEcg_adt_W = Nothing
				_IntExtCons_adt_W = Nothing
				_IntExtEstrut_adt_W = Nothing
				_Aprovado_adt_W = Nothing
				_DataAlt_adt_W = Nothing
				_UsrAlt_adt_W = Nothing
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

		''' <summary>
		''' Lists all eight columns and a matching list of positional ? placeholders, so the
		''' placeholders bind to the parameters in the order CreateParameters appends them. The key
		''' columns are included, so the caller supplies the full key values.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			Dim columns As StringBuilder = New StringBuilder()
			Dim values As StringBuilder = New StringBuilder()

			cmd.CommandType = CommandTypeEnum.adCmdText

			Me.CreateParameters(cmd)

			For Each param As UAUADODB.Parameter In cmd.Parameters

				columns.Append("[")
				' The column name comes from the parameter name with the @ removed. For example,
				' @UsrAlt_adt becomes [UsrAlt_adt], so parameter names must equal the column
				' names.
				columns.Append(param.Name.Replace("@", ""))
				columns.Append("],")	
				values.Append("?,")
			Next

			' ToString(0, Length - 1) removes the trailing comma from each list. With eight
			' parameters this gives eight bracketed columns and "?,?,?,?,?,?,?,?" without the
			' final comma.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, (columns.Length - 1)), values.ToString(0, (values.Length - 1)))

			Return cmd
		End Function

		''' <summary>
		''' Uses the same eight parameters as the insert. The base GetSQLUpdate turns the parameter
		''' collection into the UPDATE text.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText
			Me.CreateParameters(cmd)
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
			
			Return cmd
		End Function

		''' <summary>
		''' Only the five key parameters are appended, because a delete needs nothing but the key to
		''' find its row.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim sqlBuilder As StringBuilder = New StringBuilder()
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText

			cmd.Parameters.Append(Parameters.NumEtc_adt)
			cmd.Parameters.Append(Parameters.NumCons_adt)
			cmd.Parameters.Append(Parameters.NumEcg_adt)
			cmd.Parameters.Append(Parameters.IntExtCons_adt)
			cmd.Parameters.Append(Parameters.IntExtEstrut_adt)
			
			' The parameter declaration is written first and the DELETE statement is appended
			' after it, the same pattern LoadByPrimaryKey uses for its SELECT.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
			
			Return cmd
		End Function

		''' <summary>
		''' Defines the column order shared by the insert and update commands. Adding a column means
		''' adding its parameter here, in Parameters, and in ColumnNames.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

			cmd.Parameters.Append(Parameters.NumEtc_adt)
			cmd.Parameters.Append(Parameters.NumCons_adt)
			cmd.Parameters.Append(Parameters.NumEcg_adt)
			cmd.Parameters.Append(Parameters.IntExtCons_adt)
			cmd.Parameters.Append(Parameters.IntExtEstrut_adt)
			cmd.Parameters.Append(Parameters.Aprovado_adt)
			cmd.Parameters.Append(Parameters.DataAlt_adt)
			cmd.Parameters.Append(Parameters.UsrAlt_adt)

		End Sub

        ''' <summary>
        ''' The five key column names. They are the same columns that LoadByPrimaryKey and
        ''' GetDeleteCommand bind as parameters.
        ''' </summary>
        Protected Overrides Function GetPrimaryKeyFields() As String()
            Return New String() {"IntExtCons_adt", "IntExtEstrut_adt", "NumCons_adt", "NumEcg_adt", "NumEtc_adt"}
        End Function

        ''' <summary>
        ''' Moves the cursor to the row at a zero-based index by rewinding and stepping forward.
        ''' Every call starts again from the first row.
        ''' </summary>
        Public Sub Item(ByVal Index As Integer)

			' An index at or beyond RowCount moves to the last row instead of raising an error.
			If (Index >= MyBase.RowCount) Then
                MyBase.Rewind()
                ' Loops RowCount - 1 times to reach the last row. For example, with RowCount 5 and
                ' Index 7 it makes four MoveNext calls and stops on the fifth row. With RowCount 0
                ' the loop does not run.
                For cnt As Integer = 0 To MyBase.RowCount - 2
                    MyBase.MoveNext()
                Next
                Return
			End If

			' Zero or a negative index leaves the cursor on the first row after the rewind.
			If (Index <= 0) Then

                MyBase.Rewind()
                Return
				
			End If

            MyBase.Rewind()
            ' Makes Index MoveNext calls. For example, Index 2 makes two moves and ends on the
            ' third row.
            For cnt As Integer = 0 To (Index - 1)
                MyBase.MoveNext()
            Next
			
		End Sub

	#End Region

	#Region "IEnumerable Pattern Implementation"
	''' <summary>
	''' Runs the not-null checks. Any ExceptionValoresInvalidos reaches the caller unchanged through
	''' the rethrow.
	''' </summary>
	Private Sub ValidaDados(ByVal objAprovacaoDocTextoInfo As AprovacaoDocTextoInfo)
		
		Try

   			ValidaDadosNotNull(objAprovacaoDocTextoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Both Delete overloads call this with the five key values, so a delete by keys passes through
	''' it twice. The body performs no checks.
	''' </summary>
	Private Sub ValidaDELETE(ByVal IntExtCons_adt As Byte, ByVal IntExtEstrut_adt As Byte, ByVal NumCons_adt As Int32, ByVal NumEcg_adt As Int32, ByVal NumEtc_adt As Int32)		
		'-------------Relacionamentos------------------
		'Nao possui Relacionamentos
		'----------------------------------------------
	End Sub
	
	''' <summary>
	''' Builds one comma-separated list of the required fields that fail, so a single exception
	''' reports every problem field at once.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAprovacaoDocTextoInfo As AprovacaoDocTextoInfo)
		Dim CampoValorInvalido As String = ""

		Try
			With objAprovacaoDocTextoInfo
				
				' A DataAlt_adt equal to the converted midnight literal is treated as not filled
				' in.
				If (.DataAlt_adt = CDate("#12:00:00 AM#")) Then
					CampoValorInvalido += "DataAlt_adt,"
				End If
				
				' Only Nothing fails this check. Any string object, whatever its contents, passes.
				If (.UsrAlt_adt Is Nothing) Then
					CampoValorInvalido += "UsrAlt_adt,"
				End If
				
			End With

			' The list keeps its trailing comma. For example, if both fields fail the exception
			' receives "DataAlt_adt,UsrAlt_adt,".
			If Not (CampoValorInvalido = "") Then
				Throw New ExceptionValoresInvalidos("", CampoValorInvalido)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info, then either reuses a loaded row with the same key or appends a new one,
	''' and copies all eight values into that row. If a matching row is already loaded it is
	''' overwritten instead of duplicated.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAprovacaoDocTextoInfo As AprovacaoDocTextoInfo)
		
		Try			
			ValidaDados(objAprovacaoDocTextoInfo)
			
			'realizar o controle da inserção somente da info da tabela pai.
			Dim recordsCount As Integer = MyBase.RowCount
			
			If Not (recordsCount = 0) Then	
							
				' FindByPrimaryKey positions the recordset on the row whose key matches the info.
				' EOF afterwards means no such row exists, so a new row is added.
				MyBase.FindByPrimaryKey(objAprovacaoDocTextoInfo)
	
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If

			Else
				' With nothing loaded there is nothing to search, so a new row is always added.
				MyBase.AddNew()
			End If
			
			' The values are assigned to whichever row is current now: the found row or the new
			' one. Nothing is written to the database here.
			Me.NumEtc_adt = objAprovacaoDocTextoInfo.NumEtc_adt
			Me.NumCons_adt = objAprovacaoDocTextoInfo.NumCons_adt
			Me.NumEcg_adt = objAprovacaoDocTextoInfo.NumEcg_adt
			Me.IntExtCons_adt = objAprovacaoDocTextoInfo.IntExtCons_adt
			Me.IntExtEstrut_adt = objAprovacaoDocTextoInfo.IntExtEstrut_adt
			Me.Aprovado_adt = objAprovacaoDocTextoInfo.Aprovado_adt
			Me.DataAlt_adt = objAprovacaoDocTextoInfo.DataAlt_adt
			Me.UsrAlt_adt = objAprovacaoDocTextoInfo.UsrAlt_adt
			
        Catch ex As Exception
			Throw        
        End Try
        
    End Sub

	''' <summary>
	''' Validates before calling the base insert. If validation fails, nothing reaches the database.
	''' </summary>
	Public Overloads Sub Insert(ByVal objAprovacaoDocTextoInfo As AprovacaoDocTextoInfo)		
		Try			
    		ValidaDados(objAprovacaoDocTextoInfo)
    		MyBase.Insert(objAprovacaoDocTextoInfo)

		Catch ex As Exception  
			Throw        
        End Try
    End Sub
 
    ''' <summary>
    ''' Runs the same validation as Insert before the base update.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objAprovacaoDocTextoInfo As AprovacaoDocTextoInfo)		
		Try        
			ValidaDados(objAprovacaoDocTextoInfo)
			MyBase.Alter(objAprovacaoDocTextoInfo)
 
		Catch ex As Exception
			Throw        
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the five key values and passes it to the info-object
    ''' overload. The non-key fields keep their defaults, which the delete does not need.
    ''' </summary>
    Public Overloads Sub Delete(ByVal IntExtCons_adt As Byte, ByVal IntExtEstrut_adt As Byte, ByVal NumCons_adt As Int32, ByVal NumEcg_adt As Int32, ByVal NumEtc_adt As Int32)
     
        Try

        	ValidaDELETE(IntExtCons_adt, IntExtEstrut_adt, NumCons_adt, NumEcg_adt, NumEtc_adt)
        	
        	Dim objAprovacaoDocTextoInfo As New AprovacaoDocTextoInfo
			objAprovacaoDocTextoInfo.NumEtc_adt = NumEtc_adt
			objAprovacaoDocTextoInfo.NumCons_adt = NumCons_adt
			objAprovacaoDocTextoInfo.NumEcg_adt = NumEcg_adt
			objAprovacaoDocTextoInfo.IntExtCons_adt = IntExtCons_adt
			objAprovacaoDocTextoInfo.IntExtEstrut_adt = IntExtEstrut_adt
		
			Delete(objAprovacaoDocTextoInfo)
			
        Catch ex As Exception
			Throw        
        End Try
    End Sub
    
    ''' <summary>
    ''' Deletes through the base, then, if rows are loaded, removes the matching row from the
    ''' in-memory recordset so that it stays in step with the database.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objAprovacaoDocTextoInfo As AprovacaoDocTextoInfo)
    	Dim ClsAprovacaoDocTexto As New AprovacaoDocTexto
    	
        Try
        	ValidaDELETE(objAprovacaoDocTextoInfo.IntExtCons_adt, objAprovacaoDocTextoInfo.IntExtEstrut_adt, objAprovacaoDocTextoInfo.NumCons_adt, objAprovacaoDocTextoInfo.NumEcg_adt, objAprovacaoDocTextoInfo.NumEtc_adt)

			' The database delete runs first. If it throws, the local recordset is left unchanged.
			MyBase.Delete(objAprovacaoDocTextoInfo)
      	
			Dim recordsCount As Integer = MyBase.RowCount
			If ((recordsCount) <> 0) Then
	
				' Saves the cursor position and filter before searching, because FindByPrimaryKey
				' moves the cursor. RestaurarPosicaoFiltro puts them back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()				
				
				' Copies only the key columns into a fresh info object for the search.
				Dim objInfo As New AprovacaoDocTextoInfo
				objInfo.NumEtc_adt = objAprovacaoDocTextoInfo.NumEtc_adt
				objInfo.NumCons_adt = objAprovacaoDocTextoInfo.NumCons_adt
				objInfo.NumEcg_adt = objAprovacaoDocTextoInfo.NumEcg_adt
				objInfo.IntExtCons_adt = objAprovacaoDocTextoInfo.IntExtCons_adt
				objInfo.IntExtEstrut_adt = objAprovacaoDocTextoInfo.IntExtEstrut_adt
	
				MyBase.FindByPrimaryKey(objInfo)
	
				If Not (Me.DefaultView.EOF) Then
					' Removes only the current row and then accepts the change, so that row is not
					' treated as a pending delete on a later save.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()
			End If

        Catch ex As Exception
			Throw        
        End Try
    End Sub

	Public Function GetInfoData() As AprovacaoDocTextoInfo 
        
        Dim objAprovacaoDocTextoInfo = New AprovacaoDocTextoInfo
        
        ' EOF or BOF is true when the recordset has no current row. In that case the returned info
        ' keeps default values, and the result is never Nothing.
        If Not ((Me.DefaultView.EOF OrElse Me.DefaultView.BOF)) Then  
        
			' Each value is read through the typed properties, so it comes from the row the cursor
			' is on when the method is called.
			objAprovacaoDocTextoInfo.NumEtc_adt = Me.NumEtc_adt
			objAprovacaoDocTextoInfo.NumCons_adt = Me.NumCons_adt
			objAprovacaoDocTextoInfo.NumEcg_adt = Me.NumEcg_adt
			objAprovacaoDocTextoInfo.IntExtCons_adt = Me.IntExtCons_adt
			objAprovacaoDocTextoInfo.IntExtEstrut_adt = Me.IntExtEstrut_adt
			objAprovacaoDocTextoInfo.Aprovado_adt = Me.Aprovado_adt
			objAprovacaoDocTextoInfo.DataAlt_adt = Me.DataAlt_adt
			objAprovacaoDocTextoInfo.UsrAlt_adt = Me.UsrAlt_adt
			
        End If

        Return objAprovacaoDocTextoInfo
    End Function       

	#End Region	

	#Region "Relationship"

	''' <summary>
	''' Created on first use of Joins and handed to the query once, so all join definitions for this
	''' entity share one list.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	
	Public ReadOnly Property Joins() As JoinsProxy
		Get

			If Me._joins Is Nothing Then
				Me._joins = new JoinsProxy()
				' The proxy is registered with the query only when it is first created. Later
				' reads return the same object, so it is never registered twice.
				MyBase.Query.SetJoins(Me._joins)
			End If

			Return Me._joins
		End Get
	End Property

	<ComVisible(false)>Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause wrapper on every read, or Nothing when the alias is unknown.
		''' Callers should check for Nothing before using the result.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	#Region "JoinClause"
	
	''' <summary>
	''' Wraps one JoinParameter and exposes its result columns and join conditions. The per-column
	''' caches belong to this wrapper only, but TearOffJoinParameter looks up existing conditions by
	''' column name, so a second wrapper for the same alias reuses them.
	''' </summary>
	<ComVisible(False)>Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears current JoinedTable JoinConditions
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clears the shared condition list and this wrapper's caches together. Otherwise the
            ' cached properties would keep returning conditions that were removed from the list.
            _joinparameter.JoinConditions.Clear()
            _NumEtc_adt_J = Nothing
            _NumCons_adt_J = Nothing
            _NumEcg_adt_J = Nothing
            _IntExtCons_adt_J = Nothing
            _IntExtEstrut_adt_J = Nothing
            _Aprovado_adt_J = Nothing
            _DataAlt_adt_J = Nothing
            _UsrAlt_adt_J = Nothing
        End Sub

        ''' <summary>
        ''' Add a JoinCondition for the current joinedTable
        ''' </summary>
        ''' <param name="FromJoinClause">JoinClause of the table the column comes from</param>
        ''' <param name="ColumnParameter">ColumnParameter for the recently JoinedTable</param>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim joinCondition As JoinCondition
            Dim FromFieldName As String
            ' With no source clause the bare column name is used. With one, the name is qualified
            ' by the source alias. For example, parameter @NumCons_adt and alias A give
            ' [A].[NumCons_adt].
            If (FromJoinClause Is Nothing) Then
                FromFieldName = ColumnParameter.Name.Replace("@", "")
            Else
                FromFieldName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Conditions are keyed by the source field name, so a second call with the same source
            ' and column returns the existing condition. Its operand stays as it was created,
            ' whatever Operand is passed in the later call.
            If (_joinparameter.JoinConditions.ContainsKey(FromFieldName)) Then
                joinCondition = _joinparameter.JoinConditions.Item(FromFieldName)
            Else
                joinCondition = New JoinCondition(FromFieldName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joinCondition)
            End If

            Return joinCondition

        End Function
	
		''' <summary>
		''' The first read fetches the condition through TearOff and keeps it. Later reads on this
		''' wrapper return the same condition.
		''' </summary>
		Public ReadOnly Property NumEtc_adt() As JoinCondition 
			Get
				If Me._NumEtc_adt_J Is Nothing Then
					_NumEtc_adt_J = TearOff.NumEtc_adt
				End If
				Return Me._NumEtc_adt_J
			End Get
		End Property

		Public ReadOnly Property NumCons_adt() As JoinCondition 
			Get
				If Me._NumCons_adt_J Is Nothing Then
					_NumCons_adt_J = TearOff.NumCons_adt
				End If
				Return Me._NumCons_adt_J
			End Get
		End Property

		Public ReadOnly Property NumEcg_adt() As JoinCondition 
			Get
				If Me._NumEcg_adt_J Is Nothing Then
					_NumEcg_adt_J = TearOff.NumEcg_adt
				End If
				Return Me._NumEcg_adt_J
			End Get
		End Property

		Public ReadOnly Property IntExtCons_adt() As JoinCondition 
			Get
				If Me._IntExtCons_adt_J Is Nothing Then
					_IntExtCons_adt_J = TearOff.IntExtCons_adt
				End If
				Return Me._IntExtCons_adt_J
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_adt() As JoinCondition 
			Get
				If Me._IntExtEstrut_adt_J Is Nothing Then
					_IntExtEstrut_adt_J = TearOff.IntExtEstrut_adt
				End If
				Return Me._IntExtEstrut_adt_J
			End Get
		End Property

		Public ReadOnly Property Aprovado_adt() As JoinCondition 
			Get
				If Me._Aprovado_adt_J Is Nothing Then
					_Aprovado_adt_J = TearOff.Aprovado_adt
				End If
				Return Me._Aprovado_adt_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_adt() As JoinCondition 
			Get
				If Me._DataAlt_adt_J Is Nothing Then
					_DataAlt_adt_J = TearOff.DataAlt_adt
				End If
				Return Me._DataAlt_adt_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_adt() As JoinCondition 
			Get
				If Me._UsrAlt_adt_J Is Nothing Then
					_UsrAlt_adt_J = TearOff.UsrAlt_adt
				End If
				Return Me._UsrAlt_adt_J
			End Get
		End Property

		Private _NumEtc_adt_J As JoinCondition = Nothing
		Private _NumCons_adt_J As JoinCondition = Nothing
		Private _NumEcg_adt_J As JoinCondition = Nothing
		Private _IntExtCons_adt_J As JoinCondition = Nothing
		Private _IntExtEstrut_adt_J As JoinCondition = Nothing
		Private _Aprovado_adt_J As JoinCondition = Nothing
		Private _DataAlt_adt_J As JoinCondition = Nothing
		Private _UsrAlt_adt_J As JoinCondition = Nothing

	
		''' <summary>
		''' Looks up or creates a join condition keyed by the bare column name. New conditions use
		''' the Equal operand and name AprovacaoDocTexto as their table.
		''' </summary>
		<ComVisible(False)> Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumEtc_adt() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Reuses an existing condition for the column, so reading the property several
                    ' times adds only one condition to the join.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumEtc_adt) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumEtc_adt)
                    Else
                        where = New JoinCondition(ColumnNames.NumEtc_adt, Parameters.NumEtc_adt, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoDocTexto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCons_adt() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCons_adt) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumCons_adt)
                    Else
                        where = New JoinCondition(ColumnNames.NumCons_adt, Parameters.NumCons_adt, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoDocTexto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEcg_adt() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumEcg_adt) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumEcg_adt)
                    Else
                        where = New JoinCondition(ColumnNames.NumEcg_adt, Parameters.NumEcg_adt, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoDocTexto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtCons_adt() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtCons_adt) Then
                        where = _clause.JoinConditions.Item(ColumnNames.IntExtCons_adt)
                    Else
                        where = New JoinCondition(ColumnNames.IntExtCons_adt, Parameters.IntExtCons_adt, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoDocTexto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtEstrut_adt() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtEstrut_adt) Then
                        where = _clause.JoinConditions.Item(ColumnNames.IntExtEstrut_adt)
                    Else
                        where = New JoinCondition(ColumnNames.IntExtEstrut_adt, Parameters.IntExtEstrut_adt, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoDocTexto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Aprovado_adt() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Aprovado_adt) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Aprovado_adt)
                    Else
                        where = New JoinCondition(ColumnNames.Aprovado_adt, Parameters.Aprovado_adt, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoDocTexto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_adt() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_adt) Then
                        where = _clause.JoinConditions.Item(ColumnNames.DataAlt_adt)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_adt, Parameters.DataAlt_adt, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoDocTexto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_adt() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_adt) Then
                        where = _clause.JoinConditions.Item(ColumnNames.UsrAlt_adt)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_adt, Parameters.UsrAlt_adt, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoDocTexto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Created once per JoinClause and bound to the same JoinParameter that the clause wraps.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
		
		
		Private _joinparameter As JoinParameter
	End Class
	#End Region
	
	#End Region

End Class
