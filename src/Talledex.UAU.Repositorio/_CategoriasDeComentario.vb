' Maps the CategoriasDeComentario table onto a SqlClientEntity row set. Typed and string-typed
' properties read and write the columns of the current row, while nested helper classes add
' filter, aggregate and join parameters to the entity's shared Query object. Rows arrive through
' LoadAll or LoadByPrimaryKey, and the cursor, which Item moves, decides which row the column
' properties and GetInfoData see. Writes go through the info-object methods AddNew, Insert, Alter
' and Delete, and the protected overrides supply ADODB insert, update and delete commands built
' from the Parameters definitions. Where and aggregate conditions build up on Query until their
' Reset methods flush them, so an instance reused across queries carries earlier conditions until
' then.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Abstract entity for one table. All row data lives in the SqlClientEntity base. The members here
''' translate between that storage and the column-name constants, ADODB parameter definitions and
''' CategoriasDeComentarioInfo objects.
''' </summary>
Public MustInherit Class _CategoriasDeComentario
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per table column, in the shape of the private MyFields class
	''' below.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' QuerySource is set in the constructor because every SQL string, where registration and
	''' insert/delete command below reads it as the table name.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "CategoriasDeComentario"
	End Sub
	
	''' <summary>
	''' Adds an empty row through the base and sets no column of its own. The overload that takes an
	''' info object, further down, is the one that fills the new row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub
''' <summary>
''' Loads through the same Query object that the Where, Aggregate and Joins helpers register their
''' parameters on, and returns the Boolean that Query.Load reports.
''' </summary>
Public Function LoadAll() As Boolean
	Return Query.Load()
End Function
	
Public Overridable Function LoadByPrimaryKey(ByVal Codigo_cger As String) As Boolean
	Dim parms As ListDictionary = New ListDictionary()
		' A ListDictionary enumerates in insertion order, so the declaration text and the bound
		' values follow the same parameter order. Here there is only the single key parameter.
		parms.Add(Parameters.Codigo_cger,Codigo_cger)
		Dim where As String = String.Empty
		
		Dim sqlDeclaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' At this point the text ends with "WHERE " followed by the where variable, which still
		' holds String.Empty. The key fragment is concatenated in the next two statements.
		Dim sql As String = sqlDeclaracaoParametros & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = GetWherePrimaryKey()
		sql = sql & where
				
		Return MyBase.LoadFromSql(sql,parms)
End Function

#Region "ColumnNames"
	''' <summary>
	''' Created on first use by ColumnNamesCOM and reused after that, so every caller of
	''' ColumnNamesCOM gets the same instance.
	''' </summary>
	Private _columnNamesCOM as CategoriasDeComentarioColumnNames
	''' <summary>
	''' Lazily builds the column-name wrapper. The info object's ColumnNames() is used the same way
	''' in AddNew and GetInfoData to name columns for the null checks.
	''' </summary>
	Public Function ColumnNamesCOM() As CategoriasDeComentarioColumnNames
		If _columnNamesCOM Is Nothing Then 
			_columnNamesCOM = New CategoriasDeComentarioColumnNames()
		End If 
		Return _columnNamesCOM
	End Function
	
	<ComVisible(False)> _
Public Class ColumnNames
        Public Const Codigo_cger As String = "Codigo_cger"
        Public Const Desc_cger As String = "Desc_cger"
        Public Const Anexos_Cger As String = "Anexos_Cger"
        Public Const CodCategPai_cger As String = "CodCategPai_cger"
        Public Const UsrCad_cger As String = "UsrCad_cger"
        Public Const DataCad_cger As String = "DataCad_cger"
        Public Const AtInat_cger As String = "AtInat_cger"
        Public Const NumVcwf_CGer As String = "NumVcwf_CGer"
        Public Const GerarAvaliacao_cger As String = "GerarAvaliacao_cger"

    End Class
	
    <ComClass()> _
    Public Class CategoriasDeComentarioColumnNames
        Public ReadOnly Property Codigo_cger() As String
            Get
                Return ColumnNames.Codigo_cger
            End Get
        End Property
        Public ReadOnly Property Desc_cger() As String
            Get
                Return ColumnNames.Desc_cger
            End Get
        End Property
        Public ReadOnly Property Anexos_Cger() As String
            Get
                Return ColumnNames.Anexos_Cger
            End Get
        End Property
        Public ReadOnly Property CodCategPai_cger() As String
            Get
                Return ColumnNames.CodCategPai_cger
            End Get
        End Property
        Public ReadOnly Property UsrCad_cger() As String
            Get
                Return ColumnNames.UsrCad_cger
            End Get
        End Property
        Public ReadOnly Property DataCad_cger() As String
            Get
                Return ColumnNames.DataCad_cger
            End Get
        End Property
        Public ReadOnly Property AtInat_cger() As String
            Get
                Return ColumnNames.AtInat_cger
            End Get
        End Property
        Public ReadOnly Property NumVcwf_CGer() As String
            Get
                Return ColumnNames.NumVcwf_CGer
            End Get
        End Property
        Public ReadOnly Property GerarAvaliacao_cger() As String
            Get
                Return ColumnNames.GerarAvaliacao_cger
            End Get
        End Property
    End Class
#End Region	
	
#Region "Parameters"
	<ComVisible(false)>
    Public Class Parameters
        Public Shared ReadOnly Property Codigo_cger() As UAUADODB.Parameter
            Get
                ' Length 30 matches the key length used by every primary-key lookup and by the
                ' delete command, which appends this same property.
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_cger", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Desc_cger() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_cger", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_Cger() As UAUADODB.Parameter
            Get
                ' TinyInt backs the Byte-typed Anexos_Cger property, so stored values range from 0
                ' to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Cger", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodCategPai_cger() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCategPai_cger", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_cger() As UAUADODB.Parameter
            Get
                ' UsrCad_cger is limited to 8 characters at the parameter level.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cger", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_cger() As UAUADODB.Parameter
            Get
                ' DateTime pairs with the DataCad_cger property and its string form
                ' s_DataCad_cger.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cger", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AtInat_cger() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cger", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumVcwf_CGer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVcwf_CGer", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property GerarAvaliacao_cger() As UAUADODB.Parameter
            Get
                ' Bit maps to the Boolean GerarAvaliacao_cger property.
                Return UAUADODBUtil.CriaADODBAParameter("@GerarAvaliacao_cger", SqlDbType.Bit, 0)
            End Get
        End Property
    End Class
#End Region	

#Region "MyFields"
    ''' <summary>
    ''' One Field-typed property per column, in the same order as ColumnNames and CreateParameters.
    ''' </summary>
    Private Class MyFields
        Public Property Codigo_cger As UAUADODB.Field
        Public Property Desc_cger As UAUADODB.Field
        Public Property Anexos_Cger As UAUADODB.Field
        Public Property CodCategPai_cger As UAUADODB.Field
        Public Property UsrCad_cger As UAUADODB.Field
        Public Property DataCad_cger As UAUADODB.Field
        Public Property AtInat_cger As UAUADODB.Field
        Public Property NumVcwf_CGer As UAUADODB.Field
        Public Property GerarAvaliacao_cger As UAUADODB.Field
    End Class
#End Region

#Region "ColumnProperties"
	''' <summary>
	''' Typed accessors over the current row. Each setter raises OnPropertyChanged with the column
	''' name only when the base Set method returns True, so listeners hear of an assignment only
	''' when the base reports one.
	''' </summary>
	Public Overridable Property Codigo_cger As String
		Get
			' Reads the value from the current row, so the result depends on where LoadAll,
			' LoadByPrimaryKey, Item or FindByPrimaryKey left the cursor.
			Return MyBase.GetString(ColumnNames.Codigo_cger)
		End Get
		Set
			If MyBase.SetString(ColumnNames.Codigo_cger, Value) Then
				OnPropertyChanged(ColumnNames.Codigo_cger)
			End If
		End Set
	End Property
	Public Overridable Property Desc_cger As String
		Get
			Return MyBase.GetString(ColumnNames.Desc_cger)
		End Get
		Set
			If MyBase.SetString(ColumnNames.Desc_cger, Value) Then
				OnPropertyChanged(ColumnNames.Desc_cger)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte because the column is TinyInt. GetByte and SetByte work with values 0 to 255.
	''' </summary>
	Public Overridable Property Anexos_Cger As Byte
		Get
			Return MyBase.GetByte(ColumnNames.Anexos_Cger)
		End Get
		Set
			If MyBase.SetByte(ColumnNames.Anexos_Cger, Value) Then
				OnPropertyChanged(ColumnNames.Anexos_Cger)
			End If
		End Set
	End Property
	Public Overridable Property CodCategPai_cger As String
		Get
			Return MyBase.GetString(ColumnNames.CodCategPai_cger)
		End Get
		Set
			If MyBase.SetString(ColumnNames.CodCategPai_cger, Value) Then
				OnPropertyChanged(ColumnNames.CodCategPai_cger)
			End If
		End Set
	End Property
	Public Overridable Property UsrCad_cger As String
		Get
			Return MyBase.GetString(ColumnNames.UsrCad_cger)
		End Get
		Set
			If MyBase.SetString(ColumnNames.UsrCad_cger, Value) Then
				OnPropertyChanged(ColumnNames.UsrCad_cger)
			End If
		End Set
	End Property
	''' <summary>
	''' Paired with the DateTime parameter type. The string form lives in s_DataCad_cger.
	''' </summary>
	Public Overridable Property DataCad_cger As DateTime
		Get
			Return MyBase.GetDateTime(ColumnNames.DataCad_cger)
		End Get
		Set
			If MyBase.SetDateTime(ColumnNames.DataCad_cger, Value) Then
				OnPropertyChanged(ColumnNames.DataCad_cger)
			End If
		End Set
	End Property
	''' <summary>
	''' Byte, like Anexos_Cger, because the column parameter is TinyInt.
	''' </summary>
	Public Overridable Property AtInat_cger As Byte
		Get
			Return MyBase.GetByte(ColumnNames.AtInat_cger)
		End Get
		Set
			If MyBase.SetByte(ColumnNames.AtInat_cger, Value) Then
				OnPropertyChanged(ColumnNames.AtInat_cger)
			End If
		End Set
	End Property
	''' <summary>
	''' Integer, matching the Int parameter for this column.
	''' </summary>
	Public Overridable Property NumVcwf_CGer As Integer
		Get
			Return MyBase.GetInteger(ColumnNames.NumVcwf_CGer)
		End Get
		Set
			If MyBase.SetInteger(ColumnNames.NumVcwf_CGer, Value) Then
				OnPropertyChanged(ColumnNames.NumVcwf_CGer)
			End If
		End Set
	End Property
	''' <summary>
	''' Boolean over a Bit column. AddNew and GetInfoData copy it with no null check, unlike the
	''' other non-key columns.
	''' </summary>
	Public Overridable Property GerarAvaliacao_cger As Boolean
		Get
			Return MyBase.GetBoolean(ColumnNames.GerarAvaliacao_cger)
		End Get
		Set
			If MyBase.SetBoolean(ColumnNames.GerarAvaliacao_cger, Value) Then
				OnPropertyChanged(ColumnNames.GerarAvaliacao_cger)
			End If
		End Set
	End Property


#End Region	
	
#Region "ColumnProperties STRING"
	''' <summary>
	''' String views of the columns. Reading a null column yields String.Empty, and writing
	''' String.Empty stores null instead of an empty string. For the text columns, an empty value
	''' and a null therefore read back the same way.
	''' </summary>
	Public Overridable Property s_Codigo_cger As String
		Get
			If IsColumnNull(ColumnNames.Codigo_cger)
			  Return String.Empty
			Else
			  Return MyBase.GetStringAsString(ColumnNames.Codigo_cger)
			End If
		End Get
		Set
			' In VB, comparing String.Empty with Nothing using "=" is True, so assigning Nothing
			' also nulls the column. A string of spaces is not empty and goes to the typed setter.
			If String.Empty = value Then
			  MyBase.SetColumnNull(ColumnNames.Codigo_cger)
			Else
			  ' Non-empty input passes through SetStringAsString and then the typed property, so
			  ' change notification still follows that setter's rule.
			  Codigo_cger = MyBase.SetStringAsString( value)
			End If
		End Set
	End Property
	Public Overridable Property s_Desc_cger As String
		Get
			If IsColumnNull(ColumnNames.Desc_cger)
			  ' A null description and an empty-string description both come back as String.Empty
			  ' here, so the null state is visible only through IsColumnNull.
			  Return String.Empty
			Else
			  Return MyBase.GetStringAsString(ColumnNames.Desc_cger)
			End If
		End Get
		Set
			If String.Empty = value Then
			  MyBase.SetColumnNull(ColumnNames.Desc_cger)
			Else
			  Desc_cger = MyBase.SetStringAsString( value)
			End If
		End Set
	End Property
	''' <summary>
	''' Reads through GetByteAsString. Writes parse text with SetByteAsString into the Byte
	''' property, so "12" stores 12.
	''' </summary>
	Public Overridable Property s_Anexos_Cger As String
		Get
			If IsColumnNull(ColumnNames.Anexos_Cger)
			  Return String.Empty
			Else
			  Return MyBase.GetByteAsString(ColumnNames.Anexos_Cger)
			End If
		End Get
		Set
			If String.Empty = value Then
			  MyBase.SetColumnNull(ColumnNames.Anexos_Cger)
			Else
			  ' The base conversion decides how text that is not a valid byte is handled before
			  ' the typed setter runs.
			  Anexos_Cger = MyBase.SetByteAsString( value)
			End If
		End Set
	End Property
	Public Overridable Property s_CodCategPai_cger As String
		Get
			If IsColumnNull(ColumnNames.CodCategPai_cger)
			  Return String.Empty
			Else
			  Return MyBase.GetStringAsString(ColumnNames.CodCategPai_cger)
			End If
		End Get
		Set
			If String.Empty = value Then
			  MyBase.SetColumnNull(ColumnNames.CodCategPai_cger)
			Else
			  CodCategPai_cger = MyBase.SetStringAsString( value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrCad_cger As String
		Get
			If IsColumnNull(ColumnNames.UsrCad_cger)
			  Return String.Empty
			Else
			  Return MyBase.GetStringAsString(ColumnNames.UsrCad_cger)
			End If
		End Get
		Set
			If String.Empty = value Then
			  MyBase.SetColumnNull(ColumnNames.UsrCad_cger)
			Else
			  UsrCad_cger = MyBase.SetStringAsString( value)
			End If
		End Set
	End Property
	''' <summary>
	''' Text round-trips through GetDateTimeAsString and SetDateTimeAsString. The format those base
	''' methods use decides what text is accepted.
	''' </summary>
	Public Overridable Property s_DataCad_cger As String
		Get
			If IsColumnNull(ColumnNames.DataCad_cger)
			  Return String.Empty
			Else
			  Return MyBase.GetDateTimeAsString(ColumnNames.DataCad_cger)
			End If
		End Get
		Set
			If String.Empty = value Then
			  MyBase.SetColumnNull(ColumnNames.DataCad_cger)
			Else
			  DataCad_cger = MyBase.SetDateTimeAsString( value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same byte handling as s_Anexos_Cger. "0" stores the byte 0, while "" stores null.
	''' </summary>
	Public Overridable Property s_AtInat_cger As String
		Get
			If IsColumnNull(ColumnNames.AtInat_cger)
			  Return String.Empty
			Else
			  Return MyBase.GetByteAsString(ColumnNames.AtInat_cger)
			End If
		End Get
		Set
			If String.Empty = value Then
			  MyBase.SetColumnNull(ColumnNames.AtInat_cger)
			Else
			  AtInat_cger = MyBase.SetByteAsString( value)
			End If
		End Set
	End Property
	''' <summary>
	''' "0" stores the integer 0, which stays distinct from "" because "" stores null and reads back
	''' as String.Empty.
	''' </summary>
	Public Overridable Property s_NumVcwf_CGer As String
		Get
			If IsColumnNull(ColumnNames.NumVcwf_CGer)
			  Return String.Empty
			Else
			  Return MyBase.GetIntegerAsString(ColumnNames.NumVcwf_CGer)
			End If
		End Get
		Set
			If String.Empty = value Then
			  MyBase.SetColumnNull(ColumnNames.NumVcwf_CGer)
			Else
			  NumVcwf_CGer = MyBase.SetIntegerAsString( value)
			End If
		End Set
	End Property
	''' <summary>
	''' Text goes through GetBooleanAsString and SetBooleanAsString. The empty string stores null
	''' even though AddNew never sets this column to null.
	''' </summary>
	Public Overridable Property s_GerarAvaliacao_cger As String
		Get
			If IsColumnNull(ColumnNames.GerarAvaliacao_cger)
			  Return String.Empty
			Else
			  Return MyBase.GetBooleanAsString(ColumnNames.GerarAvaliacao_cger)
			End If
		End Get
		Set
			If String.Empty = value Then
			  MyBase.SetColumnNull(ColumnNames.GerarAvaliacao_cger)
			Else
			  GerarAvaliacao_cger = MyBase.SetBooleanAsString( value)
			End If
		End Set
	End Property

#End Region	
	
	
#Region "Where Clause"
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' One WhereClause per entity, created on first access and bound to this entity, so all
	''' conditions it builds land on this entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	<ComVisible(False)>
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			' The entity is kept only to reach its Query and QuerySource when conditions are
			' registered.
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					' Created once per WhereClause and reused, holding a back-reference to this
					' clause to reach the entity.
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		<ComVisible(False)>
        Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

            Public ReadOnly Property Codigo_cger() As WhereParameter
                Get
                    ' Column name, ADODB parameter definition and Equal operand together form the
                    ' condition. Equal is the starting operand for every column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, before the caller sets any value on
                    ' the returned parameter.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Desc_cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_cger, Parameters.Desc_cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Anexos_Cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodCategPai_cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCategPai_cger, Parameters.CodCategPai_cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cger, Parameters.DataCad_cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AtInat_cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumVcwf_CGer() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVcwf_CGer, Parameters.NumVcwf_CGer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property GerarAvaliacao_cger() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.GerarAvaliacao_cger, Parameters.GerarAvaliacao_cger, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Returns the tear-off condition created on first read, and the same object afterwards.
		''' Repeated reads through this property register only one condition for the column until
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As WhereParameter 
			Get
				If _Codigo_cger_W Is Nothing Then
					_Codigo_cger_W = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_W
			End Get
		End Property

		Private _Codigo_cger_W As WhereParameter = Nothing
		Public ReadOnly Property Desc_cger() As WhereParameter 
			Get
				If _Desc_cger_W Is Nothing Then
					_Desc_cger_W = TearOff.Desc_cger
				End If
				Return _Desc_cger_W
			End Get
		End Property

		Private _Desc_cger_W As WhereParameter = Nothing
		Public ReadOnly Property Anexos_Cger() As WhereParameter 
			Get
				If _Anexos_Cger_W Is Nothing Then
					_Anexos_Cger_W = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_W
			End Get
		End Property

		Private _Anexos_Cger_W As WhereParameter = Nothing
		Public ReadOnly Property CodCategPai_cger() As WhereParameter 
			Get
				If _CodCategPai_cger_W Is Nothing Then
					_CodCategPai_cger_W = TearOff.CodCategPai_cger
				End If
				Return _CodCategPai_cger_W
			End Get
		End Property

		Private _CodCategPai_cger_W As WhereParameter = Nothing
		Public ReadOnly Property UsrCad_cger() As WhereParameter 
			Get
				If _UsrCad_cger_W Is Nothing Then
					_UsrCad_cger_W = TearOff.UsrCad_cger
				End If
				Return _UsrCad_cger_W
			End Get
		End Property

		Private _UsrCad_cger_W As WhereParameter = Nothing
		Public ReadOnly Property DataCad_cger() As WhereParameter 
			Get
				If _DataCad_cger_W Is Nothing Then
					_DataCad_cger_W = TearOff.DataCad_cger
				End If
				Return _DataCad_cger_W
			End Get
		End Property

		Private _DataCad_cger_W As WhereParameter = Nothing
		Public ReadOnly Property AtInat_cger() As WhereParameter 
			Get
				If _AtInat_cger_W Is Nothing Then
					_AtInat_cger_W = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_W
			End Get
		End Property

		Private _AtInat_cger_W As WhereParameter = Nothing
		Public ReadOnly Property NumVcwf_CGer() As WhereParameter 
			Get
				If _NumVcwf_CGer_W Is Nothing Then
					_NumVcwf_CGer_W = TearOff.NumVcwf_CGer
				End If
				Return _NumVcwf_CGer_W
			End Get
		End Property

		Private _NumVcwf_CGer_W As WhereParameter = Nothing
		Public ReadOnly Property GerarAvaliacao_cger() As WhereParameter 
			Get
				If _GerarAvaliacao_cger_W Is Nothing Then
					_GerarAvaliacao_cger_W = TearOff.GerarAvaliacao_cger
				End If
				Return _GerarAvaliacao_cger_W
			End Get
		End Property

		Private _GerarAvaliacao_cger_W As WhereParameter = Nothing

			''' <summary>
			''' Nulls every cached condition and flushes all where parameters from the Query. Both
			''' steps are needed: flushing alone would leave cached properties returning
			''' unregistered parameters, and nulling alone would leave old conditions in the next
			''' query.
			''' </summary>
			Public Sub WhereClauseReset()

			_Codigo_cger_W = Nothing
				_Desc_cger_W = Nothing
				_Anexos_Cger_W = Nothing
				_CodCategPai_cger_W = Nothing
				_UsrCad_cger_W = Nothing
				_DataCad_cger_W = Nothing
				_AtInat_cger_W = Nothing
				_NumVcwf_CGer_W = Nothing
				_GerarAvaliacao_cger_W = Nothing
					' Flushes the where parameters of the whole Query, including any added through
					' TearOff, not only the cached ones.
					Me._entity.Query.FlushWhereParameters()

			End Sub
	
		''' <summary>
		''' Typed as BusinessEntity. Only its Query and QuerySource members are used by this clause.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

#End Region	

#Region "Aggregate Clause"
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' One AggregateClause per entity, created lazily and tied to this entity's Query.
	''' </summary>
	Public ReadOnly Property [Aggregate]() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	<ComVisible(False)>
    Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
    Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
        Public ReadOnly Property Codigo_cger() As AggregateParameter
            Get
                ' No operand is given here, unlike the where tear-offs. The parameter carries only
                ' the column name and its ADODB definition.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property
        Public ReadOnly Property Desc_cger() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_cger, Parameters.Desc_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property
        Public ReadOnly Property Anexos_Cger() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property
        Public ReadOnly Property CodCategPai_cger() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCategPai_cger, Parameters.CodCategPai_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property
        Public ReadOnly Property UsrCad_cger() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property
        Public ReadOnly Property DataCad_cger() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cger, Parameters.DataCad_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property
        Public ReadOnly Property AtInat_cger() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property
        Public ReadOnly Property NumVcwf_CGer() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVcwf_CGer, Parameters.NumVcwf_CGer)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property
        Public ReadOnly Property GerarAvaliacao_cger() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GerarAvaliacao_cger, Parameters.GerarAvaliacao_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

		''' <summary>
		''' Cached per AggregateClause, so reading it repeatedly adds one aggregate for the column
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As AggregateParameter 
			Get
				If _Codigo_cger_W Is Nothing Then
					_Codigo_cger_W = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_W
			End Get
		End Property

		Private _Codigo_cger_W As AggregateParameter = Nothing
		Public ReadOnly Property Desc_cger() As AggregateParameter 
			Get
				If _Desc_cger_W Is Nothing Then
					_Desc_cger_W = TearOff.Desc_cger
				End If
				Return _Desc_cger_W
			End Get
		End Property

		Private _Desc_cger_W As AggregateParameter = Nothing
		Public ReadOnly Property Anexos_Cger() As AggregateParameter 
			Get
				If _Anexos_Cger_W Is Nothing Then
					_Anexos_Cger_W = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_W
			End Get
		End Property

		Private _Anexos_Cger_W As AggregateParameter = Nothing
		Public ReadOnly Property CodCategPai_cger() As AggregateParameter 
			Get
				If _CodCategPai_cger_W Is Nothing Then
					_CodCategPai_cger_W = TearOff.CodCategPai_cger
				End If
				Return _CodCategPai_cger_W
			End Get
		End Property

		Private _CodCategPai_cger_W As AggregateParameter = Nothing
		Public ReadOnly Property UsrCad_cger() As AggregateParameter 
			Get
				If _UsrCad_cger_W Is Nothing Then
					_UsrCad_cger_W = TearOff.UsrCad_cger
				End If
				Return _UsrCad_cger_W
			End Get
		End Property

		Private _UsrCad_cger_W As AggregateParameter = Nothing
		Public ReadOnly Property DataCad_cger() As AggregateParameter 
			Get
				If _DataCad_cger_W Is Nothing Then
					_DataCad_cger_W = TearOff.DataCad_cger
				End If
				Return _DataCad_cger_W
			End Get
		End Property

		Private _DataCad_cger_W As AggregateParameter = Nothing
		Public ReadOnly Property AtInat_cger() As AggregateParameter 
			Get
				If _AtInat_cger_W Is Nothing Then
					_AtInat_cger_W = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_W
			End Get
		End Property

		Private _AtInat_cger_W As AggregateParameter = Nothing
		Public ReadOnly Property NumVcwf_CGer() As AggregateParameter 
			Get
				If _NumVcwf_CGer_W Is Nothing Then
					_NumVcwf_CGer_W = TearOff.NumVcwf_CGer
				End If
				Return _NumVcwf_CGer_W
			End Get
		End Property

		Private _NumVcwf_CGer_W As AggregateParameter = Nothing
		Public ReadOnly Property GerarAvaliacao_cger() As AggregateParameter 
			Get
				If _GerarAvaliacao_cger_W Is Nothing Then
					_GerarAvaliacao_cger_W = TearOff.GerarAvaliacao_cger
				End If
				Return _GerarAvaliacao_cger_W
			End Get
		End Property

		Private _GerarAvaliacao_cger_W As AggregateParameter = Nothing

			''' <summary>
			''' Nulls every cached aggregate and flushes the Query's aggregate list, for the same
			''' paired reason as WhereClauseReset.
			''' </summary>
			Public Sub AggregateClauseReset()

			_Codigo_cger_W = Nothing
				_Desc_cger_W = Nothing
				_Anexos_Cger_W = Nothing
				_CodCategPai_cger_W = Nothing
				_UsrCad_cger_W = Nothing
				_DataCad_cger_W = Nothing
				_AtInat_cger_W = Nothing
				_NumVcwf_CGer_W = Nothing
				_GerarAvaliacao_cger_W = Nothing
					Me._entity.Query.FlushAggregateParameters()

			End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		End Class	
#End Region	

    ''' <summary>
    ''' Builds a text command with one "?" placeholder per parameter, taking the column list from
    ''' the parameter names.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strColumns As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters fills the collection first because the loop below derives both the
        ' column list and the placeholder count from it.
        CreateParameters(cmd)

        ' Stripping "@" from each parameter name gives the column name. Columns and "?"
        ' placeholders come out in the order CreateParameters appends them, which is the order
        ' positional placeholders bind in.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            strColumns.Append("[")
            strColumns.Append(param.Name.Replace("@", ""))
            strColumns.Append("],")

            strValues.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma of each builder. With the nine
        ' parameters the text becomes INSERT INTO [CategoriasDeComentario]
        ' ([Codigo_cger],...,[GerarAvaliacao_cger]) VALUES (?,?,?,?,?,?,?,?,?). An empty
        ' collection would give a length of -1, which StringBuilder rejects, but CreateParameters
        ' always appends nine.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd

    End Function
    ''' <summary>
    ''' Appends all nine parameters, the key included, and lets the base GetSQLUpdate write the
    ''' statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
    ''' <summary>
    ''' Binds only the key parameter. The text starts with the declaration from
    ''' CriaDeclaracaoParametros, and "+=" keeps that declaration in front of the appended DELETE
    ''' FROM [table] WHERE and the base primary-key fragment.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strParams As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only Codigo_cger is appended, matching the single entry returned by GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.Codigo_cger)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd


    End Function
    ''' <summary>
    ''' The append order here fixes the INSERT column order and its placeholder order, and the
    ''' update command receives the same collection. A new column needs an entry here as well as in
    ''' ColumnNames, Parameters and the properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Codigo_cger)
        cmd.Parameters.Append(Parameters.Desc_cger)
        cmd.Parameters.Append(Parameters.Anexos_Cger)
        cmd.Parameters.Append(Parameters.CodCategPai_cger)
        cmd.Parameters.Append(Parameters.UsrCad_cger)
        cmd.Parameters.Append(Parameters.DataCad_cger)
        cmd.Parameters.Append(Parameters.AtInat_cger)
        cmd.Parameters.Append(Parameters.NumVcwf_CGer)
        cmd.Parameters.Append(Parameters.GerarAvaliacao_cger)


    End Sub

    ''' <summary>
    ''' Codigo_cger is the only key column. LoadByPrimaryKey and GetDeleteCommand each bind exactly
    ''' this one parameter.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Codigo_cger"}
    End Function
    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward, clamping
    ''' out-of-range values. Zero or negative goes to the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or beyond RowCount moves the cursor to the last row. From the first row,
        ' RowCount - 1 calls to MoveNext leave it on the last row.
        If (Index >= Me.RowCount) Then
            Me.Rewind()

            ' With RowCount 0, any Index of 0 or more takes this branch. The loop from 0 to -2
            ' then does not run, so the call ends after Rewind.
            For i As Integer = 0 To Me.RowCount - 2

                Me.MoveNext()

            Next
        ElseIf (Index <= 0) Then
            ' Index zero or below, when rows exist, stays on the first row after Rewind.
            Me.Rewind()
        Else

            Me.Rewind()

            ' From the first row, Index calls to MoveNext reach row Index. For Index = 3 the loop
            ' runs for i = 0, 1 and 2 and stops on the fourth row.
            For i As Integer = 0 To Index - 1

                Me.MoveNext()

            Next
        End If

    End Sub

#Region "Joins"


    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first access and handed to Query.SetJoins once. Every later alias lookup and join
    ''' condition therefore goes into the list the Query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        Public Sub New()
            MyBase.New()
        End Sub
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    ' A fresh wrapper per lookup means the cached condition fields of a JoinClause
                    ' last only as long as the caller keeps that wrapper.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' Forwards the column name to the joined parameter's result-column list, with no check
        ''' that the column exists in the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and every cached field together. Without the cache reset, the
        ''' properties would keep returning conditions no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_cger_J = Nothing
            Me._Desc_cger_J = Nothing
            Me._Anexos_Cger_J = Nothing
            Me._CodCategPai_cger_J = Nothing
            Me._UsrCad_cger_J = Nothing
            Me._DataCad_cger_J = Nothing
            Me._AtInat_cger_J = Nothing
            Me._NumVcwf_CGer_J = Nothing
            Me._GerarAvaliacao_cger_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim col As String
            If FromJoinClause Is Nothing Then
                col = ColumnParameter.Name.Replace("@", "")
            Else
                col = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim join As JoinCondition

            ' An entry already under the same key is returned unchanged, so the ColumnParameter
            ' and Operand of a later call for that key are not applied.
            If (Me._joinparameter.JoinConditions.ContainsKey(col)) Then
                join = Me._joinparameter.JoinConditions(col)
            Else
                join = New JoinCondition(col, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)

            End If


            Return join
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. Across separate wrappers from the Joins indexer, the key
        ''' lookup in TearOffJoinParameter is what prevents duplicate conditions on a column.
        ''' </summary>
        Public ReadOnly Property Codigo_cger() As JoinCondition
            Get
                If Me._Codigo_cger_J Is Nothing Then
                    Me._Codigo_cger_J = Me.TearOff.Codigo_cger
                End If
                Return Me._Codigo_cger_J
            End Get
        End Property

        Private _Codigo_cger_J As JoinCondition = Nothing
        Public ReadOnly Property Desc_cger() As JoinCondition
            Get
                If Me._Desc_cger_J Is Nothing Then
                    Me._Desc_cger_J = Me.TearOff.Desc_cger
                End If
                Return Me._Desc_cger_J
            End Get
        End Property

        Private _Desc_cger_J As JoinCondition = Nothing
        Public ReadOnly Property Anexos_Cger() As JoinCondition
            Get
                If Me._Anexos_Cger_J Is Nothing Then
                    Me._Anexos_Cger_J = Me.TearOff.Anexos_Cger
                End If
                Return Me._Anexos_Cger_J
            End Get
        End Property

        Private _Anexos_Cger_J As JoinCondition = Nothing
        Public ReadOnly Property CodCategPai_cger() As JoinCondition
            Get
                If Me._CodCategPai_cger_J Is Nothing Then
                    Me._CodCategPai_cger_J = Me.TearOff.CodCategPai_cger
                End If
                Return Me._CodCategPai_cger_J
            End Get
        End Property

        Private _CodCategPai_cger_J As JoinCondition = Nothing
        Public ReadOnly Property UsrCad_cger() As JoinCondition
            Get
                If Me._UsrCad_cger_J Is Nothing Then
                    Me._UsrCad_cger_J = Me.TearOff.UsrCad_cger
                End If
                Return Me._UsrCad_cger_J
            End Get
        End Property

        Private _UsrCad_cger_J As JoinCondition = Nothing
        Public ReadOnly Property DataCad_cger() As JoinCondition
            Get
                If Me._DataCad_cger_J Is Nothing Then
                    Me._DataCad_cger_J = Me.TearOff.DataCad_cger
                End If
                Return Me._DataCad_cger_J
            End Get
        End Property

        Private _DataCad_cger_J As JoinCondition = Nothing
        Public ReadOnly Property AtInat_cger() As JoinCondition
            Get
                If Me._AtInat_cger_J Is Nothing Then
                    Me._AtInat_cger_J = Me.TearOff.AtInat_cger
                End If
                Return Me._AtInat_cger_J
            End Get
        End Property

        Private _AtInat_cger_J As JoinCondition = Nothing
        Public ReadOnly Property NumVcwf_CGer() As JoinCondition
            Get
                If Me._NumVcwf_CGer_J Is Nothing Then
                    Me._NumVcwf_CGer_J = Me.TearOff.NumVcwf_CGer
                End If
                Return Me._NumVcwf_CGer_J
            End Get
        End Property

        Private _NumVcwf_CGer_J As JoinCondition = Nothing
        Public ReadOnly Property GerarAvaliacao_cger() As JoinCondition
            Get
                If Me._GerarAvaliacao_cger_J Is Nothing Then
                    Me._GerarAvaliacao_cger_J = Me.TearOff.GerarAvaliacao_cger
                End If
                Return Me._GerarAvaliacao_cger_J
            End Get
        End Property

        Private _GerarAvaliacao_cger_J As JoinCondition = Nothing

        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal JClause As JoinParameter)
                Me._clause = JClause
            End Sub

            Public ReadOnly Property Codigo_cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The bare column name is the same key that AddJoinCondition builds when
                    ' FromJoinClause is Nothing, so both routes look up one entry for a column.
                    If Me._clause.JoinConditions.ContainsKey("Codigo_cger") Then
                        where = Me._clause.JoinConditions("Codigo_cger")
                    Else
                        where = New JoinCondition("Codigo_cger", Parameters.Codigo_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeComentario")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Desc_cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Desc_cger") Then
                        where = Me._clause.JoinConditions("Desc_cger")
                    Else
                        where = New JoinCondition("Desc_cger", Parameters.Desc_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeComentario")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Anexos_Cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Anexos_Cger") Then
                        where = Me._clause.JoinConditions("Anexos_Cger")
                    Else
                        where = New JoinCondition("Anexos_Cger", Parameters.Anexos_Cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeComentario")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodCategPai_cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodCategPai_cger") Then
                        where = Me._clause.JoinConditions("CodCategPai_cger")
                    Else
                        where = New JoinCondition("CodCategPai_cger", Parameters.CodCategPai_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeComentario")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_cger") Then
                        where = Me._clause.JoinConditions("UsrCad_cger")
                    Else
                        where = New JoinCondition("UsrCad_cger", Parameters.UsrCad_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeComentario")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_cger") Then
                        where = Me._clause.JoinConditions("DataCad_cger")
                    Else
                        where = New JoinCondition("DataCad_cger", Parameters.DataCad_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeComentario")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property AtInat_cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("AtInat_cger") Then
                        where = Me._clause.JoinConditions("AtInat_cger")
                    Else
                        where = New JoinCondition("AtInat_cger", Parameters.AtInat_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeComentario")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumVcwf_CGer() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumVcwf_CGer") Then
                        where = Me._clause.JoinConditions("NumVcwf_CGer")
                    Else
                        where = New JoinCondition("NumVcwf_CGer", Parameters.NumVcwf_CGer, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeComentario")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property GerarAvaliacao_cger() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("GerarAvaliacao_cger") Then
                        where = Me._clause.JoinConditions("GerarAvaliacao_cger")
                    Else
                        where = New JoinCondition("GerarAvaliacao_cger", Parameters.GerarAvaliacao_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeComentario")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter

        End Class
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Created once per JoinClause over the same JoinParameter, so the tear-off and
        ''' AddJoinCondition work on one condition dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property

    End Class


#End Region

    ''' <summary>
    ''' The Catch only rethrows with a bare Throw, which keeps the original exception and stack
    ''' trace. The validation itself is the not-null check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCategoriasDeComentarioInfo As CategoriasDeComentarioInfo)
        Try
            ValidaDadosNotNull(objCategoriasDeComentarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_cger As String)

    End Sub


    ''' <summary>
    ''' Collects the name of each required column whose value is Nothing, each followed by a comma,
    ''' and throws once for all of them. When both are missing the list is "Codigo_cger,Desc_cger,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objCategoriasDeComentarioInfo As CategoriasDeComentarioInfo)
        Dim Camposvalidacao As String = ""
        Try
            ' "Is Nothing" compares references, so an empty string passes this check and only an
            ' unset value fails.
            If objCategoriasDeComentarioInfo.Codigo_cger Is Nothing Then
                Camposvalidacao = Camposvalidacao + "Codigo_cger,"
            End If

            If objCategoriasDeComentarioInfo.Desc_cger Is Nothing Then
                Camposvalidacao = Camposvalidacao + "Desc_cger,"
            End If
            If Camposvalidacao <> "" Then
                ' Throws only when at least one name was collected. The collected list goes in the
                ' second argument, and the first is an empty string.
                Throw New ExceptionValoresInvalidos("", Camposvalidacao)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into the row set, either into the row that already has the same key or
    ''' into a newly added row. Validation runs first, so a missing key or description adds nothing.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCategoriasDeComentarioInfo As CategoriasDeComentarioInfo)        
        Try
            ValidaDados(objCategoriasDeComentarioInfo)
            '--------------------------------------------------------------------------------------------
            'Adição de Uma nova linha na Tabela
            '-------------------------------------------------------------------------------------------- 
            If (MyBase.RowCount) Then
                MyBase.FindByPrimaryKey(objCategoriasDeComentarioInfo)
                ' EOF after FindByPrimaryKey means the key was not found, so a row is added.
                ' Otherwise the found row stays current and the assignments below overwrite it.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()

            End If
            ' Key and description are assigned directly because validation has ensured neither is
            ' Nothing.
            Me.Codigo_cger = objCategoriasDeComentarioInfo.Codigo_cger

            Me.Desc_cger = objCategoriasDeComentarioInfo.Desc_cger

            ' A null column in the info becomes a null column in the row, instead of the info
            ' property's value being copied. The same rule applies to each optional column that
            ' follows.
            If objCategoriasDeComentarioInfo.IsColumnNull(objCategoriasDeComentarioInfo.ColumnNames().Anexos_Cger) Then
                MyBase.SetColumnNull(objCategoriasDeComentarioInfo.ColumnNames().Anexos_Cger)
            Else
                Me.Anexos_Cger = objCategoriasDeComentarioInfo.Anexos_Cger
            End If

            If objCategoriasDeComentarioInfo.IsColumnNull(objCategoriasDeComentarioInfo.ColumnNames().CodCategPai_cger) Then
                MyBase.SetColumnNull(objCategoriasDeComentarioInfo.ColumnNames().CodCategPai_cger)
            Else
                Me.CodCategPai_cger = objCategoriasDeComentarioInfo.CodCategPai_cger
            End If

            If objCategoriasDeComentarioInfo.IsColumnNull(objCategoriasDeComentarioInfo.ColumnNames().UsrCad_cger) Then
                MyBase.SetColumnNull(objCategoriasDeComentarioInfo.ColumnNames().UsrCad_cger)
            Else
                Me.UsrCad_cger = objCategoriasDeComentarioInfo.UsrCad_cger
            End If

            If objCategoriasDeComentarioInfo.IsColumnNull(objCategoriasDeComentarioInfo.ColumnNames().DataCad_cger) Then
                MyBase.SetColumnNull(objCategoriasDeComentarioInfo.ColumnNames().DataCad_cger)
            Else
                Me.DataCad_cger = objCategoriasDeComentarioInfo.DataCad_cger
            End If

            If objCategoriasDeComentarioInfo.IsColumnNull(objCategoriasDeComentarioInfo.ColumnNames().AtInat_cger) Then
                MyBase.SetColumnNull(objCategoriasDeComentarioInfo.ColumnNames().AtInat_cger)
            Else
                Me.AtInat_cger = objCategoriasDeComentarioInfo.AtInat_cger
            End If

            If objCategoriasDeComentarioInfo.IsColumnNull(objCategoriasDeComentarioInfo.ColumnNames().NumVcwf_CGer) Then
                MyBase.SetColumnNull(objCategoriasDeComentarioInfo.ColumnNames().NumVcwf_CGer)
            Else
                Me.NumVcwf_CGer = objCategoriasDeComentarioInfo.NumVcwf_CGer
            End If

            ' Copied with no null check, so the row always receives the info's Boolean value for
            ' this column.
            Me.GerarAvaliacao_cger = objCategoriasDeComentarioInfo.GerarAvaliacao_cger
        Catch ex As Exception
            Throw
        End Try

    End Sub


     ''' <summary>
     ''' Validation runs before MyBase.Insert, so an info missing Codigo_cger or Desc_cger throws
     ''' without the base insert being reached.
     ''' </summary>
     Public Sub Insert(ByVal objCategoriasDeComentarioInfo As CategoriasDeComentarioInfo)
        Try
            ValidaDados(objCategoriasDeComentarioInfo)
            MyBase.Insert(objCategoriasDeComentarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

   
     ''' <summary>
     ''' Same ordering as Insert: the not-null check must pass before the base Alter runs.
     ''' </summary>
     Public Sub Alter(ByVal objCategoriasDeComentarioInfo As CategoriasDeComentarioInfo)
        Try
            ValidaDados(objCategoriasDeComentarioInfo)
            MyBase.Alter(objCategoriasDeComentarioInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the key and forwards it to the info overload, so ValidaDELETE
    ''' runs twice: once here and once there.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Codigo_cger As String)
        Try
            ValidaDELETE(Codigo_cger)
            Dim objCategoriasDeComentarioInfo As CategoriasDeComentarioInfo = New CategoriasDeComentarioInfo()
            objCategoriasDeComentarioInfo.Codigo_cger = Codigo_cger
            Delete(objCategoriasDeComentarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
   ''' <summary>
   ''' Deletes through the base and then removes the same key from the rows already loaded, so the
   ''' in-memory set stays in line with the deletion.
   ''' </summary>
   Public Overloads Sub Delete(ByVal objCategoriasDeComentarioInfo As CategoriasDeComentarioInfo)
        Dim objCategoriasDeComentario As CategoriasDeComentario = New CategoriasDeComentario()
        Try
            ValidaDELETE(objCategoriasDeComentarioInfo.Codigo_cger)
            MyBase.Delete(objCategoriasDeComentarioInfo)
            If (MyBase.RowCount) Then
                ' FindByPrimaryKey moves the cursor, so position and filter are saved first and
                ' restored afterwards. The caller's current row is then unchanged apart from the
                ' removed one.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim LookupVar As CategoriasDeComentarioInfo = New CategoriasDeComentarioInfo()
                ' The lookup info carries only the key, which is all FindByPrimaryKey needs to
                ' locate the row.
                LookupVar.Codigo_cger = objCategoriasDeComentarioInfo.Codigo_cger

                MyBase.FindByPrimaryKey(LookupVar)
                If Not (Me.DefaultView.EOF) Then
                    ' Delete and AcceptChanges both affect only the current record, which is the
                    ' one FindByPrimaryKey positioned on.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. Each nullable column is copied only when it
    ''' is not null, so an unset info property stands for a null column.
    ''' </summary>
    Public Function GetInfoData() As CategoriasDeComentarioInfo
        Dim objCategoriasDeComentarioInfo As CategoriasDeComentarioInfo = New CategoriasDeComentarioInfo()

        ' A blank info object is returned when the view is at EOF or at BOF, where there is no
        ' current row. Otherwise the current row is copied.
        If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then
            ' Key, description and GerarAvaliacao_cger are copied as read, while the remaining
            ' columns are guarded by IsColumnNull checks on the row.
            objCategoriasDeComentarioInfo.Codigo_cger = Me.Codigo_cger
            objCategoriasDeComentarioInfo.Desc_cger = Me.Desc_cger
            If Not MyBase.IsColumnNull(objCategoriasDeComentarioInfo.ColumnNames().Anexos_Cger) Then
                objCategoriasDeComentarioInfo.Anexos_Cger = Me.Anexos_Cger
            End If

            If Not MyBase.IsColumnNull(objCategoriasDeComentarioInfo.ColumnNames().CodCategPai_cger) Then
                objCategoriasDeComentarioInfo.CodCategPai_cger = Me.CodCategPai_cger
            End If

            If Not MyBase.IsColumnNull(objCategoriasDeComentarioInfo.ColumnNames().UsrCad_cger) Then
                objCategoriasDeComentarioInfo.UsrCad_cger = Me.UsrCad_cger
            End If

            If Not MyBase.IsColumnNull(objCategoriasDeComentarioInfo.ColumnNames().DataCad_cger) Then
                objCategoriasDeComentarioInfo.DataCad_cger = Me.DataCad_cger
            End If

            If Not MyBase.IsColumnNull(objCategoriasDeComentarioInfo.ColumnNames().AtInat_cger) Then
                objCategoriasDeComentarioInfo.AtInat_cger = Me.AtInat_cger
            End If

            If Not MyBase.IsColumnNull(objCategoriasDeComentarioInfo.ColumnNames().NumVcwf_CGer) Then
                objCategoriasDeComentarioInfo.NumVcwf_CGer = Me.NumVcwf_CGer
            End If

            objCategoriasDeComentarioInfo.GerarAvaliacao_cger = Me.GerarAvaliacao_cger           
        End If

        Return objCategoriasDeComentarioInfo
    End Function


End Class
