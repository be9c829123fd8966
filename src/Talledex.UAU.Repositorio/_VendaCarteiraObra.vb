' Maps the VendaCarteiraObra table onto a SqlClientEntity with one typed property per column,
' string wrappers that treat an empty string as null, and the insert, update and delete commands
' the base class runs. Nested builder classes (WhereClause, AggregateClause, JoinClause) register
' query parameters on the entity's Query object. Each of them caches the parameter it creates per
' column, so reading the same column again returns the already registered object. ColumnNames,
' Parameters and the COM-visible VendaCarteiraObraColumnNames are the shared sources of column
' names and ADODB parameter definitions that every other member draws on.
Imports Talledex.UAU.DAL.DynamicQuery
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB

	''' <summary>
	''' Encapsulates the 'VendaCarteiraObra' table
	''' </summary>
Partial Public MustInherit Class _VendaCarteiraObra
	Inherits SqlClientEntity

		''' <summary>
		''' QuerySource holds the table name that LoadAll, LoadByPrimaryKey and the generated insert
		''' and delete SQL put into their statements.
		''' </summary>
		Public Sub New()
		
			Me.QuerySource = "VendaCarteiraObra"
		End Sub

		''' <summary>
		''' Holds one Field reference per column. Each typed property passes it to GetField together
		''' with the column name.
		''' </summary>
		Private fields As MyFields = New MyFields()

	#Region "Standard Methods"
	
		Public Overrides Sub AddNew()
	
			MyBase.AddNew()
	
		End Sub
		
		''' <summary>
		''' Loads all of the records in the database, and sets the currentRow to the first row
		''' </summary>
		Public Function LoadAll() As Boolean
	
			' No parameters are needed because the statement has no filter, so every row of the
			' table is loaded.
			Dim parameters As ListDictionary = Nothing
	
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
		End Function

		''' <summary>
		''' Loads a single record from the database based upon the primary key,
		''' and sets the currentRow to the first row (of 1)
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(Id_vco As Integer) As Boolean
	
			' Declares @Id_vco and turns the parameter list into a declaration prefix. The final
			' SQL is that prefix, then "SELECT * FROM [VendaCarteiraObra] WHERE ", then the base
			' class's primary-key condition.
			Dim listaParametros As ListDictionary = New ListDictionary()
			Dim where As String = ""
			
			listaParametros.Add(Parameters.Id_vco, Id_vco)
	
			Dim sqlParametros As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
			Dim SQL As String = String.Concat(sqlParametros, "SELECT * FROM [" , Me.QuerySource , "] WHERE ", where)
			' The primary-key condition is fetched after SQL is built, so it is added to the end
			' in the Return and not inside the Concat, where where is still empty.
			where = Me.GetWherePrimaryKey()
			Return (MyBase.LoadFromSql(SQL + where, listaParametros, CommandTypeEnum.adCmdText))
		End Function
	
		
		''' <summary>
		''' Creates the column-name helper on first use and returns that same instance afterwards.
		''' </summary>
		Public Function ColumnNamesCOM() As VendaCarteiraObraColumnNames 			
			If auv Is Nothing Then 
				auv = New VendaCarteiraObraColumnNames()
			End If
			Return auv 
		End Function
		Private auv As VendaCarteiraObraColumnNames
		''' <summary>
		''' Maps to column name of 'Id_vco'
		''' </summary>
	Public Overridable Property Id_vco As Integer 
		Get
			' Every typed property follows this pattern: GetField resolves the column through the
			' cached Field and its name, and the typed Get/Set helper reads or writes the current
			' row.
			Return MyBase.GetInteger(MyBase.GetField(fields.Id_vco, "Id_vco"))
		End Get
		Set (Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Id_vco, "Id_vco"), Value)
		End Set
	End Property

		''' <summary>
		''' Maps to column name of 'Idvc_vco'
		''' </summary>
	Public Overridable Property Idvc_vco As Integer 
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Idvc_vco, "Idvc_vco"))
		End Get
		Set (Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Idvc_vco, "Idvc_vco"), Value)
		End Set
	End Property

		''' <summary>
		''' Maps to column name of 'Empresa_vco'
		''' </summary>
	Public Overridable Property Empresa_vco As Short 
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vco, "Empresa_vco"))
		End Get
		Set (Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_vco, "Empresa_vco"), Value)
		End Set
	End Property

		''' <summary>
		''' Maps to column name of 'Obra_vco'
		''' </summary>
	Public Overridable Property Obra_vco As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_vco, "Obra_vco"))
		End Get
		Set (Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_vco, "Obra_vco"), Value)
		End Set
	End Property

		''' <summary>
		''' Maps to column name of 'PadraoCobranca_vco'
		''' </summary>
	Public Overridable Property PadraoCobranca_vco As Integer 
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.PadraoCobranca_vco, "PadraoCobranca_vco"))
		End Get
		Set (Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.PadraoCobranca_vco, "PadraoCobranca_vco"), Value)
		End Set
	End Property

		''' <summary>
		''' Maps to column name of 'UsrCad_vco'
		''' </summary>
	Public Overridable Property UsrCad_vco As String 
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vco, "UsrCad_vco"))
		End Get
		Set (Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_vco, "UsrCad_vco"), Value)
		End Set
	End Property

		''' <summary>
		''' Maps to column name of 'DataCad_vco'
		''' </summary>
	Public Overridable Property DataCad_vco As Date 
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vco, "DataCad_vco"))
		End Get
		Set (Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vco, "DataCad_vco"), Value)
		End Set
	End Property
	#End Region	

	#Region "String Property Convenience Methods"

	'String Propertys
	'  The string property methods allow the manipulaton and evaluation of each
	'  field's value as a string.

	'  The datatype of the columns are used to determine how they should be
	'  converted to and from string representation.

	'  Get         Set         Description
	'  --------------------------------------------------------
	'  s_xx        s_xx        This manipulates and returns the value of xx
	'                          as the native datatype of the value
	'                          but as a string
	'                          If the value is null, String.Empty is returned

	#Region "Id_vco"
	''' <summary>
	''' Convenience method provided for when working 
	''' with Strings. This method manipulates the value of 
	''' the column 'Id_vco' and returns it as a String.
	''' If the value is Nothing then String.Empty is returned.
	''' </summary>
	''' <returns>
	''' If this value was convertible to a String, it returns that String value,
	''' if the value is Nothing a String.Empty is returned,
	''' </returns>  
Public Overridable Property  s_Id_vco() As String  
	Get  
		' Checks for null first, so a null column reads as String.Empty and never reaches the
		' integer conversion.
		If Me.IsColumnNull("Id_vco") Then  
			Return String.Empty  
		Else  
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_vco, "Id_vco"))  
		End If  
	End Get  
	Set (Value As String)
		' An empty string stores a null in the column. Any other text is parsed by
		' SetIntegerAsString and goes through the typed Id_vco setter. The other s_ properties
		' below follow this same null and parse rule for their own types.
		If (String.Empty = value) Then  
			Me.SetColumnNull("Id_vco")  
		Else  
			Me.Id_vco = MyBase.SetIntegerAsString(value)  
		End If  
	End Set  
End Property  
	#End Region	

	#Region "Idvc_vco"
	''' <summary>
	''' Convenience method provided for when working 
	''' with Strings. This method manipulates the value of 
	''' the column 'Idvc_vco' and returns it as a String.
	''' If the value is Nothing then String.Empty is returned.
	''' </summary>
	''' <returns>
	''' If this value was convertible to a String, it returns that String value,
	''' if the value is Nothing a String.Empty is returned,
	''' </returns>  
Public Overridable Property  s_Idvc_vco() As String  
	Get  
		If Me.IsColumnNull("Idvc_vco") Then  
			Return String.Empty  
		Else  
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Idvc_vco, "Idvc_vco"))  
		End If  
	End Get  
	Set (Value As String)
		If (String.Empty = value) Then  
			Me.SetColumnNull("Idvc_vco")  
		Else  
			Me.Idvc_vco = MyBase.SetIntegerAsString(value)  
		End If  
	End Set  
End Property  
	#End Region	

	#Region "Empresa_vco"
	''' <summary>
	''' Convenience method provided for when working 
	''' with Strings. This method manipulates the value of 
	''' the column 'Empresa_vco' and returns it as a String.
	''' If the value is Nothing then String.Empty is returned.
	''' </summary>
	''' <returns>
	''' If this value was convertible to a String, it returns that String value,
	''' if the value is Nothing a String.Empty is returned,
	''' </returns>  
Public Overridable Property  s_Empresa_vco() As String  
	Get  
		If Me.IsColumnNull("Empresa_vco") Then  
			Return String.Empty  
		Else  
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vco, "Empresa_vco"))  
		End If  
	End Get  
	Set (Value As String)
		If (String.Empty = value) Then  
			Me.SetColumnNull("Empresa_vco")  
		Else  
			Me.Empresa_vco = MyBase.SetShortAsString(value)  
		End If  
	End Set  
End Property  
	#End Region	

	#Region "Obra_vco"
	''' <summary>
	''' Convenience method provided for when working 
	''' with Strings. This method manipulates the value of 
	''' the column 'Obra_vco' and returns it as a String.
	''' If the value is Nothing then String.Empty is returned.
	''' </summary>
	''' <returns>
	''' If this value was convertible to a String, it returns that String value,
	''' if the value is Nothing a String.Empty is returned,
	''' </returns>  
Public Overridable Property  s_Obra_vco() As String  
	Get  
		If Me.IsColumnNull("Obra_vco") Then  
			Return String.Empty  
		Else  
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vco, "Obra_vco"))  
		End If  
	End Get  
	Set (Value As String)
		If (String.Empty = value) Then  
			Me.SetColumnNull("Obra_vco")  
		Else  
			Me.Obra_vco = MyBase.SetStringAsString(value)  
		End If  
	End Set  
End Property  
	#End Region	

	#Region "PadraoCobranca_vco"
	''' <summary>
	''' Convenience method provided for when working 
	''' with Strings. This method manipulates the value of 
	''' the column 'PadraoCobranca_vco' and returns it as a String.
	''' If the value is Nothing then String.Empty is returned.
	''' </summary>
	''' <returns>
	''' If this value was convertible to a String, it returns that String value,
	''' if the value is Nothing a String.Empty is returned,
	''' </returns>  
Public Overridable Property  s_PadraoCobranca_vco() As String  
	Get  
		If Me.IsColumnNull("PadraoCobranca_vco") Then  
			Return String.Empty  
		Else  
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.PadraoCobranca_vco, "PadraoCobranca_vco"))  
		End If  
	End Get  
	Set (Value As String)
		If (String.Empty = value) Then  
			Me.SetColumnNull("PadraoCobranca_vco")  
		Else  
			Me.PadraoCobranca_vco = MyBase.SetIntegerAsString(value)  
		End If  
	End Set  
End Property  
	#End Region	

	#Region "UsrCad_vco"
	''' <summary>
	''' Convenience method provided for when working 
	''' with Strings. This method manipulates the value of 
	''' the column 'UsrCad_vco' and returns it as a String.
	''' If the value is Nothing then String.Empty is returned.
	''' </summary>
	''' <returns>
	''' If this value was convertible to a String, it returns that String value,
	''' if the value is Nothing a String.Empty is returned,
	''' </returns>  
Public Overridable Property  s_UsrCad_vco() As String  
	Get  
		If Me.IsColumnNull("UsrCad_vco") Then  
			Return String.Empty  
		Else  
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_vco, "UsrCad_vco"))  
		End If  
	End Get  
	Set (Value As String)
		If (String.Empty = value) Then  
			Me.SetColumnNull("UsrCad_vco")  
		Else  
			Me.UsrCad_vco = MyBase.SetStringAsString(value)  
		End If  
	End Set  
End Property  
	#End Region	

	#Region "DataCad_vco"
	''' <summary>
	''' Convenience method provided for when working 
	''' with Strings. This method manipulates the value of 
	''' the column 'DataCad_vco' and returns it as a String.
	''' If the value is Nothing then String.Empty is returned.
	''' </summary>
	''' <returns>
	''' If this value was convertible to a String, it returns that String value,
	''' if the value is Nothing a String.Empty is returned,
	''' </returns>  
Public Overridable Property  s_DataCad_vco() As String  
	Get  
		If Me.IsColumnNull("DataCad_vco") Then  
			Return String.Empty  
		Else  
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_vco, "DataCad_vco"))  
		End If  
	End Get  
	Set (Value As String)
		If (String.Empty = value) Then  
			Me.SetColumnNull("DataCad_vco")  
		Else  
			Me.DataCad_vco = MyBase.SetDateTimeAsString(value)  
		End If  
	End Set  
End Property  
	#End Region	


	#End Region	

	#Region "Where Clause"
	    ''' <summary>
	    ''' Builds WHERE conditions for this entity. Each column property returns a WhereParameter
	    ''' that is already registered on the entity's Query, so callers only set its value or
	    ''' operator.
	    ''' </summary>
	    <ComVisible(False)>
	    Public Class WhereClause

        #Region "TearOff's"
            <ComVisible(False)>
            Public class TearOffWhereParameter

                Public Sub New(ByVal clause As WhereClause)
                    Me._clause = clause
                End Sub
		
	
                Public ReadOnly Property Id_vco() As WhereParameter
                    Get
                        ' Each read creates a condition with the Equal operand and adds it to the
                        ' query for this QuerySource. WhereClause's cached properties are what
                        ' stop duplicate conditions from building up.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_vco, Parameters.Id_vco, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Idvc_vco() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Idvc_vco, Parameters.Idvc_vco, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Empresa_vco() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vco, Parameters.Empresa_vco, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property Obra_vco() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vco, Parameters.Obra_vco, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property PadraoCobranca_vco() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.PadraoCobranca_vco, Parameters.PadraoCobranca_vco, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property UsrCad_vco() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_vco, Parameters.UsrCad_vco, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

                Public ReadOnly Property DataCad_vco() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_vco, Parameters.DataCad_vco, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
                    End Get
                End Property

	
                Private _clause as WhereClause
            End Class
	
            ''' <summary>
            ''' Created once per WhereClause and reused, so every tear-off points back to the same
            ''' clause and entity.
            ''' </summary>
            Public ReadOnly Property TearOff As TearOffWhereParameter
                Get
                    If _tearOff Is Nothing Then
                        _tearOff = new TearOffWhereParameter(Me)
                    End If

                    Return _tearOff
                End Get
            End Property

            Private _tearOff As TearOffWhereParameter

        #End region

            ''' <summary>
            ''' Clears the cached conditions and flushes the query's where parameters together.
            ''' Without the flush, the next column access would register a second condition next to
            ''' the old one.
            ''' </summary>
            Public Sub WhereClauseReset() 

			Me._Id_vco_W = Nothing		
			Me._Idvc_vco_W = Nothing		
			Me._Empresa_vco_W = Nothing		
			Me._Obra_vco_W = Nothing		
			Me._PadraoCobranca_vco_W = Nothing		
			Me._UsrCad_vco_W = Nothing		
			Me._DataCad_vco_W = Nothing		
				Me._entity.Query.FlushWhereParameters()	

			End Sub	
	
		
            Public ReadOnly Property Id_vco() As WhereParameter 
                Get
                    ' The first access registers the condition through TearOff. Later accesses
                    ' return the same object until WhereClauseReset clears it.
                    If Me._Id_vco_W Is Nothing Then
                        Me._Id_vco_W = TearOff.Id_vco
                    End If
                    Return Me._Id_vco_W
                End Get
            End Property

            Public ReadOnly Property Idvc_vco() As WhereParameter 
                Get
                    If Me._Idvc_vco_W Is Nothing Then
                        Me._Idvc_vco_W = TearOff.Idvc_vco
                    End If
                    Return Me._Idvc_vco_W
                End Get
            End Property

            Public ReadOnly Property Empresa_vco() As WhereParameter 
                Get
                    If Me._Empresa_vco_W Is Nothing Then
                        Me._Empresa_vco_W = TearOff.Empresa_vco
                    End If
                    Return Me._Empresa_vco_W
                End Get
            End Property

            Public ReadOnly Property Obra_vco() As WhereParameter 
                Get
                    If Me._Obra_vco_W Is Nothing Then
                        Me._Obra_vco_W = TearOff.Obra_vco
                    End If
                    Return Me._Obra_vco_W
                End Get
            End Property

            Public ReadOnly Property PadraoCobranca_vco() As WhereParameter 
                Get
                    If Me._PadraoCobranca_vco_W Is Nothing Then
                        Me._PadraoCobranca_vco_W = TearOff.PadraoCobranca_vco
                    End If
                    Return Me._PadraoCobranca_vco_W
                End Get
            End Property

            Public ReadOnly Property UsrCad_vco() As WhereParameter 
                Get
                    If Me._UsrCad_vco_W Is Nothing Then
                        Me._UsrCad_vco_W = TearOff.UsrCad_vco
                    End If
                    Return Me._UsrCad_vco_W
                End Get
            End Property

            Public ReadOnly Property DataCad_vco() As WhereParameter 
                Get
                    If Me._DataCad_vco_W Is Nothing Then
                        Me._DataCad_vco_W = TearOff.DataCad_vco
                    End If
                    Return Me._DataCad_vco_W
                End Get
            End Property

			Private _Id_vco_W As WhereParameter = Nothing
			Private _Idvc_vco_W As WhereParameter = Nothing
			Private _Empresa_vco_W As WhereParameter = Nothing
			Private _Obra_vco_W As WhereParameter = Nothing
			Private _PadraoCobranca_vco_W As WhereParameter = Nothing
			Private _UsrCad_vco_W As WhereParameter = Nothing
			Private _DataCad_vco_W As WhereParameter = Nothing
			
	
            ''' <summary>
            ''' Keeps the entity whose Query receives the conditions built by the tear-off
            ''' properties.
            ''' </summary>
            Public Sub New(ByVal entity As BusinessEntity)
                Me._entity = entity
            End Sub
			
            Private _entity As BusinessEntity
        End Class	

		''' <summary>
		''' Created lazily, once per entity, and tied to this entity's Query.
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
#End Region	

#Region "Aggregate Clause"
        ''' <summary>
        ''' Works like WhereClause but registers AggregateParameter objects through
        ''' AddAggregateParameter, with no operand or QuerySource.
        ''' </summary>
        <ComVisible(False)>
        Public Class AggregateClause

        #Region "AggregateParameter TearOff's"
	    <ComVisible(False)>
	    Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
	
		Public ReadOnly Property Id_vco() As AggregateParameter
			Get
				' Each read adds a new aggregate parameter to the query. The cached properties
				' further down are the ones to use when a column should appear only once.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_vco, Parameters.Id_vco)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Idvc_vco() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Idvc_vco, Parameters.Idvc_vco)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_vco() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vco, Parameters.Empresa_vco)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_vco() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vco, Parameters.Obra_vco)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PadraoCobranca_vco() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PadraoCobranca_vco, Parameters.PadraoCobranca_vco)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_vco() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_vco, Parameters.UsrCad_vco)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_vco() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_vco, Parameters.DataCad_vco)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
        End Class
	
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
        #End Region

		''' <summary>
		''' Drops the cached aggregate parameters and flushes them from the query, so the next
		''' access registers fresh ones.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._Id_vco_W = Nothing		
		Me._Idvc_vco_W = Nothing		
		Me._Empresa_vco_W = Nothing		
		Me._Obra_vco_W = Nothing		
		Me._PadraoCobranca_vco_W = Nothing		
		Me._UsrCad_vco_W = Nothing		
		Me._DataCad_vco_W = Nothing				
				Me._entity.Query.FlushAggregateParameters()	

		End Sub	
	
		Public ReadOnly Property Id_vco() As AggregateParameter 
			Get
				' The first read registers the parameter through TearOff. Later reads reuse it
				' until AggregateClauseReset runs.
				If Me._Id_vco_W Is Nothing Then
					Me._Id_vco_W = TearOff.Id_vco
				End If
				Return Me._Id_vco_W
			End Get
		End Property

		Public ReadOnly Property Idvc_vco() As AggregateParameter 
			Get
				If Me._Idvc_vco_W Is Nothing Then
					Me._Idvc_vco_W = TearOff.Idvc_vco
				End If
				Return Me._Idvc_vco_W
			End Get
		End Property

		Public ReadOnly Property Empresa_vco() As AggregateParameter 
			Get
				If Me._Empresa_vco_W Is Nothing Then
					Me._Empresa_vco_W = TearOff.Empresa_vco
				End If
				Return Me._Empresa_vco_W
			End Get
		End Property

		Public ReadOnly Property Obra_vco() As AggregateParameter 
			Get
				If Me._Obra_vco_W Is Nothing Then
					Me._Obra_vco_W = TearOff.Obra_vco
				End If
				Return Me._Obra_vco_W
			End Get
		End Property

		Public ReadOnly Property PadraoCobranca_vco() As AggregateParameter 
			Get
				If Me._PadraoCobranca_vco_W Is Nothing Then
					Me._PadraoCobranca_vco_W = TearOff.PadraoCobranca_vco
				End If
				Return Me._PadraoCobranca_vco_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vco() As AggregateParameter 
			Get
				If Me._UsrCad_vco_W Is Nothing Then
					Me._UsrCad_vco_W = TearOff.UsrCad_vco
				End If
				Return Me._UsrCad_vco_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vco() As AggregateParameter 
			Get
				If Me._DataCad_vco_W Is Nothing Then
					Me._DataCad_vco_W = TearOff.DataCad_vco
				End If
				Return Me._DataCad_vco_W
			End Get
		End Property

		Private _Id_vco_W As AggregateParameter = Nothing
		Private _Idvc_vco_W As AggregateParameter = Nothing
		Private _Empresa_vco_W As AggregateParameter = Nothing
		Private _Obra_vco_W As AggregateParameter = Nothing
		Private _PadraoCobranca_vco_W As AggregateParameter = Nothing
		Private _UsrCad_vco_W As AggregateParameter = Nothing
		Private _DataCad_vco_W As AggregateParameter = Nothing

			

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
        End Class	

		''' <summary>
		''' Lazily created and cached per entity, like Where.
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
#End Region	

	''' <summary>
	''' Builds a positional INSERT over every column except the identity Id_vco, then reads the new
	''' identity into the output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New Command()
		Dim Sql As StringBuilder = New StringBuilder()
		Dim SqlParametros As StringBuilder = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText 
		' CreateParameters appends Id_vco last. That order matters because the final "?" in the
		' SELECT must bind to Id_vco, and ADODB matches "?" placeholders by position.
		CreateParameters(cmd)
		
		For Each parameter As Parameter In cmd.Parameters 
			' The identity column is left out of the column list because the database assigns its
			' value.
			If parameter.Name <>  Parameters.Id_vco.Name Then 	
				Sql.Append("[")
				Sql.Append(parameter.Name.Replace("@", ""))
				Sql.Append("],")
				SqlParametros.Append("?,")
			End If
		Next
		Dim ReturnParameter As Parameter = New Parameter() 
		' Marking Id_vco as output lets the value from SCOPE_IDENTITY() come back through the
		' parameter after the command runs.
		cmd.Parameters(Parameters.Id_vco.Name).Direction = ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) trims the trailing comma. With the six non-key columns this
		' gives
		' "[Idvc_vco],[Empresa_vco],[Obra_vco],[PadraoCobranca_vco],[UsrCad_vco],[DataCad_vco]"
		' and "?,?,?,?,?,?", followed by SELECT ? = SCOPE_IDENTITY() for the seventh, Id_vco.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, Sql.ToString(0, (Sql.Length - 1)), SqlParametros.ToString(0, (SqlParametros.Length - 1)), "?"})
		
		Return cmd
	
	End Function
	
	
	''' <summary>
	''' Uses the same parameter set and order as the insert. The base GetSQLUpdate builds the
	''' statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText 
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function	
	
	''' <summary>
	''' The delete needs only the key, so Id_vco is the only parameter appended.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim SQL As New StringBuilder
		Dim cmd As New Command
		cmd.CommandType = CommandTypeEnum.adCmdText 		
		cmd.Parameters.Append(Parameters.Id_vco)
		
		' Starts the text with the parameter declarations for cmd. The DELETE is then appended
		' with the base class's primary-key condition, in the same way as LoadByPrimaryKey.
		cmd.CommandText =  Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		With cmd
		.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()		
		End With
		
		Return (cmd)
	
	End Function
	
	
	''' <summary>
	''' Order is significant: GetInsertCommand relies on Id_vco being the last parameter so it lines
	''' up with the final positional placeholder.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
			
		cmd.Parameters.Append(Parameters.Idvc_vco)
		cmd.Parameters.Append(Parameters.Empresa_vco)
		cmd.Parameters.Append(Parameters.Obra_vco)
		cmd.Parameters.Append(Parameters.PadraoCobranca_vco)
		cmd.Parameters.Append(Parameters.UsrCad_vco)
		cmd.Parameters.Append(Parameters.DataCad_vco)
		cmd.Parameters.Append(Parameters.Id_vco)
		
	End Sub
	
	''' <summary>
	''' Id_vco is the only primary-key column. GetWherePrimaryKey and the key lookups in the
	''' companion file depend on this.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	 
	    Return New String() {ColumnNames.Id_vco}
	
	End Function
	
	''' <summary>
	''' Tells the base class that Id_vco is database-generated, in line with its being left out of
	''' the INSERT column list.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
	
		Return ColumnNames.Id_vco
	
	End Function


	#Region "Posicao"
	''' <summary>
	''' Posiciona o registro corrente em uma dada posição
	''' </summary>
    Public Sub Item(Index As Integer)
        ' If the index is past the end, the cursor moves RowCount - 1 times from the first row,
        ' which reaches the last row. With 3 rows and an index of 5, it makes 2 moves.
        If Index >= RowCount Then
            Rewind()
            For loopCount = 0 To RowCount - 2
                MoveNext()
            Next
        Else
            ' Zero or a negative index both land on the first row.
            If Index <= 0 Then
                Rewind()
            Else
                Rewind()
                ' Moves Index times from the first row, so the index is zero-based. With Index = 2
                ' the loop runs twice and stops on the third row.
                For loopCount = 0 To Index - 1
                    MoveNext()
                Next
            End If
        End If
    End Sub
	#End Region
	
	#Region "Colunas SqlDBParameter"
	
	''' <summary>
	''' Central ADODB parameter definitions. Each read calls the factory again, so nothing is cached
	''' here. Names carry the "@" prefix that the insert and join code strips to get column names.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters
	
		
		Public Shared ReadOnly Property Id_vco As UAUADODB.Parameter
			Get
				' Size 0 is passed for fixed-size types such as Int, SmallInt and DateTime. Only
				' the VarChar columns give an explicit length.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Id_vco", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Idvc_vco As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Idvc_vco", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_vco As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_vco", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_vco As UAUADODB.Parameter
			Get
				' Obra_vco is limited to 5 characters and UsrCad_vco, below, to 8. Values have to
				' fit these parameter sizes.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_vco", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property PadraoCobranca_vco As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PadraoCobranca_vco", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_vco As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_vco", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_vco As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_vco", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
	#End Region	
	
	#Region "Sql COM aux"
	'Esta classe em forma de string foi criada para facilitar a declaração de campos no SQL
	'sem a necessidade de abrir o banco de dados e copiar o nome dos campos. Dessa maneira
	'basta declarar algo como sql = "select " & me.colunas.Nome & " from" e assim por diante.
	<ComClass()>
	Public Class VendaCarteiraObraColumnNames

		''' <summary>
		''' Exposes the ColumnNames constants as read-only properties so COM callers, who reach this
		''' class through ColumnNamesCOM, can read them.
		''' </summary>
		Public ReadOnly Property Id_vco() As String
			Get
				Return ColumnNames.Id_vco
			End Get
		End Property

		Public ReadOnly Property Idvc_vco() As String
			Get
				Return ColumnNames.Idvc_vco
			End Get
		End Property

		Public ReadOnly Property Empresa_vco() As String
			Get
				Return ColumnNames.Empresa_vco
			End Get
		End Property

		Public ReadOnly Property Obra_vco() As String
			Get
				Return ColumnNames.Obra_vco
			End Get
		End Property

		Public ReadOnly Property PadraoCobranca_vco() As String
			Get
				Return ColumnNames.PadraoCobranca_vco
			End Get
		End Property

		Public ReadOnly Property UsrCad_vco() As String
			Get
				Return ColumnNames.UsrCad_vco
			End Get
		End Property

		Public ReadOnly Property DataCad_vco() As String
			Get
				Return ColumnNames.DataCad_vco
			End Get
		End Property


	End Class
	#End Region	
	
	#Region "Column Names"
	''' <summary>
	''' String constants for each column. They are used as dictionary keys in the join code and as
	''' column names in the where, aggregate and key code.
	''' </summary>
	<ComVisible(False)>
	Public class ColumnNames
		
		Public Const Id_vco As String = "Id_vco"
		Public Const Idvc_vco As String = "Idvc_vco"
		Public Const Empresa_vco As String = "Empresa_vco"
		Public Const Obra_vco As String = "Obra_vco"
		Public Const PadraoCobranca_vco As String = "PadraoCobranca_vco"
		Public Const UsrCad_vco As String = "UsrCad_vco"
		Public Const DataCad_vco As String = "DataCad_vco"
		
	End Class
	#End Region	

#Region "_Fields"
	''' <summary>
	''' One Field slot per column, used only as the first argument to GetField in the typed
	''' properties.
	''' </summary>
	Private Class MyFields

		Public Property Id_vco As Field
		Public Property Idvc_vco As Field
		Public Property Empresa_vco As Field
		Public Property Obra_vco As Field
		Public Property PadraoCobranca_vco As Field
		Public Property UsrCad_vco As Field
		Public Property DataCad_vco As Field
	
	End Class
#End Region
#Region "TypesForCOMVisibility"	
	''' <summary>
	''' Wraps a JoinParameter and gives per-column access to its join conditions. Conditions are
	''' stored in the JoinParameter's JoinConditions dictionary, keyed by column name.
	''' </summary>
	<ComVisible(False)>
	Public class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
		#Region "JoinParameter TearOff's"
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Id_vco() As JoinCondition
				Get
		
					Dim where As JoinCondition
					' Looks up by column name first, so asking twice for the same column returns
					' the existing condition and does not add a duplicate.
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Id_vco)) Then
						where = _clause.JoinConditions(ColumnNames.Id_vco)
					Else
						' New conditions use the Equal operand and name VendaCarteiraObra as their
						' table.
						where = New JoinCondition(ColumnNames.Id_vco, Parameters.Id_vco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"VendaCarteiraObra")
						_clause.AddJoinCondition(where)
					End If
					Return where
                
				End Get
			End Property

			Public ReadOnly Property Idvc_vco() As JoinCondition
				Get
		
					Dim where As JoinCondition
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Idvc_vco)) Then
						where = _clause.JoinConditions(ColumnNames.Idvc_vco)
					Else
						where = New JoinCondition(ColumnNames.Idvc_vco, Parameters.Idvc_vco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"VendaCarteiraObra")
						_clause.AddJoinCondition(where)
					End If
					Return where
                
				End Get
			End Property

			Public ReadOnly Property Empresa_vco() As JoinCondition
				Get
		
					Dim where As JoinCondition
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vco)) Then
						where = _clause.JoinConditions(ColumnNames.Empresa_vco)
					Else
						where = New JoinCondition(ColumnNames.Empresa_vco, Parameters.Empresa_vco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"VendaCarteiraObra")
						_clause.AddJoinCondition(where)
					End If
					Return where
                
				End Get
			End Property

			Public ReadOnly Property Obra_vco() As JoinCondition
				Get
		
					Dim where As JoinCondition
					If (_clause.JoinConditions.ContainsKey(ColumnNames.Obra_vco)) Then
						where = _clause.JoinConditions(ColumnNames.Obra_vco)
					Else
						where = New JoinCondition(ColumnNames.Obra_vco, Parameters.Obra_vco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"VendaCarteiraObra")
						_clause.AddJoinCondition(where)
					End If
					Return where
                
				End Get
			End Property

			Public ReadOnly Property PadraoCobranca_vco() As JoinCondition
				Get
		
					Dim where As JoinCondition
					If (_clause.JoinConditions.ContainsKey(ColumnNames.PadraoCobranca_vco)) Then
						where = _clause.JoinConditions(ColumnNames.PadraoCobranca_vco)
					Else
						where = New JoinCondition(ColumnNames.PadraoCobranca_vco, Parameters.PadraoCobranca_vco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"VendaCarteiraObra")
						_clause.AddJoinCondition(where)
					End If
					Return where
                
				End Get
			End Property

			Public ReadOnly Property UsrCad_vco() As JoinCondition
				Get
		
					Dim where As JoinCondition
					If (_clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_vco)) Then
						where = _clause.JoinConditions(ColumnNames.UsrCad_vco)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_vco, Parameters.UsrCad_vco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"VendaCarteiraObra")
						_clause.AddJoinCondition(where)
					End If
					Return where
                
				End Get
			End Property

			Public ReadOnly Property DataCad_vco() As JoinCondition
				Get
		
					Dim where As JoinCondition
					If (_clause.JoinConditions.ContainsKey(ColumnNames.DataCad_vco)) Then
						where = _clause.JoinConditions(ColumnNames.DataCad_vco)
					Else
						where = New JoinCondition(ColumnNames.DataCad_vco, Parameters.DataCad_vco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"VendaCarteiraObra")
						_clause.AddJoinCondition(where)
					End If
					Return where
                
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Built once per JoinClause around the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		#Region "JoinConditions Method"

			Public Sub AddResultColumn(ByVal ColumnName As String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub			
			''' <summary>
			''' Clears the dictionary and the cached per-column fields together. Clearing only the
			''' dictionary would leave the properties returning conditions that are no longer in the
			''' join.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._Id_vco_J = Nothing
				Me._Idvc_vco_J = Nothing
				Me._Empresa_vco_J = Nothing
				Me._Obra_vco_J = Nothing
				Me._PadraoCobranca_vco_J = Nothing
				Me._UsrCad_vco_J = Nothing
				Me._DataCad_vco_J = Nothing
			End Sub

			''' <summary>
			''' Adds a condition for a column of another joined table, or returns the existing one
			''' under the same key. The Operand argument is used only when a new condition is
			''' created.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,ColumnParameter As UAUADODB.Parameter,Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
		
				Dim where As JoinCondition
				Dim columnFullName As String
				' With no source clause the key is the bare name, so "@Obra_vco" becomes
				' "Obra_vco". With a source clause whose alias is "vc" it becomes
				' "[vc].[Obra_vco]".
				If (FromJoinClause Is Nothing) Then
					columnFullName = ColumnParameter.Name.Replace("@", "")				
				Else
					columnFullName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
				End If

			
				' Keys are the full names built above, so the same column reached from different
				' aliases gives separate conditions.
				If (_joinparameter.JoinConditions.ContainsKey(columnFullName)) Then
					where = _joinparameter.JoinConditions(columnFullName)
				Else
					where = New JoinCondition(columnFullName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(where)
				End If
			
				Return where
			End Function
			#End Region
	

		Public ReadOnly Property Id_vco() As JoinCondition
			Get
				' Caches the condition per JoinClause. JoinsProxy returns a new JoinClause on each
				' index read, so this cache does not outlive that object, and reuse across reads
				' comes from the dictionary lookup in the tear-off.
				If Me._Id_vco_J Is Nothing Then
					Me._Id_vco_J = TearOff.Id_vco
				End If
				Return Me._Id_vco_J
			End Get
		End Property
		
		Public ReadOnly Property Idvc_vco() As JoinCondition
			Get
				If Me._Idvc_vco_J Is Nothing Then
					Me._Idvc_vco_J = TearOff.Idvc_vco
				End If
				Return Me._Idvc_vco_J
			End Get
		End Property
		
		Public ReadOnly Property Empresa_vco() As JoinCondition
			Get
				If Me._Empresa_vco_J Is Nothing Then
					Me._Empresa_vco_J = TearOff.Empresa_vco
				End If
				Return Me._Empresa_vco_J
			End Get
		End Property
		
		Public ReadOnly Property Obra_vco() As JoinCondition
			Get
				If Me._Obra_vco_J Is Nothing Then
					Me._Obra_vco_J = TearOff.Obra_vco
				End If
				Return Me._Obra_vco_J
			End Get
		End Property
		
		Public ReadOnly Property PadraoCobranca_vco() As JoinCondition
			Get
				If Me._PadraoCobranca_vco_J Is Nothing Then
					Me._PadraoCobranca_vco_J = TearOff.PadraoCobranca_vco
				End If
				Return Me._PadraoCobranca_vco_J
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_vco() As JoinCondition
			Get
				If Me._UsrCad_vco_J Is Nothing Then
					Me._UsrCad_vco_J = TearOff.UsrCad_vco
				End If
				Return Me._UsrCad_vco_J
			End Get
		End Property
		
		Public ReadOnly Property DataCad_vco() As JoinCondition
			Get
				If Me._DataCad_vco_J Is Nothing Then
					Me._DataCad_vco_J = TearOff.DataCad_vco
				End If
				Return Me._DataCad_vco_J
			End Get
		End Property
		
		Private _Id_vco_J As JoinCondition = Nothing
		Private _Idvc_vco_J As JoinCondition = Nothing
		Private _Empresa_vco_J As JoinCondition = Nothing
		Private _Obra_vco_J As JoinCondition = Nothing
		Private _PadraoCobranca_vco_J As JoinCondition = Nothing
		Private _UsrCad_vco_J As JoinCondition = Nothing
		Private _DataCad_vco_J As JoinCondition = Nothing
		
		Private _joinparameter As JoinParameter
	End Class	
	''' <summary>
	''' Typed indexer over the base list of joins, returning a JoinClause wrapper for the alias.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
			Public Sub New()
			End Sub
	
	Default Public ReadOnly Property [Item](JoinedAlias As String) As JoinClause
		Get 
			If (Me.Contains(JoinedAlias)) Then
				' Returns a new wrapper on every read. A missing alias returns Nothing, so callers
				' must check before using the result.
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property
	
	
    End class
	''' <summary>
	''' Created on first access and registered with the Query once, so later join changes go through
	''' that same list.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
            If Me._joins Is Nothing Then
					Me._joins = New JoinsProxy()
					' Registration happens only in this branch. If the list were replaced
					' elsewhere, the Query would keep pointing at the old one.
					MyBase.Query.SetJoins(Me._joins)
				End If
                Return Me._joins
	    End Get
	End Property

	Private _joins As JoinsProxy = Nothing
#End Region	
    End Class
