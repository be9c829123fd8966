' Maps one database table, named in QuerySource, onto a data-access entity built on
' SqlClientEntity. Rows are loaded into the base recordset. They are read and written through
' typed and string properties that each resolve a column Field through GetField. Three nested
' builders add filter, aggregate and join conditions to the shared Query object, and each keeps
' lazily created per-column caches. The INSERT, UPDATE and DELETE commands all use positional "?"
' placeholders, so their text must follow the order in which CreateParameters appends parameters.
' The Info-based methods at the end validate required columns first and then hand the work to the
' base class or to the loaded rows.
#Region "Usings"
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Reflection
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text

#End Region

''' <summary>
''' Declared MustInherit, so callers work through a derived class. The shown code itself creates
''' EquipamentoProtecaoIndividual instances, both as the concrete entity and as the type of a local
''' in Delete.
''' </summary>
Public MustInherit Class _EquipamentoProtecaoIndividual
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one cached Field slot per column. Every typed property passes its slot to GetField
	''' together with the column name, so the slots are only reached through those calls.
	''' </summary>
	Private fields As MyFields = New MyFields

	''' <summary>
	''' Each SQL statement this class builds, and each where condition it registers, takes its table
	''' name from QuerySource. Changing it here retargets all of them at once.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "EquipamentoProtecaoIndividual"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table into the entity and returns the Boolean result of LoadFromSql.
	''' It passes no parameter dictionary because the text has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim dicParametros As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, dicParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Builds a parameter-declaration prefix from the single key parameter, then the SELECT, then
	''' the primary-key condition. It loads the result through the same LoadFromSql path as LoadAll.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_epi As Integer) As Boolean
		Dim dicParametros As ListDictionary = New ListDictionary
		Dim strWhere As String = ""

		dicParametros.Add(Parameters.Num_epi, Num_epi)

		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(dicParametros)
		' At this point strWhere is still empty, so the text ends in "WHERE ". The real condition
		' from GetWherePrimaryKey is added only when the strings are joined in the Return.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		' The key condition is fetched after the SELECT text is built. That is safe only because
		' strSQL & strWhere is evaluated at the Return, after this assignment.
		strWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQL & strWhere, dicParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The Static local lives once per entity instance, so repeated calls on the same entity return
	''' the same column-name object instead of creating a new one.
	''' </summary>
	Public Function ColumnNamesCOM() As EquipamentoProtecaoIndividualColumnNames
		Static objColumnNames As EquipamentoProtecaoIndividualColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New EquipamentoProtecaoIndividualColumnNames
		End If
		Return objColumnNames
	End Function

#Region "Properties"

	''' <summary>
	''' The typed properties get and set values on the current row of the loaded recordset. Each one
	''' resolves its Field through GetField with the cached slot and the literal column name, and
	''' these names must match the ColumnNames constants.
	''' </summary>
	Public Overridable Property Num_epi() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_epi, "Num_epi"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_epi, "Num_epi"), Value)
		End Set
	End Property

	Public Overridable Property CodIns_epi() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodIns_epi, "CodIns_epi"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodIns_epi, "CodIns_epi"), Value)
		End Set
	End Property

	Public Overridable Property CertifAprovDocAval_epi() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CertifAprovDocAval_epi, "CertifAprovDocAval_epi"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CertifAprovDocAval_epi, "CertifAprovDocAval_epi"), Value)
		End Set
	End Property

	''' <summary>
	''' Stored as Byte, which matches the TinyInt parameter declared for this column in Parameters.
	''' Values outside 0 to 255 cannot be assigned through this property.
	''' </summary>
	Public Overridable Property AtivoInativo_epi() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtivoInativo_epi, "AtivoInativo_epi"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtivoInativo_epi, "AtivoInativo_epi"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_epi() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_epi, "UsrAlt_epi"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_epi, "UsrAlt_epi"), Value)
		End Set
	End Property

	''' <summary>
	''' Shares its column with s_DataAlt_epi. The string setter parses the text and then assigns
	''' through this property.
	''' </summary>
	Public Overridable Property DataAlt_epi() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_epi, "DataAlt_epi"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_epi, "DataAlt_epi"), Value)
		End Set
	End Property

	Public Overridable Property Anexo_epi() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexo_epi, "Anexo_epi"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexo_epi, "Anexo_epi"), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' The s_ properties give a text view of each column in which database NULL and the empty
	''' string stand for each other. Reading a NULL column gives String.Empty, and assigning
	''' String.Empty sets the column to NULL.
	''' </summary>
	Public Overridable Property s_Num_epi() As String
		Get
			If MyBase.IsColumnNull("Num_epi") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_epi, "Num_epi"))
			End If
		End Get
		Set(ByVal Value As String)
			' In VB, comparing a String to Nothing with = counts Nothing as equal to "". So
			' assigning Nothing also sets NULL, rather than reaching the conversion call.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_epi")
			Else
				' The text is converted first and then assigned through the typed property. This
				' keeps one write path per column for both views.
				Me.Num_epi = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns, a blank value cannot be stored through this property. Any empty text
	''' becomes NULL.
	''' </summary>
	Public Overridable Property s_CodIns_epi() As String
		Get
			If MyBase.IsColumnNull("CodIns_epi") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_epi, "CodIns_epi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodIns_epi")
			Else
				Me.CodIns_epi = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CertifAprovDocAval_epi() As String
		Get
			If MyBase.IsColumnNull("CertifAprovDocAval_epi") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CertifAprovDocAval_epi, "CertifAprovDocAval_epi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CertifAprovDocAval_epi")
			Else
				Me.CertifAprovDocAval_epi = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AtivoInativo_epi() As String
		Get
			If MyBase.IsColumnNull("AtivoInativo_epi") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtivoInativo_epi, "AtivoInativo_epi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("AtivoInativo_epi")
			Else
				Me.AtivoInativo_epi = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_epi() As String
		Get
			If MyBase.IsColumnNull("UsrAlt_epi") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_epi, "UsrAlt_epi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrAlt_epi")
			Else
				Me.UsrAlt_epi = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_epi() As String
		Get
			If MyBase.IsColumnNull("DataAlt_epi") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_epi, "DataAlt_epi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataAlt_epi")
			Else
				Me.DataAlt_epi = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexo_epi() As String
		Get
			If MyBase.IsColumnNull("Anexo_epi") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexo_epi, "Anexo_epi"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Anexo_epi")
			Else
				Me.Anexo_epi = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"

	''' <summary>
	''' Builds filter conditions on the entity's Query. Each named property registers one equality
	''' condition for its column the first time it is read and returns that same object afterwards.
	''' </summary>
	<ComVisible(False)> _
    Public Class WhereClause
		
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' The tear-off object is created once per WhereClause and shares this clause's entity.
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
		''' Unlike the cached properties of WhereClause, every read of a TearOff property creates a
		''' new WhereParameter and registers it. Reading TearOff.Num_epi twice adds two conditions
		''' on Num_epi, for example to express a range with two operands.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
        
            ''' <summary>
            ''' Each condition starts with the Equal operand and the column's Parameters entry. It
            ''' is registered under QuerySource, so it applies to this entity's table.
            ''' </summary>
            Public ReadOnly Property Num_epi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_epi, Parameters.Num_epi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_epi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_epi, Parameters.CodIns_epi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CertifAprovDocAval_epi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CertifAprovDocAval_epi, Parameters.CertifAprovDocAval_epi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtivoInativo_epi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtivoInativo_epi, Parameters.AtivoInativo_epi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_epi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_epi, Parameters.UsrAlt_epi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_epi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_epi, Parameters.DataAlt_epi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexo_epi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexo_epi, Parameters.Anexo_epi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

			''' <summary>
			''' The WhereClause that owns this tear-off. Through it the entity's Query and
			''' QuerySource are reached.
			''' </summary>
			Private _clause as WhereClause
        End Class
		#End Region	

		''' <summary>
		''' Caches the first tear-off condition. Reading Where.Num_epi several times sets a value on
		''' one registered condition instead of adding a new one on each access.
		''' </summary>
		Public ReadOnly Property Num_epi() As WhereParameter 
			Get
				If _Num_epi_W Is Nothing Then
					_Num_epi_W = TearOff.Num_epi
				End If
				Return _Num_epi_W
			End Get
		End Property

		Public ReadOnly Property CodIns_epi() As WhereParameter 
			Get
				If _CodIns_epi_W Is Nothing Then
					_CodIns_epi_W = TearOff.CodIns_epi
				End If
				Return _CodIns_epi_W
			End Get
		End Property

		Public ReadOnly Property CertifAprovDocAval_epi() As WhereParameter 
			Get
				If _CertifAprovDocAval_epi_W Is Nothing Then
					_CertifAprovDocAval_epi_W = TearOff.CertifAprovDocAval_epi
				End If
				Return _CertifAprovDocAval_epi_W
			End Get
		End Property

		Public ReadOnly Property AtivoInativo_epi() As WhereParameter 
			Get
				If _AtivoInativo_epi_W Is Nothing Then
					_AtivoInativo_epi_W = TearOff.AtivoInativo_epi
				End If
				Return _AtivoInativo_epi_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_epi() As WhereParameter 
			Get
				If _UsrAlt_epi_W Is Nothing Then
					_UsrAlt_epi_W = TearOff.UsrAlt_epi
				End If
				Return _UsrAlt_epi_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_epi() As WhereParameter 
			Get
				If _DataAlt_epi_W Is Nothing Then
					_DataAlt_epi_W = TearOff.DataAlt_epi
				End If
				Return _DataAlt_epi_W
			End Get
		End Property

		Public ReadOnly Property Anexo_epi() As WhereParameter 
			Get
				If _Anexo_epi_W Is Nothing Then
					_Anexo_epi_W = TearOff.Anexo_epi
				End If
				Return _Anexo_epi_W
			End Get
		End Property

		''' <summary>
		''' The caches start as Nothing, and each is filled on the first read of its property. Once
		''' set, each one stays until WhereClauseReset.
		''' </summary>
		Private _Num_epi_W As WhereParameter = Nothing
		Private _CodIns_epi_W As WhereParameter = Nothing
		Private _CertifAprovDocAval_epi_W As WhereParameter = Nothing
		Private _AtivoInativo_epi_W As WhereParameter = Nothing
		Private _UsrAlt_epi_W As WhereParameter = Nothing
		Private _DataAlt_epi_W As WhereParameter = Nothing
		Private _Anexo_epi_W As WhereParameter = Nothing


        ''' <summary>
        ''' Both the caches and the Query's where list are cleared. If only the Query were flushed,
        ''' the properties would keep returning cached conditions that are no longer registered, and
        ''' setting them would have no effect on the next load.
        ''' </summary>
        Public Sub WhereClauseReset()

			_Num_epi_W = Nothing
			_CodIns_epi_W = Nothing
			_CertifAprovDocAval_epi_W = Nothing
			_AtivoInativo_epi_W = Nothing
			_UsrAlt_epi_W = Nothing
			_DataAlt_epi_W = Nothing
			_Anexo_epi_W = Nothing
				Me._entity.Query.FlushWhereParameters()

        End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	


	''' <summary>
	''' Created once per entity, so every caller shares the same caches and reset state.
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
	''' Mirrors WhereClause for aggregate parameters. Cached properties register a column once, and
	''' TearOff properties register a new AggregateParameter on every read.
	''' </summary>
	<ComVisible(False)> _
    Public Class AggregateClause

    Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created lazily on first use. After that, the same tear-off instance serves every later
		''' call.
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
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		''' <summary>
		''' The aggregate is registered with AddAggregateParameter without the table name. This
		''' differs from the where conditions, which are registered under QuerySource.
		''' </summary>
		Public ReadOnly Property Num_epi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_epi, Parameters.Num_epi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIns_epi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_epi, Parameters.CodIns_epi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CertifAprovDocAval_epi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CertifAprovDocAval_epi, Parameters.CertifAprovDocAval_epi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtivoInativo_epi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtivoInativo_epi, Parameters.AtivoInativo_epi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_epi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_epi, Parameters.UsrAlt_epi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_epi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_epi, Parameters.DataAlt_epi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexo_epi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexo_epi, Parameters.Anexo_epi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Back-reference used to reach the entity's Query when a parameter is registered.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read creates and registers the aggregate for this column, and later reads
		''' return it unchanged until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_epi() As AggregateParameter 
			Get
				If _Num_epi_W Is Nothing Then
					_Num_epi_W = TearOff.Num_epi
				End If
				Return _Num_epi_W
			End Get
		End Property

		Public ReadOnly Property CodIns_epi() As AggregateParameter 
			Get
				If _CodIns_epi_W Is Nothing Then
					_CodIns_epi_W = TearOff.CodIns_epi
				End If
				Return _CodIns_epi_W
			End Get
		End Property

		Public ReadOnly Property CertifAprovDocAval_epi() As AggregateParameter 
			Get
				If _CertifAprovDocAval_epi_W Is Nothing Then
					_CertifAprovDocAval_epi_W = TearOff.CertifAprovDocAval_epi
				End If
				Return _CertifAprovDocAval_epi_W
			End Get
		End Property

		Public ReadOnly Property AtivoInativo_epi() As AggregateParameter 
			Get
				If _AtivoInativo_epi_W Is Nothing Then
					_AtivoInativo_epi_W = TearOff.AtivoInativo_epi
				End If
				Return _AtivoInativo_epi_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_epi() As AggregateParameter 
			Get
				If _UsrAlt_epi_W Is Nothing Then
					_UsrAlt_epi_W = TearOff.UsrAlt_epi
				End If
				Return _UsrAlt_epi_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_epi() As AggregateParameter 
			Get
				If _DataAlt_epi_W Is Nothing Then
					_DataAlt_epi_W = TearOff.DataAlt_epi
				End If
				Return _DataAlt_epi_W
			End Get
		End Property

		Public ReadOnly Property Anexo_epi() As AggregateParameter 
			Get
				If _Anexo_epi_W Is Nothing Then
					_Anexo_epi_W = TearOff.Anexo_epi
				End If
				Return _Anexo_epi_W
			End Get
		End Property

		Private _Num_epi_W As AggregateParameter = Nothing
		Private _CodIns_epi_W As AggregateParameter = Nothing
		Private _CertifAprovDocAval_epi_W As AggregateParameter = Nothing
		Private _AtivoInativo_epi_W As AggregateParameter = Nothing
		Private _UsrAlt_epi_W As AggregateParameter = Nothing
		Private _DataAlt_epi_W As AggregateParameter = Nothing
		Private _Anexo_epi_W As AggregateParameter = Nothing


		''' <summary>
		''' Clears every cached aggregate and then flushes the Query's aggregate list. Both must be
		''' cleared together for the same reason as in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_epi_W = Nothing
		_CodIns_epi_W = Nothing
		_CertifAprovDocAval_epi_W = Nothing
		_AtivoInativo_epi_W = Nothing
		_UsrAlt_epi_W = Nothing
		_DataAlt_epi_W = Nothing
		_Anexo_epi_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

	''' <summary>
	''' The clause is created on first access and kept for the life of the entity.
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
	''' The INSERT lists every column except Num_epi. Num_epi is read back through an output
	''' placeholder set to SCOPE_IDENTITY, so the database assigns the key.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()	
		Dim strCampos As StringBuilder = New StringBuilder
		Dim strParams As StringBuilder = New StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters appends seven parameters, with Num_epi last. The placeholder order
		' below depends on that order.
		CreateParameters(cmd)

		' Builds the column list and the matching "?" list from the same parameters in the same
		' pass, so the positions always line up. Parameter names lose their "@" to become column
		' names, for example @CodIns_epi becomes [CodIns_epi].
		For Each p As UAUADODB.Parameter In cmd.Parameters
			If p.Name <> Parameters.Num_epi.Name Then
				Call strCampos.Append("[")
				Call strCampos.Append(p.Name.Replace("@", ""))
				Call strCampos.Append("],")
			
				Call strParams.Append("?,")
			End If
		Next

   
		Dim ID As UAUADODB.Parameter = New UAUADODB.Parameter() 
    
		' Num_epi is switched to an output parameter so that the value chosen by the database can
		' be read back from the command after it runs.
		ID = cmd.Parameters(Parameters.Num_epi.Name)
		ID.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput            

		' The trailing comma is cut with ToString(0, Length - 1). For six columns, "?,?,?,?,?,?,"
		' (12 characters) becomes "?,?,?,?,?,?". The seventh "?" after SELECT binds to Num_epi
		' because Num_epi is the last parameter appended.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			Me.QuerySource, _
			strCampos.ToString(0, strCampos.Length - 1), _
			strParams.ToString(0, strParams.Length - 1), "?" _
		)
        

		Return cmd

	End Function
	
	''' <summary>
	''' Uses the same parameter list as the insert. The statement text comes from GetSQLUpdate,
	''' which receives the parameters and so must place their values in matching order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        	
		Return cmd
	End Function
	
	''' <summary>
	''' The delete carries only the key parameter. Its condition comes from GetWherePrimaryKey, the
	''' same source LoadByPrimaryKey uses.
	''' </summary>
	Protected overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strSQL As new StringBuilder
        Dim cmd As UAUADODB.Command = new UAUADODB.Command()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.Num_epi)
		
         ' The command text starts with what CriaDeclaracaoParametros produces from the command's
         ' parameters. The DELETE statement is then appended after it.
         cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd
	End Function

	#Region "Parameters"
	''' <summary>
	''' The order here fixes the positional binding of every "?" in the insert and update text.
	''' Moving Num_epi away from the last position would bind the SCOPE_IDENTITY output to a
	''' different column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.CodIns_epi)
		cmd.Parameters.Append(Parameters.CertifAprovDocAval_epi)
		cmd.Parameters.Append(Parameters.AtivoInativo_epi)
		cmd.Parameters.Append(Parameters.UsrAlt_epi)
		cmd.Parameters.Append(Parameters.DataAlt_epi)
		cmd.Parameters.Append(Parameters.Anexo_epi)
		cmd.Parameters.Append(Parameters.Num_epi)

		
	End Sub
	
	''' <summary>
	''' Every property calls CriaADODBAParameter on each access and keeps nothing in this class.
	''' Each caller receives whatever that call returns, typed with the SqlDbType and size given
	''' here.
	''' </summary>
	<ComVisible(False)>Public class Parameters
	
		Public Shared ReadOnly Property Num_epi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_epi", SqlDbType.Int,0)
			End Get
		End Property

		Public Shared ReadOnly Property CodIns_epi As UAUADODB.Parameter
			Get
				' Declared as VarChar with size 10. The other string columns use 255 and 8, and
				' the numeric and date parameters pass 0 as the size.
				Return UAUADODBUtil.CriaADODBAParameter("@CodIns_epi", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property CertifAprovDocAval_epi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CertifAprovDocAval_epi", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property AtivoInativo_epi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtivoInativo_epi", SqlDbType.TinyInt,0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_epi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_epi", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_epi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_epi", SqlDbType.DateTime,0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexo_epi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexo_epi", SqlDbType.TinyInt,0)
			End Get
		End Property


	End Class
	#End Region	
	
	''' <summary>
	''' Num_epi is the only key column, and the base class uses this list for its primary-key
	''' handling.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "Num_epi" }
	End Function
	
	''' <summary>
	''' The same column is also reported as the identity. This agrees with the insert, which leaves
	''' it out of the column list and reads it back afterwards.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_epi"
	End Function


    ''' <summary>
    ''' This positions the cursor by row number, counting from the row Rewind goes to. For example,
    ''' Index 2 with 5 rows makes two MoveNext calls and lands on the third row. Zero or a negative
    ''' Index stays on the first row. Index 5 or more with 5 rows makes 4 MoveNext calls and ends
    ''' on the last row.
    ''' </summary>
    Public Sub Item(Index As Integer)

        ' Also covers an empty recordset. With RowCount 0, any Index of 0 or more lands here, and
        ' the loop from 0 to -2 runs no times, so only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()

            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If


        ' Index 1 rewinds and calls MoveNext once, landing on the second row.
        If Index > 0 Then
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        Else
            Me.Rewind()
        End If
    End Sub
	#Region "Join Clause"

	''' <summary>
	''' The proxy is created once and handed to Query.SetJoins at that moment. Later changes to the
	''' proxy's contents are seen by the same Query without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If me._joins Is Nothing then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Adds a lookup by joined alias on top of ListJoinsParameter. The join entries themselves are
	''' added through the base list.
	''' </summary>
	<ComVisible(False)> _
    Public class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Each read wraps the stored JoinParameter in a new JoinClause, so its per-column caches
		''' start empty. An alias that is not present gives Nothing, and the caller must check for
		''' it before use.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) then
					Dim jc As JoinClause = New JoinClause(MyBase.Item(JoinedAlias))
					Return jc
				Else
					Return Nothing
				End If
			End Get
		End Property
		
	End Class

	''' <summary>
	''' Gives typed access to the conditions of one join entry. All state that persists between
	''' wrappers lives in the wrapped JoinParameter, not in this object.
	''' </summary>
	<ComVisible(False)> _
    Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created once per JoinClause and bound to the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		#Region "TearOff's"
		''' <summary>
		''' Unlike the where tear-off, these properties reuse an existing condition. Each first
		''' looks up the column name in JoinConditions and creates and adds a new condition only
		''' when it is absent, so a column never gets two conditions this way.
		''' </summary>
		<ComVisible(False)>Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_epi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Num_epi") Then
						where = _clause.JoinConditions("Num_epi")
					Else
						' New conditions use the Equal operand and the column's Parameters entry,
						' and are tagged with this table's name as their last argument.
						where = New JoinCondition("Num_epi", Parameters.Num_epi, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecaoIndividual")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_epi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodIns_epi") Then
						where = _clause.JoinConditions("CodIns_epi")
					Else
						where = New JoinCondition("CodIns_epi", Parameters.CodIns_epi, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecaoIndividual")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CertifAprovDocAval_epi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CertifAprovDocAval_epi") Then
						where = _clause.JoinConditions("CertifAprovDocAval_epi")
					Else
						where = New JoinCondition("CertifAprovDocAval_epi", Parameters.CertifAprovDocAval_epi, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecaoIndividual")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property AtivoInativo_epi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("AtivoInativo_epi") Then
						where = _clause.JoinConditions("AtivoInativo_epi")
					Else
						where = New JoinCondition("AtivoInativo_epi", Parameters.AtivoInativo_epi, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecaoIndividual")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_epi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrAlt_epi") Then
						where = _clause.JoinConditions("UsrAlt_epi")
					Else
						where = New JoinCondition("UsrAlt_epi", Parameters.UsrAlt_epi, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecaoIndividual")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_epi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataAlt_epi") Then
						where = _clause.JoinConditions("DataAlt_epi")
					Else
						where = New JoinCondition("DataAlt_epi", Parameters.DataAlt_epi, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecaoIndividual")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Anexo_epi() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Anexo_epi") Then
						where = _clause.JoinConditions("Anexo_epi")
					Else
						where = New JoinCondition("Anexo_epi", Parameters.Anexo_epi, "", WhereParameter.Operand.Equal, False, Nothing, "EquipamentoProtecaoIndividual")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary these properties read and fill.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' The column is added to the joined table's result columns in the shared JoinParameter, so
		''' the change is seen through every JoinClause wrapper of the same alias.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		''' <summary>
		''' Empties the shared dictionary and this wrapper's caches together. Otherwise, cached
		''' properties would keep returning conditions that are no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_epi_J = Nothing
			_CodIns_epi_J = Nothing
			_CertifAprovDocAval_epi_J = Nothing
			_AtivoInativo_epi_J = Nothing
			_UsrAlt_epi_J = Nothing
			_DataAlt_epi_J = Nothing
			_Anexo_epi_J = Nothing
		End Sub
		''' <summary>
		''' Adds a condition whose key can point at another join's alias. When a condition with the
		''' same key already exists, it is returned as is and the Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim where As JoinCondition
			Dim paramName As String

			' With no source clause, the key is the bare column name, for example "CodIns_epi".
			' That is the same key the tear-off properties use, so the two paths share an entry.
			If FromJoinClause Is Nothing Then
				paramName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause whose alias is "T2" and the parameter @CodIns_epi, the key
				' becomes "[T2].[CodIns_epi]". This is distinct from the bare-name key used by the
				' tear-off properties.
				paramName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(paramName) then
				where = _joinparameter.JoinConditions(paramName)
			Else

				' Unlike the tear-off properties, the last argument here is Nothing instead of the
				' table name.
				where = New JoinCondition(paramName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			
				_joinparameter.AddJoinCondition(where)
			End If

			Return where
		End Function

		''' <summary>
		''' The first read fills the cache from the tear-off, which may return a condition that
		''' already exists in the shared dictionary. Later reads on the same wrapper return the
		''' cached object.
		''' </summary>
		Public ReadOnly Property Num_epi() As JoinCondition
			Get
				If _Num_epi_J Is Nothing Then
					_Num_epi_J = TearOff.Num_epi
				End If

				Return _Num_epi_J
			End Get
		End Property

		Public ReadOnly Property CodIns_epi() As JoinCondition
			Get
				If _CodIns_epi_J Is Nothing Then
					_CodIns_epi_J = TearOff.CodIns_epi
				End If

				Return _CodIns_epi_J
			End Get
		End Property

		Public ReadOnly Property CertifAprovDocAval_epi() As JoinCondition
			Get
				If _CertifAprovDocAval_epi_J Is Nothing Then
					_CertifAprovDocAval_epi_J = TearOff.CertifAprovDocAval_epi
				End If

				Return _CertifAprovDocAval_epi_J
			End Get
		End Property

		Public ReadOnly Property AtivoInativo_epi() As JoinCondition
			Get
				If _AtivoInativo_epi_J Is Nothing Then
					_AtivoInativo_epi_J = TearOff.AtivoInativo_epi
				End If

				Return _AtivoInativo_epi_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_epi() As JoinCondition
			Get
				If _UsrAlt_epi_J Is Nothing Then
					_UsrAlt_epi_J = TearOff.UsrAlt_epi
				End If

				Return _UsrAlt_epi_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_epi() As JoinCondition
			Get
				If _DataAlt_epi_J Is Nothing Then
					_DataAlt_epi_J = TearOff.DataAlt_epi
				End If

				Return _DataAlt_epi_J
			End Get
		End Property

		Public ReadOnly Property Anexo_epi() As JoinCondition
			Get
				If _Anexo_epi_J Is Nothing Then
					_Anexo_epi_J = TearOff.Anexo_epi
				End If

				Return _Anexo_epi_J
			End Get
		End Property

		''' <summary>
		''' These caches belong to this wrapper only. A new JoinClause obtained from JoinsProxy
		''' starts with them empty.
		''' </summary>
		Private _Num_epi_J As JoinCondition = Nothing
		Private _CodIns_epi_J As JoinCondition = Nothing
		Private _CertifAprovDocAval_epi_J As JoinCondition = Nothing
		Private _AtivoInativo_epi_J As JoinCondition = Nothing
		Private _UsrAlt_epi_J As JoinCondition = Nothing
		Private _DataAlt_epi_J As JoinCondition = Nothing
		Private _Anexo_epi_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
    End Class
	#End Region	

#Region "ColumnNames Class"

	''' <summary>
	''' A COM-exposed wrapper around the ColumnNames constants. ColumnNamesCOM returns an instance
	''' of it.
	''' </summary>
	<ComClass()> _
    Public Class EquipamentoProtecaoIndividualColumnNames

        Public ReadOnly Property Num_epi() As String
            Get                 
                Return ColumnNames.Num_epi
            End Get
        End Property
        Public ReadOnly Property CodIns_epi() As String
            Get                 
                Return ColumnNames.CodIns_epi
            End Get
        End Property
        Public ReadOnly Property CertifAprovDocAval_epi() As String
            Get                 
                Return ColumnNames.CertifAprovDocAval_epi
            End Get
        End Property
        Public ReadOnly Property AtivoInativo_epi() As String
            Get                 
                Return ColumnNames.AtivoInativo_epi
            End Get
        End Property
        Public ReadOnly Property UsrAlt_epi() As String
            Get                 
                Return ColumnNames.UsrAlt_epi
            End Get
        End Property
        Public ReadOnly Property DataAlt_epi() As String
            Get                 
                Return ColumnNames.DataAlt_epi
            End Get
        End Property 
        Public ReadOnly Property Anexo_epi() As String
            Get                 
                Return ColumnNames.Anexo_epi
            End Get
        End Property 
	End Class

	''' <summary>
	''' The column-name constants shared by the where, aggregate and name-wrapper code. They must
	''' match the literals passed to GetField and IsColumnNull above.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Num_epi As String = "Num_epi"
		Public Const CodIns_epi As String = "CodIns_epi"
		Public Const CertifAprovDocAval_epi As String = "CertifAprovDocAval_epi"
		Public Const AtivoInativo_epi As String = "AtivoInativo_epi"
		Public Const UsrAlt_epi As String = "UsrAlt_epi"
		Public Const DataAlt_epi As String = "DataAlt_epi"
		Public Const Anexo_epi As String = "Anexo_epi"
	End Class

#End Region	

#Region "Fields Class"

	''' <summary>
	''' Plain storage for the Field slot of each column. No logic runs in its getters or setters.
	''' </summary>
	Private Class MyFields
		Private _Num_epi As UAUADODB.Field
		Private _CodIns_epi As UAUADODB.Field
		Private _CertifAprovDocAval_epi As UAUADODB.Field
		Private _AtivoInativo_epi As UAUADODB.Field
		Private _UsrAlt_epi As UAUADODB.Field
		Private _DataAlt_epi As UAUADODB.Field
		Private _Anexo_epi As UAUADODB.Field

		Public Property Num_epi() As UAUADODB.Field
			Get
				Return _Num_epi
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_epi = Value
			End Set
		End Property

		Public Property CodIns_epi() As UAUADODB.Field
			Get
				Return _CodIns_epi
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodIns_epi = Value
			End Set
		End Property

		Public Property CertifAprovDocAval_epi() As UAUADODB.Field
			Get
				Return _CertifAprovDocAval_epi
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CertifAprovDocAval_epi = Value
			End Set
		End Property

		Public Property AtivoInativo_epi() As UAUADODB.Field
			Get
				Return _AtivoInativo_epi
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AtivoInativo_epi = Value
			End Set
		End Property

		Public Property UsrAlt_epi() As UAUADODB.Field
			Get
				Return _UsrAlt_epi
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrAlt_epi = Value
			End Set
		End Property

		Public Property DataAlt_epi() As UAUADODB.Field
			Get
				Return _DataAlt_epi
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAlt_epi = Value
			End Set
		End Property

		Public Property Anexo_epi() As UAUADODB.Field
			Get
				Return _Anexo_epi
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexo_epi = Value
			End Set
		End Property
	End Class

#End Region

	#Region "Methods Insert, Update and Delete"

#Region "Validations"

    ''' <summary>
    ''' The single validation step shared by AddNew, Insert and Alter.
    ''' </summary>
    Private Sub ValidaDados(objEquipamentoProtecaoIndividualInfo As EquipamentoProtecaoIndividualInfo)
        Try
            ValidaDadosNotNull(objEquipamentoProtecaoIndividualInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Num_epi As Integer)

    End Sub

    ''' <summary>
    ''' Collects the name of every required column that is missing and throws once with the whole
    ''' list. With CodIns_epi and UsrAlt_epi both Nothing, for example, the list becomes
    ''' "CodIns_epi,UsrAlt_epi,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objEquipamentoProtecaoIndividualInfo As EquipamentoProtecaoIndividualInfo)
        Dim ListaCamposNulos As String = ""

        Try
               
            ' For string columns, only Nothing is rejected, so an empty string passes this check.
            If objEquipamentoProtecaoIndividualInfo.CodIns_epi Is Nothing Then
                ListaCamposNulos = ListaCamposNulos & "CodIns_epi,"
            End If
               
            If objEquipamentoProtecaoIndividualInfo.UsrAlt_epi Is Nothing Then
                ListaCamposNulos = ListaCamposNulos & "UsrAlt_epi,"
            End If
               
            If objEquipamentoProtecaoIndividualInfo.DataAlt_epi = "#12:00:00 AM#" Then
                ListaCamposNulos = ListaCamposNulos & "DataAlt_epi,"
            End If
               
            ' Throws only when at least one name was collected. The catch block below rethrows
            ' with Throw, which keeps the original stack trace.
            If (ListaCamposNulos <> "") Then
                Throw New ExceptionValoresInvalidos("", ListaCamposNulos)
            End If
           
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Writes the info values into the loaded rows. A row that already has the same key is
    ''' overwritten, and any other key appends a new row. Validation runs first, so invalid data
    ''' never reaches the recordset.
    ''' </summary>
    Public Overloads Sub AddNew(objEquipamentoProtecaoIndividualInfo As EquipamentoProtecaoIndividualInfo)

        Try

            Call ValidaDados(objEquipamentoProtecaoIndividualInfo)

            ' FindByPrimaryKey is only tried when rows are loaded. An empty entity goes straight
            ' to adding a row.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objEquipamentoProtecaoIndividualInfo)
                ' EOF after the search means no row has this key. When a row matches, it stays
                ' current and the assignments below overwrite it.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            Me.CodIns_epi = objEquipamentoProtecaoIndividualInfo.CodIns_epi
            ' The two nullable columns copy NULL as NULL instead of writing a default value. Every
            ' other column is assigned directly.
            If objEquipamentoProtecaoIndividualInfo.IsColumnNull(objEquipamentoProtecaoIndividualInfo.ColumnNames.CertifAprovDocAval_epi) Then
               Me.SetColumnNull(objEquipamentoProtecaoIndividualInfo.ColumnNames.CertifAprovDocAval_epi)
            Else
                Me.CertifAprovDocAval_epi = objEquipamentoProtecaoIndividualInfo.CertifAprovDocAval_epi
            End If
            Me.AtivoInativo_epi = objEquipamentoProtecaoIndividualInfo.AtivoInativo_epi
            Me.UsrAlt_epi = objEquipamentoProtecaoIndividualInfo.UsrAlt_epi
            Me.DataAlt_epi = objEquipamentoProtecaoIndividualInfo.DataAlt_epi
            If objEquipamentoProtecaoIndividualInfo.IsColumnNull(objEquipamentoProtecaoIndividualInfo.ColumnNames.Anexo_epi) Then
               Me.SetColumnNull(objEquipamentoProtecaoIndividualInfo.ColumnNames.Anexo_epi)
            Else
                Me.Anexo_epi = objEquipamentoProtecaoIndividualInfo.Anexo_epi
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the Num_epi held by the info object after the base insert runs, so the caller sees
    ''' the key as it stands once MyBase.Insert returns.
    ''' </summary>
    Public Function Insert(objEquipamentoProtecaoIndividualInfo As EquipamentoProtecaoIndividualInfo) As Integer

        Try

            Call ValidaDados(objEquipamentoProtecaoIndividualInfo)

            MyBase.Insert(objEquipamentoProtecaoIndividualInfo)
            
            Return objEquipamentoProtecaoIndividualInfo.Num_epi

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates and then delegates the whole update to the base Alter with the same info object.
    ''' </summary>
    Public Sub Alter(objEquipamentoProtecaoIndividualInfo As EquipamentoProtecaoIndividualInfo)   
        Try

            Call ValidaDados(objEquipamentoProtecaoIndividualInfo)

            Call MyBase.Alter(objEquipamentoProtecaoIndividualInfo)
            
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the key in a new info object carrying only Num_epi and delegates to the overload that
    ''' takes an info object, so both paths share one delete sequence.
    ''' </summary>
    Public Sub Delete(Num_epi As Integer)

        Try
            Call ValidaDELETE(Num_epi)

            Dim objEquipamentoProtecaoIndividualInfo As EquipamentoProtecaoIndividualInfo = New EquipamentoProtecaoIndividualInfo

            objEquipamentoProtecaoIndividualInfo.Num_epi = Num_epi
            

            Delete(objEquipamentoProtecaoIndividualInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the record in the database through the base class. If rows are loaded, it also
    ''' removes the matching row from them while keeping the caller's position and filter.
    ''' </summary>
    Public Sub Delete(objEquipamentoProtecaoIndividualInfo As EquipamentoProtecaoIndividualInfo)

        Dim objEquipamentoProtecaoIndividual As EquipamentoProtecaoIndividual = New EquipamentoProtecaoIndividual
        Try
            Call ValidaDELETE(objEquipamentoProtecaoIndividualInfo.Num_epi)

            ' The database delete happens first. The local row is removed only if this call
            ' returns without throwing.
            MyBase.Delete(objEquipamentoProtecaoIndividualInfo)

            ' With no rows loaded there is nothing local to keep in step, so only the database
            ' delete is done.
            If Me.RowCount <> 0 Then

                ' The search below moves the cursor, so the position and filter are saved first
                ' and restored at the end.
                Me.ArmazenarPosicaoEFiltro()
                
                Dim EquipamentoProtecaoIndividualInfo_aux As New EquipamentoProtecaoIndividualInfo
                
                EquipamentoProtecaoIndividualInfo_aux.Num_epi = objEquipamentoProtecaoIndividualInfo.Num_epi

                ' The search uses a separate info object that carries only the key.
                Me.FindByPrimaryKey(EquipamentoProtecaoIndividualInfo_aux)

                If Not Me.DefaultView.EOF Then
                    ' Removes the matching row from the view and then calls AcceptChanges on that
                    ' row, so that the row is not left in the local data as a pending change.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a matching row was found, so the caller's position and
                ' filter are always put back.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. The two nullable columns are copied only when
    ''' they are not NULL, so in that case the info object keeps its own value for them.
    ''' </summary>
    Public Function GetInfoData() As EquipamentoProtecaoIndividualInfo

        Dim objEquipamentoProtecaoIndividualInfo As EquipamentoProtecaoIndividualInfo = New EquipamentoProtecaoIndividualInfo

        ' The copy is skipped when EOF or BOF is true, which means there is no current row. An
        ' empty info object is then returned.
        If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then
            
            objEquipamentoProtecaoIndividualInfo.Num_epi = Me.Num_epi
            
            objEquipamentoProtecaoIndividualInfo.CodIns_epi = Me.CodIns_epi
               
            If Not Me.IsColumnNull("CertifAprovDocAval_epi") Then
                objEquipamentoProtecaoIndividualInfo.CertifAprovDocAval_epi = Me.CertifAprovDocAval_epi
            End If
            
            objEquipamentoProtecaoIndividualInfo.AtivoInativo_epi = Me.AtivoInativo_epi
            
            objEquipamentoProtecaoIndividualInfo.UsrAlt_epi = Me.UsrAlt_epi
            
            objEquipamentoProtecaoIndividualInfo.DataAlt_epi = Me.DataAlt_epi
               
            If Not Me.IsColumnNull("Anexo_epi") Then
                objEquipamentoProtecaoIndividualInfo.Anexo_epi = Me.Anexo_epi
            End If
        End If

        Return objEquipamentoProtecaoIndividualInfo

    End Function   

	#End Region 

End Class
