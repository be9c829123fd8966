' Maps the CapRhAlocacao table onto the base SqlClientEntity, whose QuerySource, Query,
' current-row cursor and field accessors carry all state. Typed properties read and write columns
' of the current row, and the s_ variants turn a null column into an empty string and back. The
' Where, Aggregate and Joins builders register their conditions into the shared base Query, which
' is used when a query is later run. The insert, update and delete commands are all built from one
' shared parameter list in which Num_CapRhAloc is both key and identity. The info-based AddNew,
' Insert, Alter and Delete methods first validate the info object, then hand it to the base
' entity.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports Microsoft.VisualBasic
Imports System.Text

	
''' <summary>
''' Abstract base for the CapRhAlocacao entity; the constructor sets QuerySource, and every SQL text
''' and where registration below reads the table name from that property.
''' </summary>
Public MustInherit Class _CapRhAlocacao
	Inherits SqlClientEntity
		
	''' <summary>
	''' QuerySource must be set here, before any load, builder or command method runs, since all of
	''' them concatenate it into SQL or pass it to the base Query.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "CapRhAlocacao"
	End Sub
	
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	
	''' <summary>
	''' Loads every row of the table with no parameters; the result is whatever LoadFromSql reports
	''' for the text command.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function
	
	''' <summary>
	''' Loads the single row whose Num_CapRhAloc matches, using the declaration text from
	''' CriaDeclaracaoParametros followed by the base primary-key WHERE clause.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_CapRhAloc As Int32) As Boolean
	
		Dim parameters As ListDictionary = New ListDictionary()
		
		Dim w As String = ""
		parameters.Add(_CapRhAlocacao.Parameters.Num_CapRhAloc, Num_CapRhAloc)
		
		
		Dim DP As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		
		' At this point w is still empty, so sql ends with "WHERE " and the key condition is only
		' supplied by the concatenation on the Return line.
		Dim sql As String = DP + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + w
		' The primary-key clause comes from the base class, which works from GetPrimaryKeyFields,
		' so the parameter added above must be the one that clause refers to.
		w = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql + w, parameters, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Returns a per-instance COM-visible column-name object: VB Static locals in an instance
	''' method live per object, so the first call creates it and later calls on the same entity
	''' reuse it.
	''' </summary>
	Public Function ColumnNamesCOM() As CapRhAlocacaoColumnNames
		Static colNames As CapRhAlocacaoColumnNames
		If colNames Is Nothing Then
			colNames = New CapRhAlocacaoColumnNames()
		End If
		Return colNames
	End Function

	#Region "Parameters"
	''' <summary>
	''' Parameter factories, one per column, each named "@" plus the column name; GetInsertCommand
	''' strips the "@" to get the column name back, so the names must stay in step with ColumnNames.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters 
		
		''' <summary>
		''' Every property here calls CriaADODBAParameter on each access rather than caching, so
		''' each command built below appends its own parameter objects.
		''' </summary>
		Public Shared ReadOnly Property Anexo_CapRhAloc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexo_CapRhAloc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Num_CapRhAloc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_CapRhAloc", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Empresa_CapRhAloc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_CapRhAloc", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_CapRhAloc() As UAUADODB.Parameter
			Get
				' Obra_CapRhAloc is declared with size 5 and UsrCad_CapRhAloc with size 8; values
				' passed through these parameters are bound with those sizes.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_CapRhAloc", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property NumCapRh_CapRhAloc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRh_CapRhAloc", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Qtde_CapRhAloc() As UAUADODB.Parameter
			Get
				' Qtde_CapRhAloc is the only parameter built from an ADODB DataTypeEnum instead of
				' SqlDbType, and it passes two trailing numbers instead of one.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_CapRhAloc", UAUADODB.DataTypeEnum.adDouble, 4, 2)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_CapRhAloc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_CapRhAloc", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_CapRhAloc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_CapRhAloc", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataFolha_CapRhAloc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_CapRhAloc", SqlDbType.DateTime, 0)
			End Get
		End Property
	End Class
	#End Region	
	
	#Region "ColumnNames"
	''' <summary>
	''' COM-visible wrapper that exposes the ColumnNames constants as instance properties, because
	''' COM clients cannot read shared constants.
	''' </summary>
	<ComClass()> _
	Public Class CapRhAlocacaoColumnNames
		
		Public ReadOnly Property Anexo_CapRhAloc() As String
			Get
				Return ColumnNames.Anexo_CapRhAloc
			End Get
		End Property
		Public ReadOnly Property Num_CapRhAloc() As String
			Get
				Return ColumnNames.Num_CapRhAloc
			End Get
		End Property
		Public ReadOnly Property Empresa_CapRhAloc() As String
			Get
				Return ColumnNames.Empresa_CapRhAloc
			End Get
		End Property
		Public ReadOnly Property Obra_CapRhAloc() As String
			Get
				Return ColumnNames.Obra_CapRhAloc
			End Get
		End Property
		Public ReadOnly Property NumCapRh_CapRhAloc() As String
			Get
				Return ColumnNames.NumCapRh_CapRhAloc
			End Get
		End Property
		Public ReadOnly Property Qtde_CapRhAloc() As String
			Get
				Return ColumnNames.Qtde_CapRhAloc
			End Get
		End Property
		Public ReadOnly Property DataCad_CapRhAloc() As String
			Get
				Return ColumnNames.DataCad_CapRhAloc
			End Get
		End Property
		Public ReadOnly Property UsrCad_CapRhAloc() As String
			Get
				Return ColumnNames.UsrCad_CapRhAloc
			End Get
		End Property
		Public ReadOnly Property DataFolha_CapRhAloc() As String
			Get
				Return ColumnNames.DataFolha_CapRhAloc
			End Get
		End Property
		
	End Class
		
	''' <summary>
	''' Column names as constants; the typed properties, null checks, where, aggregate and join
	''' builders all key on these, so renaming a column means changing the value here.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const Anexo_CapRhAloc As String = "Anexo_CapRhAloc"
		Public Const Num_CapRhAloc As String = "Num_CapRhAloc"
		Public Const Empresa_CapRhAloc As String = "Empresa_CapRhAloc"
		Public Const Obra_CapRhAloc As String = "Obra_CapRhAloc"
		Public Const NumCapRh_CapRhAloc As String = "NumCapRh_CapRhAloc"
		Public Const Qtde_CapRhAloc As String = "Qtde_CapRhAloc"
		Public Const DataCad_CapRhAloc As String = "DataCad_CapRhAloc"
		Public Const UsrCad_CapRhAloc As String = "UsrCad_CapRhAloc"
		Public Const DataFolha_CapRhAloc As String = "DataFolha_CapRhAloc"
	End Class
	#End Region	
	
	#Region "Properties" 
		''' <summary>
		''' Typed properties read or write the named column of the current row; each passes the
		''' per-column Field slot in fields together with the column name to GetField.
		''' </summary>
		Public Overridable Property Anexo_CapRhAloc As Byte
			Get
				' No null check is made here; a caller that must tell null from a value uses
				' s_Anexo_CapRhAloc or IsColumnNull instead.
				Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexo_CapRhAloc, ColumnNames.Anexo_CapRhAloc))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.Anexo_CapRhAloc, ColumnNames.Anexo_CapRhAloc), Value)
			End Set
		End Property
		
		Public Overridable Property Num_CapRhAloc As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_CapRhAloc, ColumnNames.Num_CapRhAloc))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(Me.fields.Num_CapRhAloc, ColumnNames.Num_CapRhAloc), Value)
			End Set
		End Property
		
		Public Overridable Property Empresa_CapRhAloc As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_CapRhAloc, ColumnNames.Empresa_CapRhAloc))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_CapRhAloc, ColumnNames.Empresa_CapRhAloc), Value)
			End Set
		End Property
		
		Public Overridable Property Obra_CapRhAloc As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_CapRhAloc, ColumnNames.Obra_CapRhAloc))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Obra_CapRhAloc, ColumnNames.Obra_CapRhAloc), Value)
			End Set
		End Property
		
		Public Overridable Property NumCapRh_CapRhAloc As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRh_CapRhAloc, ColumnNames.NumCapRh_CapRhAloc))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRh_CapRhAloc, ColumnNames.NumCapRh_CapRhAloc), Value)
			End Set
		End Property
		
		Public Overridable Property Qtde_CapRhAloc As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_CapRhAloc, ColumnNames.Qtde_CapRhAloc))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_CapRhAloc, ColumnNames.Qtde_CapRhAloc), Value)
			End Set
		End Property
		
		Public Overridable Property DataCad_CapRhAloc As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_CapRhAloc, ColumnNames.DataCad_CapRhAloc))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_CapRhAloc, ColumnNames.DataCad_CapRhAloc), Value)
			End Set		
		End Property
		
		Public Overridable Property UsrCad_CapRhAloc As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_CapRhAloc, ColumnNames.UsrCad_CapRhAloc))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_CapRhAloc, ColumnNames.UsrCad_CapRhAloc), Value)
			End Set
		End Property
		
		Public Overridable Property DataFolha_CapRhAloc As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFolha_CapRhAloc, ColumnNames.DataFolha_CapRhAloc))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFolha_CapRhAloc, ColumnNames.DataFolha_CapRhAloc), Value)
			End Set		
		End Property
		
	#End Region	
	
	#Region "String Properties" 

		''' <summary>
		''' String form of each column: a null column reads as String.Empty, and assigning
		''' String.Empty writes null, so "" and null are interchangeable through these properties.
		''' </summary>
		Public Overridable Property s_Anexo_CapRhAloc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Anexo_CapRhAloc) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexo_CapRhAloc, ColumnNames.Anexo_CapRhAloc))
				End If
			End Get
			Set(ByVal Value As String)
				' Only the exact empty string clears the column; any other text, including spaces,
				' goes through SetByteAsString and then the typed setter, so it must convert to a
				' Byte.
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Anexo_CapRhAloc)
				Else
					Me.Anexo_CapRhAloc = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Num_CapRhAloc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Num_CapRhAloc) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_CapRhAloc, ColumnNames.Num_CapRhAloc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Num_CapRhAloc)
				Else
					' For the key column the same rule applies: "" sets Num_CapRhAloc to null,
					' while for example "17" is converted with SetIntegerAsString and stored as
					' 17.
					Me.Num_CapRhAloc = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Empresa_CapRhAloc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Empresa_CapRhAloc) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_CapRhAloc, ColumnNames.Empresa_CapRhAloc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Empresa_CapRhAloc)
				Else
					Me.Empresa_CapRhAloc = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Obra_CapRhAloc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Obra_CapRhAloc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_CapRhAloc, ColumnNames.Obra_CapRhAloc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Obra_CapRhAloc)
				Else
					' For string columns the text still passes through SetStringAsString before
					' the typed setter, so only "" becomes null and every other string is stored
					' as text.
					Me.Obra_CapRhAloc = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumCapRh_CapRhAloc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumCapRh_CapRhAloc) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRh_CapRhAloc, ColumnNames.NumCapRh_CapRhAloc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumCapRh_CapRhAloc)
				Else
					Me.NumCapRh_CapRhAloc = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Qtde_CapRhAloc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Qtde_CapRhAloc) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_CapRhAloc, ColumnNames.Qtde_CapRhAloc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Qtde_CapRhAloc)
				Else
					Me.Qtde_CapRhAloc = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataCad_CapRhAloc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataCad_CapRhAloc) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_CapRhAloc, ColumnNames.DataCad_CapRhAloc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.DataCad_CapRhAloc)
				Else
					Me.DataCad_CapRhAloc = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_CapRhAloc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.UsrCad_CapRhAloc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_CapRhAloc, ColumnNames.UsrCad_CapRhAloc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.UsrCad_CapRhAloc)
				Else
					Me.UsrCad_CapRhAloc = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataFolha_CapRhAloc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataFolha_CapRhAloc) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFolha_CapRhAloc, ColumnNames.DataFolha_CapRhAloc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.DataFolha_CapRhAloc)
				Else
					Me.DataFolha_CapRhAloc = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

	#End Region	

	#Region "Where Clause"

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first access and then kept for the life of the entity, so every caller shares one
    ''' WhereClause and its cached parameters.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property


    ''' <summary>
    ''' Builds equality conditions on this table's columns and registers them into the entity's
    ''' Query under QuerySource.
    ''' </summary>
    <ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Created once per WhereClause; the TearOff properties are the uncached path used by the
		''' cached column properties below.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Every access to a property here creates a new WhereParameter and adds it to the query,
		''' so reading the same column twice adds two conditions on it.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Anexo_CapRhAloc() As WhereParameter
				Get
					' The operand starts as Equal; the returned WhereParameter is the object the
					' query holds, so changing its value or operand afterwards changes that
					' condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexo_CapRhAloc, Parameters.Anexo_CapRhAloc, WhereParameter.Operand.Equal)
					' Registration is tied to QuerySource, so the condition applies to this
					' entity's table even when joins add other tables.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_CapRhAloc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_CapRhAloc, Parameters.Num_CapRhAloc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_CapRhAloc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_CapRhAloc, Parameters.Empresa_CapRhAloc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_CapRhAloc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_CapRhAloc, Parameters.Obra_CapRhAloc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRh_CapRhAloc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRh_CapRhAloc, Parameters.NumCapRh_CapRhAloc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_CapRhAloc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_CapRhAloc, Parameters.Qtde_CapRhAloc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_CapRhAloc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_CapRhAloc, Parameters.DataCad_CapRhAloc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_CapRhAloc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_CapRhAloc, Parameters.UsrCad_CapRhAloc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolha_CapRhAloc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_CapRhAloc, Parameters.DataFolha_CapRhAloc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached path: the first read registers one condition through TearOff and stores it, and
		''' later reads return that same object, so repeated access does not add duplicates until
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Anexo_CapRhAloc() As WhereParameter 
			Get
				If Me._Anexo_CapRhAloc_W Is Nothing Then
					Me._Anexo_CapRhAloc_W = TearOff.Anexo_CapRhAloc
				End If
				Return Me._Anexo_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property Num_CapRhAloc() As WhereParameter 
			Get
				If Me._Num_CapRhAloc_W Is Nothing Then
					Me._Num_CapRhAloc_W = TearOff.Num_CapRhAloc
				End If
				Return Me._Num_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_CapRhAloc() As WhereParameter 
			Get
				If Me._Empresa_CapRhAloc_W Is Nothing Then
					Me._Empresa_CapRhAloc_W = TearOff.Empresa_CapRhAloc
				End If
				Return Me._Empresa_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property Obra_CapRhAloc() As WhereParameter 
			Get
				If Me._Obra_CapRhAloc_W Is Nothing Then
					Me._Obra_CapRhAloc_W = TearOff.Obra_CapRhAloc
				End If
				Return Me._Obra_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property NumCapRh_CapRhAloc() As WhereParameter 
			Get
				If Me._NumCapRh_CapRhAloc_W Is Nothing Then
					Me._NumCapRh_CapRhAloc_W = TearOff.NumCapRh_CapRhAloc
				End If
				Return Me._NumCapRh_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property Qtde_CapRhAloc() As WhereParameter 
			Get
				If Me._Qtde_CapRhAloc_W Is Nothing Then
					Me._Qtde_CapRhAloc_W = TearOff.Qtde_CapRhAloc
				End If
				Return Me._Qtde_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_CapRhAloc() As WhereParameter 
			Get
				If Me._DataCad_CapRhAloc_W Is Nothing Then
					Me._DataCad_CapRhAloc_W = TearOff.DataCad_CapRhAloc
				End If
				Return Me._DataCad_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_CapRhAloc() As WhereParameter 
			Get
				If Me._UsrCad_CapRhAloc_W Is Nothing Then
					Me._UsrCad_CapRhAloc_W = TearOff.UsrCad_CapRhAloc
				End If
				Return Me._UsrCad_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_CapRhAloc() As WhereParameter 
			Get
				If Me._DataFolha_CapRhAloc_W Is Nothing Then
					Me._DataFolha_CapRhAloc_W = TearOff.DataFolha_CapRhAloc
				End If
				Return Me._DataFolha_CapRhAloc_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column for the cached where properties; Nothing means no condition
		''' has yet been registered through that property.
		''' </summary>
		Private _Anexo_CapRhAloc_W As WhereParameter = Nothing
		Private _Num_CapRhAloc_W As WhereParameter = Nothing
		Private _Empresa_CapRhAloc_W As WhereParameter = Nothing
		Private _Obra_CapRhAloc_W As WhereParameter = Nothing
		Private _NumCapRh_CapRhAloc_W As WhereParameter = Nothing
		Private _Qtde_CapRhAloc_W As WhereParameter = Nothing
		Private _DataCad_CapRhAloc_W As WhereParameter = Nothing
		Private _UsrCad_CapRhAloc_W As WhereParameter = Nothing
		Private _DataFolha_CapRhAloc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached conditions and then flushes the query's where list; both steps are
		''' needed, because clearing only the caches would leave old conditions in the query, and
		''' flushing only the query would leave stale cached objects that the properties no longer
		''' re-register.
		''' </summary>
		Public Sub WhereClauseReset()

			Me._Anexo_CapRhAloc_W = Nothing
			Me._Num_CapRhAloc_W = Nothing
			Me._Empresa_CapRhAloc_W = Nothing
			Me._Obra_CapRhAloc_W = Nothing
			Me._NumCapRh_CapRhAloc_W = Nothing
			Me._Qtde_CapRhAloc_W = Nothing
			Me._DataCad_CapRhAloc_W = Nothing
			Me._UsrCad_CapRhAloc_W = Nothing
			Me._DataFolha_CapRhAloc_W = Nothing
			' Flushing goes through the entity's Query, so conditions added directly through
			' TearOff are removed as well.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class	

    Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first access and reused, like Where, so all callers share one AggregateClause and
	''' its cached parameters.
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
	''' Builds aggregate entries over this table's columns and adds them to the entity's Query; the
	''' cached and TearOff paths mirror WhereClause.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each access creates a new AggregateParameter and adds it to the query, so the same
		''' column can be aggregated more than once.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		''' <summary>
		''' Unlike the where builders, no QuerySource is passed when the aggregate is added to the
		''' query.
		''' </summary>
		Public ReadOnly Property Anexo_CapRhAloc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexo_CapRhAloc, Parameters.Anexo_CapRhAloc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_CapRhAloc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_CapRhAloc, Parameters.Num_CapRhAloc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_CapRhAloc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_CapRhAloc, Parameters.Empresa_CapRhAloc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_CapRhAloc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_CapRhAloc, Parameters.Obra_CapRhAloc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCapRh_CapRhAloc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRh_CapRhAloc, Parameters.NumCapRh_CapRhAloc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_CapRhAloc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_CapRhAloc, Parameters.Qtde_CapRhAloc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_CapRhAloc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_CapRhAloc, Parameters.DataCad_CapRhAloc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_CapRhAloc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_CapRhAloc, Parameters.UsrCad_CapRhAloc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFolha_CapRhAloc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_CapRhAloc, Parameters.DataFolha_CapRhAloc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached path: the first read adds one aggregate through TearOff, and later reads return
		''' that object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Anexo_CapRhAloc() As AggregateParameter 
			Get
				If Me._Anexo_CapRhAloc_W Is Nothing Then
					Me._Anexo_CapRhAloc_W = TearOff.Anexo_CapRhAloc
				End If
				Return Me._Anexo_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property Num_CapRhAloc() As AggregateParameter 
			Get
				If Me._Num_CapRhAloc_W Is Nothing Then
					Me._Num_CapRhAloc_W = TearOff.Num_CapRhAloc
				End If
				Return Me._Num_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_CapRhAloc() As AggregateParameter 
			Get
				If Me._Empresa_CapRhAloc_W Is Nothing Then
					Me._Empresa_CapRhAloc_W = TearOff.Empresa_CapRhAloc
				End If
				Return Me._Empresa_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property Obra_CapRhAloc() As AggregateParameter 
			Get
				If Me._Obra_CapRhAloc_W Is Nothing Then
					Me._Obra_CapRhAloc_W = TearOff.Obra_CapRhAloc
				End If
				Return Me._Obra_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property NumCapRh_CapRhAloc() As AggregateParameter 
			Get
				If Me._NumCapRh_CapRhAloc_W Is Nothing Then
					Me._NumCapRh_CapRhAloc_W = TearOff.NumCapRh_CapRhAloc
				End If
				Return Me._NumCapRh_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property Qtde_CapRhAloc() As AggregateParameter 
			Get
				If Me._Qtde_CapRhAloc_W Is Nothing Then
					Me._Qtde_CapRhAloc_W = TearOff.Qtde_CapRhAloc
				End If
				Return Me._Qtde_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_CapRhAloc() As AggregateParameter 
			Get
				If Me._DataCad_CapRhAloc_W Is Nothing Then
					Me._DataCad_CapRhAloc_W = TearOff.DataCad_CapRhAloc
				End If
				Return Me._DataCad_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_CapRhAloc() As AggregateParameter 
			Get
				If Me._UsrCad_CapRhAloc_W Is Nothing Then
					Me._UsrCad_CapRhAloc_W = TearOff.UsrCad_CapRhAloc
				End If
				Return Me._UsrCad_CapRhAloc_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_CapRhAloc() As AggregateParameter 
			Get
				If Me._DataFolha_CapRhAloc_W Is Nothing Then
					Me._DataFolha_CapRhAloc_W = TearOff.DataFolha_CapRhAloc
				End If
				Return Me._DataFolha_CapRhAloc_W
			End Get
		End Property

		Private _Anexo_CapRhAloc_W As AggregateParameter = Nothing
		Private _Num_CapRhAloc_W As AggregateParameter = Nothing
		Private _Empresa_CapRhAloc_W As AggregateParameter = Nothing
		Private _Obra_CapRhAloc_W As AggregateParameter = Nothing
		Private _NumCapRh_CapRhAloc_W As AggregateParameter = Nothing
		Private _Qtde_CapRhAloc_W As AggregateParameter = Nothing
		Private _DataCad_CapRhAloc_W As AggregateParameter = Nothing
		Private _UsrCad_CapRhAloc_W As AggregateParameter = Nothing
		Private _DataFolha_CapRhAloc_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cached aggregates and flushes the query's aggregate list, keeping caches and
		''' query consistent in the same way as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			Me._Anexo_CapRhAloc_W = Nothing
			Me._Num_CapRhAloc_W = Nothing
			Me._Empresa_CapRhAloc_W = Nothing
			Me._Obra_CapRhAloc_W = Nothing
			Me._NumCapRh_CapRhAloc_W = Nothing
			Me._Qtde_CapRhAloc_W = Nothing
			Me._DataCad_CapRhAloc_W = Nothing
			Me._UsrCad_CapRhAloc_W = Nothing
			Me._DataFolha_CapRhAloc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class	

	#End Region	

	#Region "Fields Collection"
		''' <summary>
		''' Holds one Field slot per column; the typed properties hand these slots to GetField along
		''' with the column name.
		''' </summary>
		Private Class MyFields
			Public Property Anexo_CapRhAloc As Field
			Public Property Num_CapRhAloc As Field
			Public Property Empresa_CapRhAloc As Field
			Public Property Obra_CapRhAloc As Field
			Public Property NumCapRh_CapRhAloc As Field
			Public Property Qtde_CapRhAloc As Field
			Public Property DataCad_CapRhAloc As Field
			Public Property UsrCad_CapRhAloc As Field
			Public Property DataFolha_CapRhAloc As Field
		End Class
		
		''' <summary>
		''' One MyFields per entity instance, so field slots are never shared between entities.
		''' </summary>
		Private fields As New MyFields
	#End Region	

	#Region "Custom Methods" 
  
  ''' <summary>
  ''' Builds the INSERT text from the shared parameter list, leaving out the identity column and
  ''' reading the new key back through an output parameter.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As Command
    Dim cmd As Command = New Command()
    Dim sqlTableFields As StringBuilder = New StringBuilder()
    Dim sqlTableFieldsValues As StringBuilder = New StringBuilder()

    cmd.CommandType = CommandTypeEnum.adCmdText

    ' CreateParameters appends Num_CapRhAloc last; this order matters because ADO binds "?"
    ' markers by position, and the last marker is the one in the SELECT after the INSERT.
    Me.CreateParameters(cmd)

    Dim p As UAUADODB.Parameter
    ' For the eight non-key parameters this yields "[Anexo_CapRhAloc],[Empresa_CapRhAloc],...,"
    ' and "?,?,...,", one marker per column in parameter order.
    For Each p In cmd.Parameters
      If p.Name <> Parameters.Num_CapRhAloc.Name Then
        sqlTableFields.Append("[")
        sqlTableFields.Append(p.Name.Replace("@", ""))
        sqlTableFields.Append("],")
        sqlTableFieldsValues.Append("?,")
      End If
    Next

    Dim p1 As UAUADODB.Parameter = New ParameterClass()

    ' The key parameter is looked up by its name "@Num_CapRhAloc" and made an output, so the value
    ' selected from SCOPE_IDENTITY comes back in it.
    cmd.Parameters(Parameters.Num_CapRhAloc.Name).Direction = ParameterDirectionEnum.adParamOutput

    ' Trims the trailing comma from each list, giving for example "INSERT INTO [CapRhAlocacao]
    ' ([Anexo_CapRhAloc],...,[DataFolha_CapRhAloc]) VALUES (?,?,?,?,?,?,?,?)  SELECT ? =
    ' SCOPE_IDENTITY()", with nine markers matching the nine parameters.
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, _
      sqlTableFields.ToString(0, sqlTableFields.Length - 1), _
      sqlTableFieldsValues.ToString(0, sqlTableFieldsValues.Length - 1), _
      "?")

    Return cmd
  End Function

  ''' <summary>
  ''' Uses the same nine parameters as the insert, and the base GetSQLUpdate builds the text from
  ''' that collection.
  ''' </summary>
  Protected Overrides Function GetUpdateCommand() As Command    
    Dim cmd As Command = New Command()
    cmd.CommandType = CommandTypeEnum.adCmdText
    Me.CreateParameters(cmd)
    cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
    Return cmd
  End Function

  ''' <summary>
  ''' Only the key parameter is appended, and the text is the declaration prefix from
  ''' CriaDeclaracaoParametros followed by a DELETE filtered by the base primary-key clause.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As Command
    Dim sql As StringBuilder = New StringBuilder()
    Dim cmd As Command = New Command()

    cmd.CommandType = CommandTypeEnum.adCmdText
    cmd.Parameters.Append(Parameters.Num_CapRhAloc)
    ' CommandText is first set to the declaration text and the DELETE is appended to it, so the
    ' declaration must be created after the parameter is appended.
    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

    Return cmd
  End Function

  ''' <summary>
  ''' Fixes the parameter order for the insert and update commands; the identity column must stay
  ''' last for the positional binding in GetInsertCommand.
  ''' </summary>
  Private Sub CreateParameters(ByVal cmd As Command)
    cmd.Parameters.Append(Parameters.Anexo_CapRhAloc)
    cmd.Parameters.Append(Parameters.Empresa_CapRhAloc)
    cmd.Parameters.Append(Parameters.Obra_CapRhAloc)
    cmd.Parameters.Append(Parameters.NumCapRh_CapRhAloc)
    cmd.Parameters.Append(Parameters.Qtde_CapRhAloc)
    cmd.Parameters.Append(Parameters.DataCad_CapRhAloc)
    cmd.Parameters.Append(Parameters.UsrCad_CapRhAloc)
    cmd.Parameters.Append(Parameters.DataFolha_CapRhAloc)
    cmd.Parameters.Append(Parameters.Num_CapRhAloc)
  End Sub

  ''' <summary>
  ''' Num_CapRhAloc is the only key column; the base class builds the WHERE clauses in
  ''' LoadByPrimaryKey and GetDeleteCommand from this list.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
    Return New String() {ColumnNames.Num_CapRhAloc}
  End Function

  ''' <summary>
  ''' The same column is the identity, which is why GetInsertCommand leaves it out of the column
  ''' list and reads it back as an output.
  ''' </summary>
  Protected Overrides Function GetIdentityField() As String
    Return ColumnNames.Num_CapRhAloc
  End Function

  ''' <summary>
  ''' Moves to a row by zero-based position, always counting forward from the first row, so each
  ''' call costs Index moves. For example, Index 2 rewinds and moves twice, which lands on the third
  ''' row. Zero or a negative index gives the first row. An index equal to or greater than RowCount
  ''' moves to the last row.
  ''' </summary>
  Public Sub Item(ByVal Index As Integer)
		' Also taken when RowCount is 0 and Index is 0 or more; the loop then runs no times, and
		' only Rewind happens.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			Dim Iter As Integer
			' The loop runs RowCount minus 1 times; for example RowCount 5 and Index 9 give four
			' moves, which lands on the fifth and last row.
			For Iter = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			Dim Iter As Integer
			' Index moves after rewinding; for example Index 3 with RowCount 5 moves three times
			' to the fourth row.
			For Iter = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

  #Region "Joins"
  ''' <summary>
  ''' Indexer over the registered joins that wraps an existing JoinParameter in a JoinClause by
  ''' alias, or returns Nothing for an unknown alias.
  ''' </summary>
  <ComVisible(False)> _
  Public Class JoinsProxy
    Inherits ListJoinsParameter
  
		''' <summary>
		''' Each lookup wraps the stored JoinParameter in a new JoinClause, so the _J caches start
		''' empty each time; the conditions themselves persist in the JoinParameter.
		''' </summary>
		Default Overloads Readonly Property Item(ByVal JoinedAlias As String) As JoinClause 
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
	''' Adds join conditions on this table's columns to one JoinParameter, through cached per-column
	''' properties, TearOff, or the general AddJoinCondition.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Built once per JoinClause, around the same JoinParameter the clause wraps.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff() As TearOffJoinParameter 
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "Source TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, these look up an existing condition by column
		''' name first, so repeated access returns one condition rather than adding duplicates.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter
			
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Anexo_CapRhAloc() As JoinCondition
			Get	
				' The key is the bare column name, the same Id that AddJoinCondition builds when
				' FromJoinClause is Nothing, so both paths share one entry.
				If Me._clause.JoinConditions.ContainsKey("Anexo_CapRhAloc") Then
					Return Me._clause.JoinConditions("Anexo_CapRhAloc")
				Else
					' New conditions start with Equal and carry "CapRhAlocacao" as their last
					' argument; the returned object is the one held by the JoinParameter.
					Dim where As JoinCondition = New JoinCondition("Anexo_CapRhAloc", Parameters.Anexo_CapRhAloc, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAlocacao")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property Num_CapRhAloc() As JoinCondition
			Get	
				If Me._clause.JoinConditions.ContainsKey("Num_CapRhAloc") Then
					Return Me._clause.JoinConditions("Num_CapRhAloc")
				Else
					Dim where As JoinCondition = New JoinCondition("Num_CapRhAloc", Parameters.Num_CapRhAloc, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAlocacao")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property Empresa_CapRhAloc() As JoinCondition
			Get	
				If Me._clause.JoinConditions.ContainsKey("Empresa_CapRhAloc") Then
					Return Me._clause.JoinConditions("Empresa_CapRhAloc")
				Else
					Dim where As JoinCondition = New JoinCondition("Empresa_CapRhAloc", Parameters.Empresa_CapRhAloc, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAlocacao")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property Obra_CapRhAloc() As JoinCondition
			Get	
				If Me._clause.JoinConditions.ContainsKey("Obra_CapRhAloc") Then
					Return Me._clause.JoinConditions("Obra_CapRhAloc")
				Else
					Dim where As JoinCondition = New JoinCondition("Obra_CapRhAloc", Parameters.Obra_CapRhAloc, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAlocacao")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property NumCapRh_CapRhAloc() As JoinCondition
			Get	
				If Me._clause.JoinConditions.ContainsKey("NumCapRh_CapRhAloc") Then
					Return Me._clause.JoinConditions("NumCapRh_CapRhAloc")
				Else
					Dim where As JoinCondition = New JoinCondition("NumCapRh_CapRhAloc", Parameters.NumCapRh_CapRhAloc, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAlocacao")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property Qtde_CapRhAloc() As JoinCondition
			Get	
				If Me._clause.JoinConditions.ContainsKey("Qtde_CapRhAloc") Then
					Return Me._clause.JoinConditions("Qtde_CapRhAloc")
				Else
					Dim where As JoinCondition = New JoinCondition("Qtde_CapRhAloc", Parameters.Qtde_CapRhAloc, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAlocacao")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property DataCad_CapRhAloc() As JoinCondition
			Get	
				If Me._clause.JoinConditions.ContainsKey("DataCad_CapRhAloc") Then
					Return Me._clause.JoinConditions("DataCad_CapRhAloc")
				Else
					Dim where As JoinCondition = New JoinCondition("DataCad_CapRhAloc", Parameters.DataCad_CapRhAloc, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAlocacao")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property UsrCad_CapRhAloc() As JoinCondition
			Get	
				If Me._clause.JoinConditions.ContainsKey("UsrCad_CapRhAloc") Then
					Return Me._clause.JoinConditions("UsrCad_CapRhAloc")
				Else
					Dim where As JoinCondition = New JoinCondition("UsrCad_CapRhAloc", Parameters.UsrCad_CapRhAloc, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAlocacao")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property DataFolha_CapRhAloc() As JoinCondition
			Get	
				If Me._clause.JoinConditions.ContainsKey("DataFolha_CapRhAloc") Then
					Return Me._clause.JoinConditions("DataFolha_CapRhAloc")
				Else
					Dim where As JoinCondition = New JoinCondition("DataFolha_CapRhAloc", Parameters.DataFolha_CapRhAloc, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAlocacao")
					Me._clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property
		
			Private _clause as JoinParameter
		End Class
		#End Region
		
		''' <summary>
		''' Empties the JoinParameter's conditions and then the local caches; clearing both keeps
		''' the cached properties from returning conditions that are no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Anexo_CapRhAloc_J = Nothing
			Me._Num_CapRhAloc_J = Nothing
			Me._Empresa_CapRhAloc_J = Nothing
			Me._Obra_CapRhAloc_J = Nothing
			Me._NumCapRh_CapRhAloc_J = Nothing
			Me._Qtde_CapRhAloc_J = Nothing
			Me._DataCad_CapRhAloc_J = Nothing
			Me._UsrCad_CapRhAloc_J = Nothing
			Me._DataFolha_CapRhAloc_J = Nothing
		End Sub
		
		''' <summary>
		''' Adds or fetches a condition keyed by column, optionally qualified by another join's
		''' alias; for an Id already present, the stored condition is returned and the Operand
		''' argument is not applied.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
			Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			Dim Id As String
			' Without a source clause, "@Obra_CapRhAloc" becomes "Obra_CapRhAloc"; with a clause
			' aliased A it becomes "[A].[Obra_CapRhAloc]", so the same column from two aliases
			' gives two conditions.
			If FromJoinClause Is Nothing Then
				Id = ColumnParameter.Name.Replace("@", "")
			Else
				Id = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
					
			Dim where As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(Id) Then
				where = Me._joinparameter.JoinConditions.Item(Id)
			Else
				' Conditions added here pass Nothing where the tear-off path passes the table name
				' "CapRhAlocacao".
				where = New JoinCondition(Id, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If
			
			Return where
			
		End Function
				
		''' <summary>
		''' Adds a column of the joined table to the result set; ClearResultColumn removes all of
		''' them.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		
		''' <summary>
		''' Cached per JoinClause instance; the first read goes through TearOff, which reuses any
		''' condition already in the JoinParameter.
		''' </summary>
		Public ReadOnly Property Anexo_CapRhAloc() As JoinCondition 
			Get
				If Me._Anexo_CapRhAloc_J is Nothing Then
					Me._Anexo_CapRhAloc_J = TearOff.Anexo_CapRhAloc
				End If
				Return Me._Anexo_CapRhAloc_J
			End Get
		End Property

		Public ReadOnly Property Num_CapRhAloc() As JoinCondition 
			Get
				If Me._Num_CapRhAloc_J is Nothing Then
					Me._Num_CapRhAloc_J = TearOff.Num_CapRhAloc
				End If
				Return Me._Num_CapRhAloc_J
			End Get
		End Property

		Public ReadOnly Property Empresa_CapRhAloc() As JoinCondition 
			Get
				If Me._Empresa_CapRhAloc_J is Nothing Then
					Me._Empresa_CapRhAloc_J = TearOff.Empresa_CapRhAloc
				End If
				Return Me._Empresa_CapRhAloc_J
			End Get
		End Property

		Public ReadOnly Property Obra_CapRhAloc() As JoinCondition 
			Get
				If Me._Obra_CapRhAloc_J is Nothing Then
					Me._Obra_CapRhAloc_J = TearOff.Obra_CapRhAloc
				End If
				Return Me._Obra_CapRhAloc_J
			End Get
		End Property

		Public ReadOnly Property NumCapRh_CapRhAloc() As JoinCondition 
			Get
				If Me._NumCapRh_CapRhAloc_J is Nothing Then
					Me._NumCapRh_CapRhAloc_J = TearOff.NumCapRh_CapRhAloc
				End If
				Return Me._NumCapRh_CapRhAloc_J
			End Get
		End Property

		Public ReadOnly Property Qtde_CapRhAloc() As JoinCondition 
			Get
				If Me._Qtde_CapRhAloc_J is Nothing Then
					Me._Qtde_CapRhAloc_J = TearOff.Qtde_CapRhAloc
				End If
				Return Me._Qtde_CapRhAloc_J
			End Get
		End Property

		Public ReadOnly Property DataCad_CapRhAloc() As JoinCondition 
			Get
				If Me._DataCad_CapRhAloc_J is Nothing Then
					Me._DataCad_CapRhAloc_J = TearOff.DataCad_CapRhAloc
				End If
				Return Me._DataCad_CapRhAloc_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_CapRhAloc() As JoinCondition 
			Get
				If Me._UsrCad_CapRhAloc_J is Nothing Then
					Me._UsrCad_CapRhAloc_J = TearOff.UsrCad_CapRhAloc
				End If
				Return Me._UsrCad_CapRhAloc_J
			End Get
		End Property

		Public ReadOnly Property DataFolha_CapRhAloc() As JoinCondition 
			Get
				If Me._DataFolha_CapRhAloc_J is Nothing Then
					Me._DataFolha_CapRhAloc_J = TearOff.DataFolha_CapRhAloc
				End If
				Return Me._DataFolha_CapRhAloc_J
			End Get
		End Property

		''' <summary>
		''' Cache slots for the cached join properties; ClearJoinConditions resets every one of
		''' them.
		''' </summary>
		Private _Anexo_CapRhAloc_J As JoinCondition = Nothing
		Private _Num_CapRhAloc_J As JoinCondition = Nothing
		Private _Empresa_CapRhAloc_J As JoinCondition = Nothing
		Private _Obra_CapRhAloc_J As JoinCondition = Nothing
		Private _NumCapRh_CapRhAloc_J As JoinCondition = Nothing
		Private _Qtde_CapRhAloc_J As JoinCondition = Nothing
		Private _DataCad_CapRhAloc_J As JoinCondition = Nothing
		Private _UsrCad_CapRhAloc_J As JoinCondition = Nothing
		Private _DataFolha_CapRhAloc_J As JoinCondition = Nothing
		
		Private _joinparameter As JoinParameter

	End Class
	
	#End Region
	
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on first access and then shared, so all joins of this entity go into one JoinsProxy.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				' SetJoins runs only when the proxy is first created, so the Query holds the same
				' proxy that later calls add to.
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
#End Region


	''' <summary>
	''' Runs the not-null checks and rethrows any failure unchanged; AddNew, Insert and Alter all
	''' call this before touching data.
	''' </summary>
	Private Sub ValidaDados(ByVal objCapRhAlocacaoInfo As CapRhAlocacaoInfo)

		Try
			ValidaDadosNotNull(objCapRhAlocacaoInfo)
		Catch ex As Exception
			Throw 
		End Try

	End Sub


	Private Sub ValidaDELETE(ByVal Num_CapRhAloc As Integer)


	End Sub

	''' <summary>
	''' Collects the name of each required field that fails its check, each followed by a comma, and
	''' throws once with the whole list instead of failing on the first field.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCapRhAlocacaoInfo As CapRhAlocacaoInfo)
		Dim strCamposNull As String = ""

		Try
			' Only the string fields are tested for Nothing; the numeric fields get no check here.
			If objCapRhAlocacaoInfo.Obra_CapRhAloc Is Nothing Then
				strCamposNull = strCamposNull + "Obra_CapRhAloc,"
			End If
			' The date fields are compared with a midnight time literal held as a string, not
			' tested for Nothing, since DateTime is a value type.
			If objCapRhAlocacaoInfo.DataCad_CapRhAloc = "#12:00:00 AM#" Then
				strCamposNull = strCamposNull + "DataCad_CapRhAloc,"
			End If
			If objCapRhAlocacaoInfo.UsrCad_CapRhAloc Is Nothing Then
				strCamposNull = strCamposNull + "UsrCad_CapRhAloc,"
			End If
			If objCapRhAlocacaoInfo.DataFolha_CapRhAloc = "#12:00:00 AM#" Then
				strCamposNull = strCamposNull + "DataFolha_CapRhAloc,"
			End If

			' If Obra and UsrCad are both missing, for example, the list is
			' "Obra_CapRhAloc,UsrCad_CapRhAloc," with its trailing comma, and it is passed as the
			' second argument after an empty string.
			If strCamposNull <> "" Then
				Throw New ExceptionValoresInvalidos("", strCamposNull)
			End If
		Catch ex As Exception
			Throw 
		End Try

	End Sub

	''' <summary>
	''' Puts the info's values into a row in memory: a new row when none is loaded or none matches
	''' the key, otherwise the row found by FindByPrimaryKey, whose values are overwritten.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCapRhAlocacaoInfo As CapRhAlocacaoInfo)

		Try
			ValidaDados(objCapRhAlocacaoInfo) 

			' With no rows loaded, a search would find nothing, so a row is added at once.
			If MyBase.RowCount = 0 Then
				MyBase.AddNew()
			Else
				' The search moves the current row; when it sets EOF no row has that key and a new
				' one is added, otherwise the assignments below go to the found row.
				MyBase.FindByPrimaryKey(objCapRhAlocacaoInfo)

				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			End If

			' Anexo is the only field whose null is carried over; every other field is copied as a
			' plain value, even if the info holds a default.
			If objCapRhAlocacaoInfo.IsColumnNull(objCapRhAlocacaoInfo.ColumnNames.Anexo_CapRhAloc) Then
				MyBase.SetColumnNull(objCapRhAlocacaoInfo.ColumnNames.Anexo_CapRhAloc)
			Else
				Me.Anexo_CapRhAloc = objCapRhAlocacaoInfo.Anexo_CapRhAloc
			End If

			' Num_CapRhAloc is not copied: a new row leaves the key unset, and a found row keeps
			' its own key.
			Me.Empresa_CapRhAloc = objCapRhAlocacaoInfo.Empresa_CapRhAloc
			Me.Obra_CapRhAloc = objCapRhAlocacaoInfo.Obra_CapRhAloc
			Me.NumCapRh_CapRhAloc = objCapRhAlocacaoInfo.NumCapRh_CapRhAloc
			Me.Qtde_CapRhAloc = objCapRhAlocacaoInfo.Qtde_CapRhAloc
			Me.DataCad_CapRhAloc = objCapRhAlocacaoInfo.DataCad_CapRhAloc
			Me.UsrCad_CapRhAloc = objCapRhAlocacaoInfo.UsrCad_CapRhAloc
			Me.DataFolha_CapRhAloc = objCapRhAlocacaoInfo.DataFolha_CapRhAloc
		Catch ex As Exception
			Throw 
		End Try

	End Sub

	''' <summary>
	''' Validates, lets the base class insert, and returns the Num_CapRhAloc held by the info
	''' afterwards, which is how the caller receives the key.
	''' </summary>
	Public Function Insert(ByVal objCapRhAlocacaoInfo As CapRhAlocacaoInfo) As Int32
		Try
			ValidaDados(objCapRhAlocacaoInfo)

			MyBase.Insert(objCapRhAlocacaoInfo)
			Return objCapRhAlocacaoInfo.Num_CapRhAloc
		Catch ex As Exception
			Throw 
		End Try

	End Function
	
	''' <summary>
	''' Validates the info and then hands it to the base Alter; a failed check throws before
	''' anything is changed.
	''' </summary>
	Public Sub Alter(ByVal objCapRhAlocacaoInfo As CapRhAlocacaoInfo)
		Try
			ValidaDados(objCapRhAlocacaoInfo)

			MyBase.Alter(objCapRhAlocacaoInfo)
		Catch ex As Exception
			Throw 
		End Try

	End Sub

	''' <summary>
	''' Builds an info holding only the key and hands it to the info overload, so both paths delete
	''' in the same way.
	''' </summary>
	Public Sub Delete(ByVal Num_CapRhAloc As Integer)

		Try
			ValidaDELETE(Num_CapRhAloc)

			Dim info as New CapRhAlocacaoInfo()
			info.Num_CapRhAloc = Num_CapRhAloc
			Delete(info)
		Catch ex As Exception
			Throw 
		End Try

	End Sub

	''' <summary>
	''' Deletes in the database and then removes the same row from the loaded set, so the data in
	''' memory matches the table.
	''' </summary>
	Public Sub Delete(ByVal objCapRhAlocacaoInfo As CapRhAlocacaoInfo)
		Dim objCapRhAlocacao As New CapRhAlocacao()

		Try
			ValidaDELETE(objCapRhAlocacaoInfo.Num_CapRhAloc)

			' The database delete happens first; if it throws, the rows loaded in memory are left
			' as they were.
			MyBase.Delete(objCapRhAlocacaoInfo)

			' Skipped when no rows are loaded, since there is no local row to remove or position
			' to keep.
			If MyBase.RowCount() <> 0 Then
				' Position and filter are saved first because FindByPrimaryKey moves the current
				' row, and they are restored after the local delete.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim info As CapRhAlocacaoInfo = New CapRhAlocacaoInfo()
				info.Num_CapRhAloc = objCapRhAlocacaoInfo.Num_CapRhAloc
				' Searches by a new info holding only the key, so the other fields of the caller's
				' info play no part in finding the local row.
				MyBase.FindByPrimaryKey(info)

				If DefaultView.EOF = False Then
					' Removes the current row from the view and accepts that change, so the row is
					' not sent to the database again as a pending delete.
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Put back after the local delete, so callers keep their place in the set.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw 
		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new info object. Fields are skipped when EOF or BOF is set,
	''' which means no current row; in that case the returned object keeps its default values.
	''' </summary>
	Public Function GetInfoData() As CapRhAlocacaoInfo 

		Dim CapRhAlocacaoInfo As CapRhAlocacaoInfo = New CapRhAlocacaoInfo()

		If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then
			' A null Anexo leaves the info's default in place; the other fields are copied without
			' a null check.
			If Not MyBase.IsColumnNull(ColumnNames.Anexo_CapRhAloc) Then
				CapRhAlocacaoInfo.Anexo_CapRhAloc = Me.Anexo_CapRhAloc
			End If

			CapRhAlocacaoInfo.Num_CapRhAloc = Me.Num_CapRhAloc
			CapRhAlocacaoInfo.Empresa_CapRhAloc = Me.Empresa_CapRhAloc
			CapRhAlocacaoInfo.Obra_CapRhAloc = Me.Obra_CapRhAloc
			CapRhAlocacaoInfo.NumCapRh_CapRhAloc = Me.NumCapRh_CapRhAloc
			CapRhAlocacaoInfo.Qtde_CapRhAloc = Me.Qtde_CapRhAloc
			CapRhAlocacaoInfo.DataCad_CapRhAloc = Me.DataCad_CapRhAloc
			CapRhAlocacaoInfo.UsrCad_CapRhAloc = Me.UsrCad_CapRhAloc
			CapRhAlocacaoInfo.DataFolha_CapRhAloc = Me.DataFolha_CapRhAloc
			
		End If

		Return CapRhAlocacaoInfo

	End Function
 
End Class
