' Maps the Eventos table to an entity built on SqlClientEntity. The constructor sets QuerySource
' to "Eventos", LoadAll reads every row, and the typed properties and their s_ string forms read
' and write the columns of the current row. Where and Aggregate return clause objects, created on
' first use, whose column properties register parameters on the entity's Query; the Reset methods
' drop both the cached parameters and the query's list. For writes, CreateParameters appends one
' ADO parameter per column in a fixed order, and the Get*Command overrides build the statement
' text around that list or the primary key. AddNew, Insert and Alter take an EventosInfo and run
' ValidaDados first, and Delete also removes the matching row from the loaded view, while
' GetInfoData copies the current row back into an EventosInfo.
Option Strict Off
Option Explicit On

Imports System.Text

Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

'''<summary>
''' The _Eventos base class.
'''</summary>
Public MustInherit Class _Eventos
	Inherits SqlClientEntity
	#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the Eventos columns and writes them only into the Query of the
	''' entity passed to its constructor.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and then reused, so every TearOff read on the same clause goes
		''' through one TearOffWhereParameter.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

        #Region "TearOff's"
        ''' <summary>
        ''' Unlike the cached properties of WhereClause, each property here builds a new
        ''' WhereParameter and adds it to the query on every read. Reading Data_ev twice therefore
        ''' adds two conditions on that column, which lets a caller put more than one condition on
        ''' one column.
        ''' </summary>
        <ComVisible(False)>
        Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

            Public ReadOnly Property Chave_ev() As WhereParameter
			Get
				' Pairs the column name with the parameter from Parameters and starts with the
				' Equal operand. It registers the condition under the entity's QuerySource and
				' returns that same object, so changes the caller makes to it are the ones the
				' query holds.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Chave_ev, Parameters.Chave_ev, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				return where
			End Get
			End Property

			Public ReadOnly Property Objeto_ev() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Objeto_ev, Parameters.Objeto_ev, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				return where
			End Get
			End Property

			Public ReadOnly Property Data_ev() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_ev, Parameters.Data_ev, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				return where
			End Get
			End Property

			Public ReadOnly Property Hora_ev() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Hora_ev, Parameters.Hora_ev, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				return where
			End Get
			End Property

			Public ReadOnly Property Evento_ev() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Evento_ev, Parameters.Evento_ev, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				return where
			End Get
			End Property

			Public ReadOnly Property Usuario_ev() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Usuario_ev, Parameters.Usuario_ev, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				return where
			End Get
			End Property

			Public ReadOnly Property Origem_ev() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_ev, Parameters.Origem_ev, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				return where
			End Get
			End Property

			Public ReadOnly Property Descricao_ev() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_ev, Parameters.Descricao_ev, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				return where
			End Get
			End Property


			''' <summary>
			''' The owning clause; its _entity gives access to the Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' After the first read this returns the cached parameter. Repeated reads of Where.Chave_ev
		''' therefore add the condition to the query once and hand back that same object until
		''' WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Chave_ev() As WhereParameter 
			Get
				If _Chave_ev_W Is Nothing Then
					_Chave_ev_W = TearOff.Chave_ev
				End If
				Return _Chave_ev_W
			End Get
		End Property

		Public ReadOnly Property Objeto_ev() As WhereParameter 
			Get
				If _Objeto_ev_W Is Nothing Then
					_Objeto_ev_W = TearOff.Objeto_ev
				End If
				Return _Objeto_ev_W
			End Get
		End Property

		Public ReadOnly Property Data_ev() As WhereParameter 
			Get
				If _Data_ev_W Is Nothing Then
					_Data_ev_W = TearOff.Data_ev
				End If
				Return _Data_ev_W
			End Get
		End Property

		Public ReadOnly Property Hora_ev() As WhereParameter 
			Get
				If _Hora_ev_W Is Nothing Then
					_Hora_ev_W = TearOff.Hora_ev
				End If
				Return _Hora_ev_W
			End Get
		End Property

		Public ReadOnly Property Evento_ev() As WhereParameter 
			Get
				If _Evento_ev_W Is Nothing Then
					_Evento_ev_W = TearOff.Evento_ev
				End If
				Return _Evento_ev_W
			End Get
		End Property

		Public ReadOnly Property Usuario_ev() As WhereParameter 
			Get
				If _Usuario_ev_W Is Nothing Then
					_Usuario_ev_W = TearOff.Usuario_ev
				End If
				Return _Usuario_ev_W
			End Get
		End Property

		Public ReadOnly Property Origem_ev() As WhereParameter 
			Get
				If _Origem_ev_W Is Nothing Then
					_Origem_ev_W = TearOff.Origem_ev
				End If
				Return _Origem_ev_W
			End Get
		End Property

		Public ReadOnly Property Descricao_ev() As WhereParameter 
			Get
				If _Descricao_ev_W Is Nothing Then
					_Descricao_ev_W = TearOff.Descricao_ev
				End If
				Return _Descricao_ev_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means the cached property has not added that column's
		''' condition since the clause was created or last reset.
		''' </summary>
		Private _Chave_ev_W As WhereParameter = Nothing
		Private _Objeto_ev_W As WhereParameter = Nothing
		Private _Data_ev_W As WhereParameter = Nothing
		Private _Hora_ev_W As WhereParameter = Nothing
		Private _Evento_ev_W As WhereParameter = Nothing
		Private _Usuario_ev_W As WhereParameter = Nothing
		Private _Origem_ev_W As WhereParameter = Nothing
		Private _Descricao_ev_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every slot and also flushes the query's where parameters. Clearing only the slots
		''' would let the next read add a second condition beside the old one. Flushing only the
		''' query would make the next read return a parameter the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Chave_ev_W = Nothing
		_Objeto_ev_W = Nothing
		_Data_ev_W = Nothing
		_Hora_ev_W = Nothing
		_Evento_ev_W = Nothing
		_Usuario_ev_W = Nothing
		_Origem_ev_W = Nothing
		_Descricao_ev_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Set once in the constructor; every TearOff property reaches the query through it.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class


    ''' <summary>
    ''' Each shared property runs CriaADODBAParameter again on every call rather than returning a
    ''' stored object. The parameter names are the column names prefixed with @, and
    ''' GetInsertCommand relies on this when it turns them back into column names.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters


        Public Shared ReadOnly Property Chave_ev() As UAUADODB.Parameter
        Get
            Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Chave_ev", SqlDbType.VarChar, 800)
        End Get
        End Property

        Public Shared ReadOnly Property Objeto_ev() As UAUADODB.Parameter
        Get
            Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Objeto_ev", SqlDbType.VarChar, 15)
        End Get
        End Property

        Public Shared ReadOnly Property Data_ev() As UAUADODB.Parameter
        Get
            ' The DateTime parameters pass 0 as size, while the VarChar parameters carry their
            ' column lengths of 800, 15, 15, 8 and 30.
            Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Data_ev", SqlDbType.DateTime, 0)
        End Get
        End Property

        Public Shared ReadOnly Property Hora_ev() As UAUADODB.Parameter
        Get
            Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Hora_ev", SqlDbType.DateTime, 0)
        End Get
        End Property

        Public Shared ReadOnly Property Evento_ev() As UAUADODB.Parameter
        Get
            Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Evento_ev", SqlDbType.VarChar, 15)
        End Get
        End Property

        Public Shared ReadOnly Property Usuario_ev() As UAUADODB.Parameter
        Get
            Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Usuario_ev", SqlDbType.VarChar, 8)
        End Get
        End Property

        Public Shared ReadOnly Property Origem_ev() As UAUADODB.Parameter
        Get
            Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Origem_ev", SqlDbType.VarChar, 30)
        End Get
        End Property

        Public Shared ReadOnly Property Descricao_ev() As UAUADODB.Parameter
        Get
            ' 1073741823 is 2^30 − 1, the largest character count an NText value can hold.
            Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_ev", SqlDbType.NText, 1073741823)
        End Get
        End Property

    End Class
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregates. The cached column properties add one AggregateParameter
	''' per column until AggregateClauseReset, while TearOff adds a new one on each read.
	''' </summary>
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
        Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

            Public ReadOnly Property Chave_ev() As AggregateParameter
                Get
                    ' Unlike the where parameters, aggregate parameters are built without an
                    ' operand and added without the QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Chave_ev, Parameters.Chave_ev)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Objeto_ev() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Objeto_ev, Parameters.Objeto_ev)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_ev() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_ev, Parameters.Data_ev)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Hora_ev() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Hora_ev, Parameters.Hora_ev)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Evento_ev() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Evento_ev, Parameters.Evento_ev)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usuario_ev() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_ev, Parameters.Usuario_ev)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_ev() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_ev, Parameters.Origem_ev)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_ev() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_ev, Parameters.Descricao_ev)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Same caching as in WhereClause: only the first read adds an aggregate for Chave_ev.
		''' </summary>
		Public ReadOnly Property Chave_ev() As AggregateParameter 
			Get
				If _Chave_ev_W Is Nothing Then
					_Chave_ev_W = TearOff.Chave_ev
				End If
				Return _Chave_ev_W
			End Get
		End Property

		Public ReadOnly Property Objeto_ev() As AggregateParameter 
			Get
				If _Objeto_ev_W Is Nothing Then
					_Objeto_ev_W = TearOff.Objeto_ev
				End If
				Return _Objeto_ev_W
			End Get
		End Property

		Public ReadOnly Property Data_ev() As AggregateParameter 
			Get
				If _Data_ev_W Is Nothing Then
					_Data_ev_W = TearOff.Data_ev
				End If
				Return _Data_ev_W
			End Get
		End Property

		Public ReadOnly Property Hora_ev() As AggregateParameter 
			Get
				If _Hora_ev_W Is Nothing Then
					_Hora_ev_W = TearOff.Hora_ev
				End If
				Return _Hora_ev_W
			End Get
		End Property

		Public ReadOnly Property Evento_ev() As AggregateParameter 
			Get
				If _Evento_ev_W Is Nothing Then
					_Evento_ev_W = TearOff.Evento_ev
				End If
				Return _Evento_ev_W
			End Get
		End Property

		Public ReadOnly Property Usuario_ev() As AggregateParameter 
			Get
				If _Usuario_ev_W Is Nothing Then
					_Usuario_ev_W = TearOff.Usuario_ev
				End If
				Return _Usuario_ev_W
			End Get
		End Property

		Public ReadOnly Property Origem_ev() As AggregateParameter 
			Get
				If _Origem_ev_W Is Nothing Then
					_Origem_ev_W = TearOff.Origem_ev
				End If
				Return _Origem_ev_W
			End Get
		End Property

		Public ReadOnly Property Descricao_ev() As AggregateParameter 
			Get
				If _Descricao_ev_W Is Nothing Then
					_Descricao_ev_W = TearOff.Descricao_ev
				End If
				Return _Descricao_ev_W
			End Get
		End Property

		Private _Chave_ev_W As AggregateParameter = Nothing
		Private _Objeto_ev_W As AggregateParameter = Nothing
		Private _Data_ev_W As AggregateParameter = Nothing
		Private _Hora_ev_W As AggregateParameter = Nothing
		Private _Evento_ev_W As AggregateParameter = Nothing
		Private _Usuario_ev_W As AggregateParameter = Nothing
		Private _Origem_ev_W As AggregateParameter = Nothing
		Private _Descricao_ev_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the slots and flushes the query's aggregate parameters together, for the same
		''' reason as WhereClauseReset. Where conditions are left in place.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Chave_ev_W = Nothing
		_Objeto_ev_W = Nothing
		_Data_ev_W = Nothing
		_Hora_ev_W = Nothing
		_Evento_ev_W = Nothing
		_Usuario_ev_W = Nothing
		_Origem_ev_W = Nothing
		_Descricao_ev_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	
	#End Region	

	''' <summary>
	''' Holds one Field slot per column, handed to GetField by every typed property. It is private
	''' and assigned only here, so the same MyFields instance serves the entity for its whole life.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' LoadAll, the insert and delete commands and the where parameters all read the table name
		' from QuerySource, so setting it here points them all at Eventos.
		Me.QuerySource = "Eventos"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


	''' <summary>
	''' The statement has no placeholders, so the parameter list is passed as Nothing, and the
	''' result is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listaParametros As System.Collections.Specialized.ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' A Static local in an instance method lives per instance. Each entity therefore creates its
	''' EventosColumnNames on the first call and returns the same object afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As EventosColumnNames
		Static nomesColunas As EventosColumnNames
		If nomesColunas Is Nothing Then
			nomesColunas = New EventosColumnNames()
		End If
		Return nomesColunas
	End Function

	''' <summary>
	''' Reads and writes the current row through GetField, which receives the column's slot in
	''' fields and its name. The getter does not check for null itself; the s_ properties and
	''' GetInfoData call IsColumnNull before reading.
	''' </summary>
	Public Overridable Property [Chave_ev] As String  
		Get
			Return Me.GetString(Me.GetField(Me.fields.Chave_ev, ColumnNames.Chave_ev))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(Me.fields.Chave_ev, ColumnNames.Chave_ev), Value)
		End Set
	End Property

	Public Overridable Property [Objeto_ev] As String  
		Get
			Return Me.GetString(Me.GetField(Me.fields.Objeto_ev, ColumnNames.Objeto_ev))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(Me.fields.Objeto_ev, ColumnNames.Objeto_ev), Value)
		End Set
	End Property

	''' <summary>
	''' Data_ev and Hora_ev are both DateTime columns and match the DateTime parameters of the same
	''' names.
	''' </summary>
	Public Overridable Property [Data_ev] As DateTime  
		Get
			Return Me.GetDateTime(Me.GetField(Me.fields.Data_ev, ColumnNames.Data_ev))
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(Me.GetField(Me.fields.Data_ev, ColumnNames.Data_ev), Value)
		End Set
	End Property

	Public Overridable Property [Hora_ev] As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(Me.fields.Hora_ev, ColumnNames.Hora_ev))
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(Me.GetField(Me.fields.Hora_ev, ColumnNames.Hora_ev), Value)
		End Set
	End Property

	Public Overridable Property [Evento_ev] As String  
		Get
			Return Me.GetString(Me.GetField(Me.fields.Evento_ev, ColumnNames.Evento_ev))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(Me.fields.Evento_ev, ColumnNames.Evento_ev), Value)
		End Set
	End Property

	Public Overridable Property [Usuario_ev] As String  
		Get
			Return Me.GetString(Me.GetField(Me.fields.Usuario_ev, ColumnNames.Usuario_ev))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(Me.fields.Usuario_ev, ColumnNames.Usuario_ev), Value)
		End Set
	End Property

	Public Overridable Property [Origem_ev] As String  
		Get
			Return Me.GetString(Me.GetField(Me.fields.Origem_ev, ColumnNames.Origem_ev))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(Me.fields.Origem_ev, ColumnNames.Origem_ev), Value)
		End Set
	End Property

	Public Overridable Property [Descricao_ev] As String  
		Get
			Return Me.GetString(Me.GetField(Me.fields.Descricao_ev, ColumnNames.Descricao_ev))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(Me.fields.Descricao_ev, ColumnNames.Descricao_ev), Value)
		End Set
	End Property

#Region "String Properties"

	''' <summary>
	''' The s_ properties map a database null to String.Empty and back: the getter returns an empty
	''' string for a null column, and the setter stores null for an empty value. In VB, comparing
	''' Nothing with String.Empty gives True, so assigning Nothing also nulls the column. Any other
	''' text goes through SetStringAsString and then through the typed property.
	''' </summary>
	Public Overridable Property [s_Chave_ev] As String  
		Get
			If Me.IsColumnNull(ColumnNames.Chave_ev) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.Chave_ev, ColumnNames.Chave_ev))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Chave_ev)
			Else
				Me.Chave_ev = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_Objeto_ev] As String  
		Get
			If Me.IsColumnNull(ColumnNames.Objeto_ev) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.Objeto_ev, ColumnNames.Objeto_ev))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Objeto_ev)
			Else
				Me.Objeto_ev = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For date columns the text passes through SetDateTimeAsString and is stored through Data_ev,
	''' and reading converts back with GetDateTimeAsString. A round trip is therefore only as exact
	''' as those two conversions.
	''' </summary>
	Public Overridable Property [s_Data_ev] As String  
		Get
			If Me.IsColumnNull(ColumnNames.Data_ev) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(Me.fields.Data_ev, ColumnNames.Data_ev))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Data_ev)
			Else
				Me.Data_ev = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_Hora_ev] As String  
		Get
			If Me.IsColumnNull(ColumnNames.Hora_ev) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(Me.fields.Hora_ev, ColumnNames.Hora_ev))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Hora_ev)
			Else
				Me.Hora_ev = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_Evento_ev] As String  
		Get
			If Me.IsColumnNull(ColumnNames.Evento_ev) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.Evento_ev, ColumnNames.Evento_ev))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Evento_ev)
			Else
				Me.Evento_ev = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_Usuario_ev] As String  
		Get
			If Me.IsColumnNull(ColumnNames.Usuario_ev) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.Usuario_ev, ColumnNames.Usuario_ev))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Usuario_ev)
			Else
				Me.Usuario_ev = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_Origem_ev] As String  
		Get
			If Me.IsColumnNull(ColumnNames.Origem_ev) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.Origem_ev, ColumnNames.Origem_ev))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Origem_ev)
			Else
				Me.Origem_ev = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_Descricao_ev] As String  
		Get
			If Me.IsColumnNull(ColumnNames.Descricao_ev) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(Me.fields.Descricao_ev, ColumnNames.Descricao_ev))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Descricao_ev)
			Else
				Me.Descricao_ev = Me.SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region	

	''' <summary>
	''' Created once per entity on first access, so the same clause and its cached parameters serve
	''' every later query until WhereClauseReset.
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
	''' Created once per entity on first access, like Where, and cleared only through
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Builds a positional INSERT from the parameter list: each parameter name loses its @ to
	''' become a bracketed column and adds one ? placeholder. With the eight parameters from
	''' CreateParameters, columns becomes [Chave_ev],[Objeto_ev],...,[Descricao_ev] and values
	''' becomes ?,?,?,?,?,?,?,? once the trailing comma is dropped. Both lists come from the same
	''' loop, so the placeholder order always follows the column order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command = new uauadodb.commandclass()
		Dim columns As StringBuilder  = New StringBuilder()
		Dim values As StringBuilder  = New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		For Each p as UAUADODB.Parameter  In cmd.Parameters
			columns.Append("[" + p.Name.Replace("@", "") + "],")
			values.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma and needs at least one parameter.
		' CreateParameters always appends eight, so neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0,columns.Length - 1),  values.ToString(0,values.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Uses the same eight parameters as the insert but leaves the statement text to GetSQLUpdate,
	''' which receives them in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command = new uauadodb.commandclass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Appends no parameters itself. The text starts with what CriaDeclaracaoParametros returns for
	''' this command and ends with a DELETE whose condition comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim where As StringBuilder  = New StringBuilder()
		Dim cmd as UAUADODB.Command = new uauadodb.commandclass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + Me.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The insert text is derived from this list, so adding or removing a column here changes the
	''' INSERT. The order also fixes the order in which GetSQLUpdate receives the parameters.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Chave_ev)
		cmd.Parameters.Append(Parameters.Objeto_ev)
		cmd.Parameters.Append(Parameters.Data_ev)
		cmd.Parameters.Append(Parameters.Hora_ev)
		cmd.Parameters.Append(Parameters.Evento_ev)
		cmd.Parameters.Append(Parameters.Usuario_ev)
		cmd.Parameters.Append(Parameters.Origem_ev)
		cmd.Parameters.Append(Parameters.Descricao_ev)
	End Sub


	''' <summary>
	''' Positions the cursor by rewinding and calling MoveNext, so the work grows with the index.
	''' With no rows, RowCount is 0, so any Index takes the first branch: Rewind, then a loop from 0
	''' To -2 that makes no moves.
	''' </summary>
	Public Sub Item( Index As Integer )
		Dim i As Integer

		' When Index is at or past RowCount, the cursor ends after RowCount - 1 moves from the
		' first row. For example, with 3 rows, Item(5) rewinds and moves 2 times. Zero or a
		' negative Index selects the first row. Otherwise Index is zero-based, so Item(2) moves
		' twice and lands on the third row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If

	End Sub

#Region "AddNew Método >"

	''' <summary>
	''' Single validation entry point for AddNew, Insert and Alter. The Catch only rethrows with a
	''' bare Throw, so the exception keeps its original stack.
	''' </summary>
	Private Sub ValidaDados(objEventosInfo as EventosInfo)
		Try
			ValidaDadosNotNull(objEventosInfo)
		Catch
			Throw
		End Try
	End Sub

	'Validações do banco de dados. Os campos obrigatórios não foram verificados pois o SqlsServer já gera mensagem de erro ao tentar gravar campos obrigatórios com nulo.
	Private Sub ValidaDadosNotNull(objEventosInfo as EventosInfo)
		Dim msgErro as String =""

		' Cria Mensagem de erro para caso de retorno.

		Try			
			' ExceptionValoresInvalidos is thrown only when msgErro is non-empty; with an empty
			' message the method returns normally.
			if msgErro <> "" then
				Throw new ExceptionValoresInvalidos("",msgErro)
			end if
		Catch
			Throw
		End Try
	End Sub


	''' <summary>
	''' Cria um novo registro usando um EventoInfo (para persitencia em banco de dados).
	''' </summary>
	Public Overloads Sub AddNew(objEventosInfo as EventosInfo)
		' Acts as add-or-update on the loaded rows. When rows are loaded, it looks up the primary
		' key of objEventosInfo and adds a row only if the search ends at EOF; otherwise the found
		' row becomes current and is overwritten. With no rows loaded it skips the search and adds
		' a row at once.
		Try
			ValidaDados(objEventosInfo)
			If ( Me.RowCount <> 0) Then
				Me.FindByPrimaryKey(objEventosInfo)
				If (Me.DefaultView.EOF()) Then
					Me.AddNew()
				End If
			Else
				Me.AddNew()
			End If

			' Each column is copied with its null state kept. A null in the info nulls the column
			' here, so it also clears a value that a found row already had.
			If objEventosInfo.IsColumnNull(objEventosInfo.ColumnNames().Chave_ev) Then
				Me.SetColumnNull(objEventosInfo.ColumnNames().Chave_ev)
			Else
				Me.Chave_ev = objEventosInfo.Chave_ev
			End If

			If objEventosInfo.IsColumnNull(objEventosInfo.ColumnNames().Objeto_ev) Then
				Me.SetColumnNull(objEventosInfo.ColumnNames().Objeto_ev)
			Else
				Me.Objeto_ev = objEventosInfo.Objeto_ev
			End If

			If objEventosInfo.IsColumnNull(objEventosInfo.ColumnNames().Data_ev) Then
				Me.SetColumnNull(objEventosInfo.ColumnNames().Data_ev)
			Else
				Me.Data_ev = objEventosInfo.Data_ev
			End If

			If objEventosInfo.IsColumnNull(objEventosInfo.ColumnNames().Hora_ev) Then
				Me.SetColumnNull(objEventosInfo.ColumnNames().Hora_ev)
			Else
				Me.Hora_ev = objEventosInfo.Hora_ev
			End If

			If objEventosInfo.IsColumnNull(objEventosInfo.ColumnNames().Evento_ev) Then
				Me.SetColumnNull(objEventosInfo.ColumnNames().Evento_ev)
			Else
				Me.Evento_ev = objEventosInfo.Evento_ev
			End If

			If objEventosInfo.IsColumnNull(objEventosInfo.ColumnNames().Usuario_ev) Then
				Me.SetColumnNull(objEventosInfo.ColumnNames().Usuario_ev)
			Else
				Me.Usuario_ev = objEventosInfo.Usuario_ev
			End If

			If objEventosInfo.IsColumnNull(objEventosInfo.ColumnNames().Origem_ev) Then
				Me.SetColumnNull(objEventosInfo.ColumnNames().Origem_ev)
			Else
				Me.Origem_ev = objEventosInfo.Origem_ev
			End If

			If objEventosInfo.IsColumnNull(objEventosInfo.ColumnNames().Descricao_ev) Then
				Me.SetColumnNull(objEventosInfo.ColumnNames().Descricao_ev)
			Else
				Me.Descricao_ev = objEventosInfo.Descricao_ev
			End If

		Catch
			Throw
		End Try
	End Sub
#End Region	


#Region "Insert Método >"

    ''' <summary>
    ''' Validates first, then hands the info to the base Insert as an Info. Unlike AddNew, this
    ''' method does not touch the loaded rows itself.
    ''' </summary>
    Public Overloads Sub Insert(objEventosInfo As EventosInfo)
        Try
            ValidaDados(objEventosInfo)
            MyBase.Insert(DirectCast(objEventosInfo, Info))

        Catch
            Throw
        End Try

    End Sub

#End Region

#Region "Alter Método >"

    ''' <summary>
    ''' Same order as Insert: ValidaDados runs first, so data it rejects never reaches the base
    ''' Alter.
    ''' </summary>
    Public Overloads Sub Alter(objEventosInfo As EventosInfo)
        Try
			ValidaDados(objEventosInfo)
			MyBase.Alter(DirectCast(objEventosInfo, Info))
        Catch
            Throw
        End Try
    End Sub
#End Region


#Region "Del Método >"


    ''' <summary>
    ''' Deletes the row under the cursor by first turning it into an EventosInfo. At BOF or EOF that
    ''' info has no columns set, and it is still passed on to Delete.
    ''' </summary>
    Public Overloads Sub Delete()

        Try
			Dim objEventosInfo As EventosInfo = GetInfoData()


			Delete(objEventosInfo)
		Catch
			Throw
		End Try
    End Sub

	Public Overloads Sub Delete(objEventosInfo As EventosInfo)
		Dim objEventos As Eventos = New Eventos()
		Try

			' The base Delete runs before the loaded view is touched, so if it throws, the
			' in-memory row is left in place.
			MyBase.Delete(DirectCast(objEventosInfo, Info))

			If (Me.RowCount <> 0) Then
				' FindByPrimaryKey moves the cursor, so the position and filter are saved first
				' and restored afterwards. This leaves the caller's view where it was, apart from
				' the removed row.
				Me.ArmazenarPosicaoEFiltro()
				Dim objEventosInfoPK As EventosInfo = objEventosInfo

				Me.FindByPrimaryKey(objEventosInfoPK)

				If (Not Me.DefaultView.EOF()) Then
					' Only the current row is deleted, and only when the search found one.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					'quando exclui é necessário chamar isso para confirmar as mudanças
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()
			End If

		Catch
			Throw
		End Try

    End Sub

#End Region	

	''' <summary>
	''' Delete() uses this to capture the current row. Null columns are skipped, so the info
	''' receives only the values the row actually holds.
	''' </summary>
	Public Function GetInfoData() As EventosInfo
        Dim objEventosInfo As EventosInfo = New EventosInfo()

		' The info stays empty when the view is at BOF or EOF, which means it has no current row.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

			If Not Me.IsColumnNull("Chave_ev") Then
				objEventosInfo.Chave_ev = Me.Chave_ev
			End If

			If Not Me.IsColumnNull("Objeto_ev") Then
				objEventosInfo.Objeto_ev = Me.Objeto_ev
			End If

			If Not Me.IsColumnNull("Data_ev") Then
				objEventosInfo.Data_ev = Me.Data_ev
			End If

			If Not Me.IsColumnNull("Hora_ev") Then
				objEventosInfo.Hora_ev = Me.Hora_ev
			End If

			If Not Me.IsColumnNull("Evento_ev") Then
				objEventosInfo.Evento_ev = Me.Evento_ev
			End If

			If Not Me.IsColumnNull("Usuario_ev") Then
				objEventosInfo.Usuario_ev = Me.Usuario_ev
			End If

			If Not Me.IsColumnNull("Origem_ev") Then
				objEventosInfo.Origem_ev = Me.Origem_ev
			End If

			If Not Me.IsColumnNull("Descricao_ev") Then
				objEventosInfo.Descricao_ev = Me.Descricao_ev
			End If

        End If

        Return objEventosInfo

    End Function


	''' <summary>
	''' ComClass exposes these names to COM, which cannot reach the Const members of ColumnNames
	''' because that class is marked ComVisible(False). Each property just returns the matching
	''' constant.
	''' </summary>
	<ComClass()>
	Public Class EventosColumnNames


        Public ReadOnly Property Chave_ev As String

            Get
                Return ColumnNames.Chave_ev
            End Get

        End Property

        Public ReadOnly Property Objeto_ev As String

            Get
                Return ColumnNames.Objeto_ev
            End Get

        End Property

        Public ReadOnly Property Data_ev As String

            Get
                Return ColumnNames.Data_ev
            End Get

        End Property

        Public ReadOnly Property Hora_ev As String

            Get
                Return ColumnNames.Hora_ev
            End Get

        End Property

        Public ReadOnly Property Evento_ev As String

            Get
                Return ColumnNames.Evento_ev
            End Get

        End Property

        Public ReadOnly Property Usuario_ev As String

            Get
                Return ColumnNames.Usuario_ev
            End Get

        End Property

        Public ReadOnly Property Origem_ev As String

            Get
                Return ColumnNames.Origem_ev
            End Get

        End Property

        Public ReadOnly Property Descricao_ev As String

            Get
                Return ColumnNames.Descricao_ev
            End Get

        End Property

    End Class

    ''' <summary>
    ''' Field slots for the eight columns, one per typed property. They start as Nothing and are
    ''' used only as arguments to GetField.
    ''' </summary>
    Private class MyFields
		Public Property [Chave_ev] As UAUADODB.Field
		Public Property [Objeto_ev] As UAUADODB.Field
		Public Property [Data_ev] As UAUADODB.Field
		Public Property [Hora_ev] As UAUADODB.Field
		Public Property [Evento_ev] As UAUADODB.Field
		Public Property [Usuario_ev] As UAUADODB.Field
		Public Property [Origem_ev] As UAUADODB.Field
		Public Property [Descricao_ev] As UAUADODB.Field
	End Class


	''' <summary>
	''' Represents the column names for the table. 
	''' Useful to avoid hardcoding the column names in ofther layers.
	''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
		''' <summary>
		''' With an @ prefix these are also the parameter names that GetInsertCommand turns back
		''' into columns. They must also match the literal names GetInfoData passes to IsColumnNull.
		''' </summary>
		Public Const [Chave_ev] As String = "Chave_ev"
		Public Const [Objeto_ev] As String = "Objeto_ev"
		Public Const [Data_ev] As String = "Data_ev"
		Public Const [Hora_ev] As String = "Hora_ev"
		Public Const [Evento_ev] As String = "Evento_ev"
		Public Const [Usuario_ev] As String = "Usuario_ev"
		Public Const [Origem_ev] As String = "Origem_ev"
		Public Const [Descricao_ev] As String = "Descricao_ev"

	End Class


End Class
