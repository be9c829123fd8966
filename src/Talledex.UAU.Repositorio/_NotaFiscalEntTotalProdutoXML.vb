' Maps the NotaFiscalEntTotalProdutoXML table, keyed by its identity column Identificador_nfetp,
' onto a SqlClientEntity. Each column has a typed property and a string variant that turns empty
' text into a database null. Where and Aggregate register query parameters with the inherited
' Query as their column properties are read, and they cache one parameter per column until reset.
' Joins registers one proxy with that same Query. Insert and update commands take their ADODB
' parameters from CreateParameters in a fixed order, so the positional placeholders line up. The
' info-object methods run the validation hooks first, then move values between
' NotaFiscalEntTotalProdutoXMLInfo objects and the current row or the base persistence calls.
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB

''' <summary>
''' Every statement built in this class targets the table named by QuerySource, which the
''' constructor sets; LoadAll, LoadByPrimaryKey and the insert and delete commands all read it from
''' there.
''' </summary>
Public MustInherit Class _NotaFiscalEntTotalProdutoXML
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Holds one WhereParameter per column, so that repeated reads of the same column property add
    ''' that condition to the entity's query only once. WhereClauseReset drops the cache and the
    ''' query's conditions together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and then shared by every cached column property of this clause.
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
        ''' Unlike the cached properties on WhereClause, each read here builds a fresh
        ''' WhereParameter with Operand.Equal and adds it to the query, so reading the same column
        ''' twice through TearOff registers two conditions on it.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        

    		Public ReadOnly Property Identificador_nfetp() As WhereParameter
				Get
					' The parameter pairs the column name constant with the matching Parameters
					' entry, and it is registered against QuerySource before it is returned to the
					' caller.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Identificador_nfetp, Parameters.Identificador_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property IdentificadorNFe_nfetp() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.IdentificadorNFe_nfetp, Parameters.IdentificadorNFe_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValTotProd_nfetp() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValTotProd_nfetp, Parameters.ValTotProd_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValBaseICMS_nfetp() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValBaseICMS_nfetp, Parameters.ValBaseICMS_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValICMS_nfetp() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValICMS_nfetp, Parameters.ValICMS_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValIPI_nfetp() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValIPI_nfetp, Parameters.ValIPI_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property


			Private _clause as WhereClause
        End Class
        #End Region	' TearOff's

		''' <summary>
		''' The first read goes through the tear-off, which registers the condition. Later reads
		''' return the cached object without registering it again, until WhereClauseReset clears the
		''' slot.
		''' </summary>
		Public ReadOnly Property Identificador_nfetp() As WhereParameter 
			Get
				If _Identificador_nfetp_W Is Nothing Then
					_Identificador_nfetp_W = TearOff.Identificador_nfetp
				End If
				Return _Identificador_nfetp_W
			End Get
		End Property

		Public ReadOnly Property IdentificadorNFe_nfetp() As WhereParameter 
			Get
				If _IdentificadorNFe_nfetp_W Is Nothing Then
					_IdentificadorNFe_nfetp_W = TearOff.IdentificadorNFe_nfetp
				End If
				Return _IdentificadorNFe_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValTotProd_nfetp() As WhereParameter 
			Get
				If _ValTotProd_nfetp_W Is Nothing Then
					_ValTotProd_nfetp_W = TearOff.ValTotProd_nfetp
				End If
				Return _ValTotProd_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValBaseICMS_nfetp() As WhereParameter 
			Get
				If _ValBaseICMS_nfetp_W Is Nothing Then
					_ValBaseICMS_nfetp_W = TearOff.ValBaseICMS_nfetp
				End If
				Return _ValBaseICMS_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValICMS_nfetp() As WhereParameter 
			Get
				If _ValICMS_nfetp_W Is Nothing Then
					_ValICMS_nfetp_W = TearOff.ValICMS_nfetp
				End If
				Return _ValICMS_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValIPI_nfetp() As WhereParameter 
			Get
				If _ValIPI_nfetp_W Is Nothing Then
					_ValIPI_nfetp_W = TearOff.ValIPI_nfetp
				End If
				Return _ValIPI_nfetp_W
			End Get
		End Property

		''' <summary>
		''' Cache slots, one per column; Nothing means that column's condition has not been
		''' registered since the last reset.
		''' </summary>
		Private _Identificador_nfetp_W As WhereParameter = Nothing
		Private _IdentificadorNFe_nfetp_W As WhereParameter = Nothing
		Private _ValTotProd_nfetp_W As WhereParameter = Nothing
		Private _ValBaseICMS_nfetp_W As WhereParameter = Nothing
		Private _ValICMS_nfetp_W As WhereParameter = Nothing
		Private _ValIPI_nfetp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes the query's where parameters in one step. Clearing only the
        ''' cache would let the next column read register a new parameter while the old one stays in
        ''' the query. Flushing only the query would leave the cached properties returning
        ''' parameters it no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

		_Identificador_nfetp_W = Nothing
		_IdentificadorNFe_nfetp_W = Nothing
		_ValTotProd_nfetp_W = Nothing
		_ValBaseICMS_nfetp_W = Nothing
		_ValICMS_nfetp_W = Nothing
		_ValIPI_nfetp_W = Nothing
				Me._entity.Query.FlushWhereParameters()

        End Sub
    
		''' <summary>
		''' The entity whose Query and QuerySource receive every parameter built through this
		''' clause.
		''' </summary>
		Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

    End Class

    ''' <summary>
    ''' Lazily created once per entity and bound to Me, so every caller shares one cache of where
    ''' parameters.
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
    ''' Follows the same cache-and-register pattern as WhereClause, but with AggregateParameter
    ''' objects. These are added through AddAggregateParameter with no operand and no query source.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause
       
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
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
	
		''' <summary>
		''' Each read constructs a new AggregateParameter from the column name and its Parameters
		''' entry, and adds it to the query; only the cached properties of AggregateClause prevent
		''' duplicates.
		''' </summary>
		Public ReadOnly Property Identificador_nfetp() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_nfetp, Parameters.Identificador_nfetp)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property IdentificadorNFe_nfetp() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.IdentificadorNFe_nfetp, Parameters.IdentificadorNFe_nfetp)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ValTotProd_nfetp() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValTotProd_nfetp, Parameters.ValTotProd_nfetp)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ValBaseICMS_nfetp() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseICMS_nfetp, Parameters.ValBaseICMS_nfetp)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ValICMS_nfetp() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValICMS_nfetp, Parameters.ValICMS_nfetp)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ValIPI_nfetp() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValIPI_nfetp, Parameters.ValIPI_nfetp)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property


			Private _clause as AggregateClause
        End Class
        #End Region	' AggregateParameter TearOff's

		''' <summary>
		''' The first read registers the aggregate through the tear-off; later reads return the
		''' cached parameter until AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Identificador_nfetp() As AggregateParameter 
			Get
				If _Identificador_nfetp_W Is Nothing Then
					_Identificador_nfetp_W = TearOff.Identificador_nfetp
				End If
				Return _Identificador_nfetp_W
			End Get
		End Property

		Public ReadOnly Property IdentificadorNFe_nfetp() As AggregateParameter 
			Get
				If _IdentificadorNFe_nfetp_W Is Nothing Then
					_IdentificadorNFe_nfetp_W = TearOff.IdentificadorNFe_nfetp
				End If
				Return _IdentificadorNFe_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValTotProd_nfetp() As AggregateParameter 
			Get
				If _ValTotProd_nfetp_W Is Nothing Then
					_ValTotProd_nfetp_W = TearOff.ValTotProd_nfetp
				End If
				Return _ValTotProd_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValBaseICMS_nfetp() As AggregateParameter 
			Get
				If _ValBaseICMS_nfetp_W Is Nothing Then
					_ValBaseICMS_nfetp_W = TearOff.ValBaseICMS_nfetp
				End If
				Return _ValBaseICMS_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValICMS_nfetp() As AggregateParameter 
			Get
				If _ValICMS_nfetp_W Is Nothing Then
					_ValICMS_nfetp_W = TearOff.ValICMS_nfetp
				End If
				Return _ValICMS_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValIPI_nfetp() As AggregateParameter 
			Get
				If _ValIPI_nfetp_W Is Nothing Then
					_ValIPI_nfetp_W = TearOff.ValIPI_nfetp
				End If
				Return _ValIPI_nfetp_W
			End Get
		End Property
		
		Private _Identificador_nfetp_W As AggregateParameter = Nothing
		Private _IdentificadorNFe_nfetp_W As AggregateParameter = Nothing
		Private _ValTotProd_nfetp_W As AggregateParameter = Nothing
		Private _ValBaseICMS_nfetp_W As AggregateParameter = Nothing
		Private _ValICMS_nfetp_W As AggregateParameter = Nothing
		Private _ValIPI_nfetp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregates and the query's aggregate list together, for the same
        ''' reason as WhereClauseReset: the cache and the query must agree on which parameters
        ''' exist.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_Identificador_nfetp_W = Nothing
		_IdentificadorNFe_nfetp_W = Nothing
		_ValTotProd_nfetp_W = Nothing
		_ValBaseICMS_nfetp_W = Nothing
		_ValICMS_nfetp_W = Nothing
		_ValIPI_nfetp_W = Nothing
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
    #End Region	' Aggregate Clause

		''' <summary>
		''' Holds one Field slot per column, and every typed property passes its slot to GetField
		''' along with the column name; all slots start as Nothing.
		''' </summary>
		Private fields As MyFields = New MyFields

        ''' <summary>
        ''' QuerySource is the table name; it is set here so it is in place before any load or
        ''' command builder concatenates it into SQL.
        ''' </summary>
        Public Sub New()
            MyBase.QuerySource = "NotaFiscalEntTotalProdutoXML"
        End Sub

        Public Overrides Sub AddNew()
            MyBase.AddNew()
        End Sub

        ''' <summary>
        ''' Selects every row and column with no parameters, passing Nothing as the parameter list,
        ''' and returns whatever LoadFromSql reports.
        ''' </summary>
        Public function LoadAll() As Boolean

            Dim parametros As System.Collections.Specialized.ListDictionary = Nothing
            Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
        End Function

        ''' <summary>
        ''' Loads the single row whose identity key matches. The parameter is added to the list
        ''' first, because the declaration prefix and the base load both work from that list.
        ''' </summary>
        Public Overridable Function LoadByPrimaryKey( _
		    ByVal Identificador_nfetp As Integer) As Boolean

			Dim parametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
			Dim whereSql As String = ""
			parametros.Add(Parameters.Identificador_nfetp, Identificador_nfetp)

			' The declaration text produced from the parameter list is prefixed to the SELECT, so
			' the statement carries its own parameter declaration ahead of the query.
			Dim declaracao as String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

			Dim sql_refcur as String = declaracao & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql

			' The condition after WHERE comes entirely from the base GetWherePrimaryKey; the
			' earlier empty whereSql adds nothing, so the final text is the declaration, then
			' SELECT * FROM [table] WHERE, then the key condition.
			whereSql = GetWherePrimaryKey()
			sql_refcur = sql_refcur & whereSql

			Return MyBase.LoadFromSql(sql_refcur, parametros, CommandTypeEnum.adCmdText)
        End Function

		''' <summary>
		''' Cache for the COM column-name wrapper, created on the first call to ColumnNamesCOM.
		''' </summary>
		Private aec as NotaFiscalEntTotalProdutoXMLColumnNames
		''' <summary>
		''' ColumnNames is hidden from COM and holds only constants, so COM callers read the same
		''' names through this lazily created wrapper, which is the same instance on every call.
		''' </summary>
		Public Function ColumnNamesCOM() as NotaFiscalEntTotalProdutoXMLColumnNames
			if aec is nothing then 
				aec = new NotaFiscalEntTotalProdutoXMLColumnNames()
			end if
			return aec
		End Function


		''' <summary>
		''' The typed accessors resolve the column through GetField, passing both this column's
		''' Field slot and its name, and then convert with GetInteger or SetInteger. The Double
		''' columns below follow the same path with GetDouble and SetDouble.
		''' </summary>
		Public Overridable Property Identificador_nfetp As Integer
		Get
			return MyBase.GetInteger(MyBase.GetField(fields.Identificador_nfetp, ColumnNames.Identificador_nfetp))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Identificador_nfetp, ColumnNames.Identificador_nfetp), Value)
		End Set
	End Property

	Public Overridable Property IdentificadorNFe_nfetp As Integer
		Get
			return MyBase.GetInteger(MyBase.GetField(fields.IdentificadorNFe_nfetp, ColumnNames.IdentificadorNFe_nfetp))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.IdentificadorNFe_nfetp, ColumnNames.IdentificadorNFe_nfetp), Value)
		End Set
	End Property

	Public Overridable Property ValTotProd_nfetp As Double
		Get
			return MyBase.GetDouble(MyBase.GetField(fields.ValTotProd_nfetp, ColumnNames.ValTotProd_nfetp))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValTotProd_nfetp, ColumnNames.ValTotProd_nfetp), Value)
		End Set
	End Property

	Public Overridable Property ValBaseICMS_nfetp As Double
		Get
			return MyBase.GetDouble(MyBase.GetField(fields.ValBaseICMS_nfetp, ColumnNames.ValBaseICMS_nfetp))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValBaseICMS_nfetp, ColumnNames.ValBaseICMS_nfetp), Value)
		End Set
	End Property

	Public Overridable Property ValICMS_nfetp As Double
		Get
			return MyBase.GetDouble(MyBase.GetField(fields.ValICMS_nfetp, ColumnNames.ValICMS_nfetp))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValICMS_nfetp, ColumnNames.ValICMS_nfetp), Value)
		End Set
	End Property

	Public Overridable Property ValIPI_nfetp As Double
		Get
			return MyBase.GetDouble(MyBase.GetField(fields.ValIPI_nfetp, ColumnNames.ValIPI_nfetp))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValIPI_nfetp, ColumnNames.ValIPI_nfetp), Value)
		End Set
	End Property


	''' <summary>
	''' A text view of the column: a null column reads as an empty string instead of going through
	''' the integer conversion.
	''' </summary>
	Public Overridable Property s_Identificador_nfetp As System.String
		Get
		If Me.IsColumnNull(ColumnNames.Identificador_nfetp) then
			Return String.Empty				
		Else			
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Identificador_nfetp, ColumnNames.Identificador_nfetp))
		End If
		End Get
		Set(ByVal Value As System.String)
			' Assigning an empty string or Nothing writes a database null through SetColumnNull
			' instead of storing a number.
			If String.Empty = value OrElse _
				value Is Nothing Then
				Me.SetColumnNull(ColumnNames.Identificador_nfetp)
			Else
				' Other text is converted by SetIntegerAsString and stored through the typed
				' property, so it takes the same GetField path as a direct integer assignment.
				Me.Identificador_nfetp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdentificadorNFe_nfetp As System.String
		Get
		If Me.IsColumnNull(ColumnNames.IdentificadorNFe_nfetp) then
			Return String.Empty				
		Else			
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.IdentificadorNFe_nfetp, ColumnNames.IdentificadorNFe_nfetp))
		End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value OrElse _
				value Is Nothing Then
				Me.SetColumnNull(ColumnNames.IdentificadorNFe_nfetp)
			Else
				Me.IdentificadorNFe_nfetp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the same null handling as the integer text properties, but converts with
	''' GetDoubleAsString and SetDoubleAsString; the three Double text properties that follow match
	''' it.
	''' </summary>
	Public Overridable Property s_ValTotProd_nfetp As System.String
		Get
		If Me.IsColumnNull(ColumnNames.ValTotProd_nfetp) then
			Return String.Empty				
		Else			
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotProd_nfetp, ColumnNames.ValTotProd_nfetp))
		End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value OrElse _
				value Is Nothing Then
				Me.SetColumnNull(ColumnNames.ValTotProd_nfetp)
			Else
				Me.ValTotProd_nfetp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValBaseICMS_nfetp As System.String
		Get
		If Me.IsColumnNull(ColumnNames.ValBaseICMS_nfetp) then
			Return String.Empty				
		Else			
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBaseICMS_nfetp, ColumnNames.ValBaseICMS_nfetp))
		End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value OrElse _
				value Is Nothing Then
				Me.SetColumnNull(ColumnNames.ValBaseICMS_nfetp)
			Else
				Me.ValBaseICMS_nfetp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValICMS_nfetp As System.String
		Get
		If Me.IsColumnNull(ColumnNames.ValICMS_nfetp) then
			Return String.Empty				
		Else			
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValICMS_nfetp, ColumnNames.ValICMS_nfetp))
		End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value OrElse _
				value Is Nothing Then
				Me.SetColumnNull(ColumnNames.ValICMS_nfetp)
			Else
				Me.ValICMS_nfetp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValIPI_nfetp As System.String
		Get
		If Me.IsColumnNull(ColumnNames.ValIPI_nfetp) then
			Return String.Empty				
		Else			
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValIPI_nfetp, ColumnNames.ValIPI_nfetp))
		End If
		End Get
		Set(ByVal Value As System.String)
			If String.Empty = value OrElse _
				value Is Nothing Then
				Me.SetColumnNull(ColumnNames.ValIPI_nfetp)
			Else
				Me.ValIPI_nfetp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


        ' overwrite method in BusinessEntity
        Protected Overrides Function GetInsertCommand() As UAUADODB.Command

            Dim cmd As UAUADODB.Command = New UAUADODB.Command
            Dim columns As StringBuilder = New StringBuilder
            Dim values As StringBuilder = New StringBuilder

            cmd.CommandType = CommandTypeEnum.adCmdText

            ' CreateParameters appends the five data parameters first and the key last. That order
            ' is what makes the positional ? placeholders below line up, with the final ?
            ' receiving SCOPE_IDENTITY().
            Me.CreateParameters(cmd)

            Dim param2 As Parameter

            For Each param2 In cmd.Parameters

			    ' The key is the identity column, so it is left out of the column and value lists.
			    ' Every other parameter adds [name], with its leading @ removed, and one ?, to the
			    ' lists.
			    If param2.Name <> Parameters.Identificador_nfetp.Name Then
			        columns.Append("[")
				    columns.Append(param2.Name.Replace("@", ""))
				    columns.Append("],")
				    values.Append("?,")
			    End If

            Next

            Dim identityParam As Parameter = New Parameter()

			' Marking the key parameter as output lets the trailing SELECT write the generated
			' identity back into it once the row is inserted.
			cmd.Parameters(Parameters.Identificador_nfetp.Name).Direction = ParameterDirectionEnum.adParamOutput

            ' With the five data columns this produces INSERT INTO [NotaFiscalEntTotalProdutoXML]
            ' ([IdentificadorNFe_nfetp],[ValTotProd_nfetp],[ValBaseICMS_nfetp],[ValICMS_nfetp],[ValIPI_nfetp])
            ' VALUES (?,?,?,?,?) SELECT ? = SCOPE_IDENTITY(). ToString(0, Length - 1) drops the
            ' trailing comma that each list carries.
            cmd.CommandText = String.Format( _
			"INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			New Object() {Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?"})

            Return cmd
        End Function

		''' <summary>
		''' Uses the same six parameters as insert, key included, in the same order. The statement
		''' text is left to the base GetSQLUpdate, which receives the parameter collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command = New UAUADODB.Command
			cmd.CommandType = CommandTypeEnum.adCmdText
			CreateParameters(cmd)
            cmd.CommandText = GetSQLUpdate(cmd.Parameters)

			Return cmd
		End Function

        ''' <summary>
        ''' Only the key parameter is appended. The command text is the declaration from
        ''' CriaDeclaracaoParametros followed by a DELETE whose condition comes from
        ''' GetWherePrimaryKey.
        ''' </summary>
        Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

			Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder()
			Dim cmd As UAUADODB.Command = New UAUADODB.Command
			cmd.CommandType = CommandTypeEnum.adCmdText

			cmd.Parameters.Append(Parameters.Identificador_nfetp)

			cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)


            cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

            Return cmd
        End Function

        ''' <summary>
        ''' Appends parameters in a fixed order, data columns first and the key last.
        ''' GetInsertCommand depends on that order for its placeholders and its output slot, so a
        ''' new column belongs before the key line.
        ''' </summary>
        Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		    cmd.Parameters.Append(Parameters.IdentificadorNFe_nfetp)
		    cmd.Parameters.Append(Parameters.ValTotProd_nfetp)
		    cmd.Parameters.Append(Parameters.ValBaseICMS_nfetp)
		    cmd.Parameters.Append(Parameters.ValICMS_nfetp)
		    cmd.Parameters.Append(Parameters.ValIPI_nfetp)
		    cmd.Parameters.Append(Parameters.Identificador_nfetp)

        End Sub

        ''' <summary>
        ''' The key list and the identity field name the same column. That is why insert excludes it
        ''' and reads it back, and why AddNew never copies it from the info object.
        ''' </summary>
        Protected Overrides Function GetPrimaryKeyFields() As String()
           Return New String(){"Identificador_nfetp"}
        End Function
        
        #Region "Identity Field"
        
        Protected Overrides Function GetIdentityField() As String
           Return "Identificador_nfetp"
        End Function
        
        #End Region
        
        ''' <summary>
        ''' This positions the cursor by counting moves from the first row. An index of zero or less
        ''' stays on the first row. An index of RowCount or more moves once per row after the first,
        ''' leaving the cursor on the last row. Example: Index 3 rewinds and then moves three times,
        ''' landing on the fourth row.
        ''' </summary>
        Public Overloads Sub Item(ByVal Index As Integer)

        Dim I As Integer

        ' With no rows loaded and an Index of zero or more, this branch still runs: it rewinds,
        ' and the loop from 0 to -2 makes no moves.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For I = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
             For I = 0 To Index - 1
                MyBase.MoveNext()
             Next
        End If
        
        End Sub



	''' <summary>
	''' Proxy cache; Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing	
	Public ReadOnly Property Joins As JoinsProxy
	Get
		' Created on the first read and handed to Query.SetJoins once, so every later read returns
		' the same proxy that the query already holds.
		If _joins Is Nothing Then
		    _joins = new JoinsProxy()
			MyBase.Query.SetJoins(_joins)
		End If

		Return _joins
	End Get
	End Property
	


#Region "Code Personalizado"
    ''' <summary>
    ''' The single validation entry used by AddNew, Insert and Alter. It forwards to
    ''' ValidaDadosNotNull and rethrows with a bare Throw, which keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNotaFiscalEntTotalProdutoXMLInfo As NotaFiscalEntTotalProdutoXMLInfo)
        Try
            ValidaDadosNotNull(objNotaFiscalEntTotalProdutoXMLInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Called first by both Delete overloads with the key, so any checks placed here run before the
    ''' base delete reaches the database.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Identificador_nfetp As Integer)
    End Sub
    Private Sub ValidaDadosNotNull(ByVal objNotaFiscalEntTotalProdutoXMLInfo As NotaFiscalEntTotalProdutoXMLInfo)
        ' Checks append their messages to TextMsg; a non-empty message at the end raises
        ' ExceptionValoresInvalidos carrying that text.
        Dim TextMsg As String = ""
        Try

            ' Esta funções tornam o AddNew() e Update() mais flexiveis
            'Isto é, o programador deve se preocupar em validar somente o que é 
            'necessario. Exemplo: Insert com todos os campos; Update com campos 
            'chaves e campos que serão atualizados

            If (TextMsg <> "") Then
                Throw New ExceptionValoresInvalidos("", TextMsg)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

   	''' <summary>
   	''' Works as insert-or-edit on the loaded rows. When rows are present, FindByPrimaryKey
   	''' positions on the row matching the info key, and a new row is added only when none matches
   	''' (EOF). When no rows are loaded, a new row is always added.
   	''' </summary>
   	Public Overloads Sub AddNew(ByVal objNotaFiscalEntTotalProdutoXMLInfo As NotaFiscalEntTotalProdutoXMLInfo)
		Try

			' Valida objeto e contrui AddNew de forma dinamica nao preocupando com campos
            ValidaDados(objNotaFiscalEntTotalProdutoXMLInfo)

			If (MyBase.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objNotaFiscalEntTotalProdutoXMLInfo)
                If(Me.DefaultView.EOF) Then
                MyBase.AddNew()
                End If
			Else
                MyBase.AddNew()
			End If

            ' Only the five data columns are copied. A new row leaves its key to the identity
            ' column, and a found row keeps its existing key.
            Me.IdentificadorNFe_nfetp = objNotaFiscalEntTotalProdutoXMLInfo.IdentificadorNFe_nfetp
            Me.ValTotProd_nfetp = objNotaFiscalEntTotalProdutoXMLInfo.ValTotProd_nfetp
            Me.ValBaseICMS_nfetp = objNotaFiscalEntTotalProdutoXMLInfo.ValBaseICMS_nfetp
            Me.ValICMS_nfetp = objNotaFiscalEntTotalProdutoXMLInfo.ValICMS_nfetp
            Me.ValIPI_nfetp = objNotaFiscalEntTotalProdutoXMLInfo.ValIPI_nfetp

		Catch ex As Exception
			Throw
		End Try
	End Sub

    ''' <summary>
    ''' Validation runs before the base Insert. The returned key is read from the info object after
    ''' that call, so it is whatever the base Insert left in Identificador_nfetp.
    ''' </summary>
    Public Function Insert(ByVal objNotaFiscalEntTotalProdutoXMLInfo As NotaFiscalEntTotalProdutoXMLInfo) As Integer
        Try

            ' Validação Do Objeto e seus campos
            ValidaDados(objNotaFiscalEntTotalProdutoXMLInfo)

            ' Esta função é OverLoades, mudando somente o parametro Passado
            MyBase.Insert(objNotaFiscalEntTotalProdutoXMLInfo)
            Return objNotaFiscalEntTotalProdutoXMLInfo.Identificador_nfetp
        Catch ex As Exception
            Throw
        End Try
    End Function

	''' <summary>
	''' Validates the info object and then passes it whole to the base Alter; any validation failure
	''' stops the call before Alter runs.
	''' </summary>
	Public Sub Alter(ByVal objNotaFiscalEntTotalProdutoXMLInfo As NotaFiscalEntTotalProdutoXMLInfo)
		Try

            ' Validação Do Objeto e seus campos
            ValidaDados(objNotaFiscalEntTotalProdutoXMLInfo)

            ' Esta função é OverLoades, mudando somente o parametro Passado
			MyBase.Alter(objNotaFiscalEntTotalProdutoXMLInfo)

        Catch ex As Exception
			Throw
		End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new info object, with every other field at its default, and hands it to
    ''' the info overload. As a result, ValidaDELETE runs twice on this path.
    ''' </summary>
    Public Sub Delete(ByVal Identificador_nfetp As Integer)
        Try

            'Validações Anteriores a execução do Delete
            ValidaDELETE(Identificador_nfetp)

            'Chama obj e seta informação referente PK pra execução do delete
            Dim objNotaFiscalEntTotalProdutoXMLInfo As New NotaFiscalEntTotalProdutoXMLInfo()
            objNotaFiscalEntTotalProdutoXMLInfo.Identificador_nfetp = Identificador_nfetp

            'Chama Delete Genérico
            Delete(objNotaFiscalEntTotalProdutoXMLInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objNotaFiscalEntTotalProdutoXMLInfo As NotaFiscalEntTotalProdutoXMLInfo)
        Dim objNotaFiscalEntTotalProdutoXML As New NotaFiscalEntTotalProdutoXML
        Try

            'Validações Anteriores a execução do Delete
            ValidaDELETE(objNotaFiscalEntTotalProdutoXMLInfo.Identificador_nfetp)

            ' The database delete runs first; the block below only brings the locally loaded rows
            ' into line with it.
            MyBase.Delete(objNotaFiscalEntTotalProdutoXMLInfo)

            ' When rows are loaded, the position and filter are saved and the row is looked up
            ' with a fresh info object that holds only the key. If the row is found, it is deleted
            ' from DefaultView and accepted, and then the position and filter are restored. If no
            ' loaded row matches, only the save and restore happen.
            If (MyBase.RowCount <> 0) Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objNotaFiscalEntTotalProdutoXMLInfoBusca As New NotaFiscalEntTotalProdutoXMLInfo()
                objNotaFiscalEntTotalProdutoXMLInfoBusca.Identificador_nfetp = objNotaFiscalEntTotalProdutoXMLInfo.Identificador_nfetp
                MyBase.FindByPrimaryKey(objNotaFiscalEntTotalProdutoXMLInfoBusca)
                If (Not Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


   	''' <summary>
   	''' With no current row, where BOF or EOF is true, this returns an info object with only its
   	''' default values.
   	''' </summary>
   	Public Function GetInfoData() As NotaFiscalEntTotalProdutoXMLInfo
        Dim objNotaFiscalEntTotalProdutoXMLInfoInfo As New NotaFiscalEntTotalProdutoXMLInfo
        ' All six columns, the key included, are copied only when the view is on a real row;
        ' otherwise the info object is returned as it was constructed.
        If Not ((Me.DefaultView.EOF) OrElse (Me.DefaultView.BOF)) Then

            objNotaFiscalEntTotalProdutoXMLInfoInfo.Identificador_nfetp = Me.Identificador_nfetp
            objNotaFiscalEntTotalProdutoXMLInfoInfo.IdentificadorNFe_nfetp = Me.IdentificadorNFe_nfetp
            objNotaFiscalEntTotalProdutoXMLInfoInfo.ValTotProd_nfetp = Me.ValTotProd_nfetp
            objNotaFiscalEntTotalProdutoXMLInfoInfo.ValBaseICMS_nfetp = Me.ValBaseICMS_nfetp
            objNotaFiscalEntTotalProdutoXMLInfoInfo.ValICMS_nfetp = Me.ValICMS_nfetp
            objNotaFiscalEntTotalProdutoXMLInfoInfo.ValIPI_nfetp = Me.ValIPI_nfetp
        End If

        Return objNotaFiscalEntTotalProdutoXMLInfoInfo
    End Function

		''' <summary>
		''' Each property calls CriaADODBAParameter on every read instead of returning a stored
		''' object. The names carry the @ prefix, which GetInsertCommand and AddJoinCondition strip
		''' off to get the column names.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class Parameters 

			Public Shared ReadOnly Property Identificador_nfetp As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Identificador_nfetp", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property IdentificadorNFe_nfetp As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@IdentificadorNFe_nfetp", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ValTotProd_nfetp As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ValTotProd_nfetp", DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

			Public Shared ReadOnly Property ValBaseICMS_nfetp As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ValBaseICMS_nfetp", DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

			Public Shared ReadOnly Property ValICMS_nfetp As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ValICMS_nfetp", DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

			Public Shared ReadOnly Property ValIPI_nfetp As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ValIPI_nfetp", DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

		End Class

		''' <summary>
		''' A COM-visible mirror of ColumnNames, in which each property returns the matching
		''' constant.
		''' </summary>
		<ComClass()> _
		Public class NotaFiscalEntTotalProdutoXMLColumnNames

			Public ReadOnly Property Identificador_nfetp As String
			Get
				Return ColumnNames.Identificador_nfetp
			End Get 
			End Property

			Public ReadOnly Property IdentificadorNFe_nfetp As String
			Get
				Return ColumnNames.IdentificadorNFe_nfetp
			End Get 
			End Property

			Public ReadOnly Property ValTotProd_nfetp As String
			Get
				Return ColumnNames.ValTotProd_nfetp
			End Get 
			End Property

			Public ReadOnly Property ValBaseICMS_nfetp As String
			Get
				Return ColumnNames.ValBaseICMS_nfetp
			End Get 
			End Property

			Public ReadOnly Property ValICMS_nfetp As String
			Get
				Return ColumnNames.ValICMS_nfetp
			End Get 
			End Property

			Public ReadOnly Property ValIPI_nfetp As String
			Get
				Return ColumnNames.ValIPI_nfetp
			End Get 
			End Property

		End Class

		''' <summary>
		''' The column name constants, used as keys for where and aggregate parameters, for GetField
		''' and IsColumnNull, and for the join condition dictionary.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class ColumnNames

			Public Const Identificador_nfetp As String = "Identificador_nfetp"
			Public Const IdentificadorNFe_nfetp As String = "IdentificadorNFe_nfetp"
			Public Const ValTotProd_nfetp As String = "ValTotProd_nfetp"
			Public Const ValBaseICMS_nfetp As String = "ValBaseICMS_nfetp"
			Public Const ValICMS_nfetp As String = "ValICMS_nfetp"
			Public Const ValIPI_nfetp As String = "ValIPI_nfetp"

		End Class

		''' <summary>
		''' One Field slot per column, filled and read only through the base GetField calls made by
		''' the typed properties.
		''' </summary>
		Private Class MyFields

			Public Property Identificador_nfetp As Field

			Public Property IdentificadorNFe_nfetp As Field

			Public Property ValTotProd_nfetp As Field

			Public Property ValBaseICMS_nfetp As Field

			Public Property ValICMS_nfetp As Field

			Public Property ValIPI_nfetp As Field

		End Class
		
		''' <summary>
		''' Item wraps the base entry for an alias in a new JoinClause on every lookup, and returns
		''' Nothing when the alias is not in the list.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class JoinsProxy
		    Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
			Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            	Get
					If MyBase.Contains(JoinedAlias) Then
						' Because this wrapper is new on every lookup, its cached conditions start
						' empty. The conditions themselves live in the JoinParameter's
						' JoinConditions, so the tear-off finds and reuses those added through an
						' earlier wrapper.
						return New JoinClause(MyBase.Item(JoinedAlias))					
					Else
						Return Nothing
					End If
            	End Get
        	End Property		
		
		End Class
		
		''' <summary>
		''' Per-alias join editor: result columns and conditions go straight to the wrapped
		''' JoinParameter, and the column properties cache the conditions they return.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
        Public Class JoinClause
				Public Sub New(ByVal JParameter As JoinParameter)
            		Me._joinparameter = JParameter    
        		End Sub

			    ''' <summary>
			    ''' Created once per wrapper, over the same JoinParameter, and shared by all the
			    ''' cached column properties.
			    ''' </summary>
			    Public ReadOnly Property TearOff As TearOffJoinParameter
                 	Get
            			If _tearOff Is Nothing Then
                 			_tearOff = New TearOffJoinParameter(_joinparameter)
            			End If

            			Return _tearOff
        			End Get
        		End Property
	
		Public Sub AddResultColumn(ByVal ColumnName As String)
			 Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			 Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared condition dictionary and this wrapper's cached conditions together,
		''' so no cached property goes on returning a condition that the join no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Identificador_nfetp_J = Nothing
			Me._IdentificadorNFe_nfetp_J = Nothing
			Me._ValTotProd_nfetp_J = Nothing
			Me._ValBaseICMS_nfetp_J = Nothing
			Me._ValICMS_nfetp_J = Nothing
			Me._ValIPI_nfetp_J = Nothing
		End Sub
	
		''' <summary>
		''' The key is the bare parameter name without @ when FromJoinClause is Nothing; otherwise
		''' it is qualified with the other join's alias. For example, alias NF with
		''' Parameters.ValICMS_nfetp gives [NF].[ValICMS_nfetp].
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			Dim ColumnName As String

			If Nothing Is FromJoinClause Then
			   ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
			   ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim condicao as JoinCondition
			' An existing condition under the same key is returned unchanged, and the Operand
			' argument is then ignored; only a new key creates and registers a condition.
			If (_joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
				condicao = _joinparameter.JoinConditions(ColumnName)
			Else
				condicao = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condicao)
			End If
	
		
			return condicao
		End Function

	#Region "TearOff's"
		''' <summary>
		''' Each property looks up its column by the bare column name and creates the condition,
		''' tagged with the table name, only when it is missing, so repeated reads return one
		''' condition. AddJoinCondition with no FromJoinClause uses the same bare key, for example
		''' ValICMS_nfetp, and so shares that condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property Identificador_nfetp() As JoinCondition
				Get
					Dim condicao As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Identificador_nfetp) then
						condicao = Me._clause.JoinConditions(ColumnNames.Identificador_nfetp)
					Else
						condicao = New JoinCondition(ColumnNames.Identificador_nfetp, Parameters.Identificador_nfetp, "", WhereParameter.Operand.Equal, False, nothing, "NotaFiscalEntTotalProdutoXML")
						Me._clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property IdentificadorNFe_nfetp() As JoinCondition
				Get
					Dim condicao As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdentificadorNFe_nfetp) then
						condicao = Me._clause.JoinConditions(ColumnNames.IdentificadorNFe_nfetp)
					Else
						condicao = New JoinCondition(ColumnNames.IdentificadorNFe_nfetp, Parameters.IdentificadorNFe_nfetp, "", WhereParameter.Operand.Equal, False, nothing, "NotaFiscalEntTotalProdutoXML")
						Me._clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property ValTotProd_nfetp() As JoinCondition
				Get
					Dim condicao As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValTotProd_nfetp) then
						condicao = Me._clause.JoinConditions(ColumnNames.ValTotProd_nfetp)
					Else
						condicao = New JoinCondition(ColumnNames.ValTotProd_nfetp, Parameters.ValTotProd_nfetp, "", WhereParameter.Operand.Equal, False, nothing, "NotaFiscalEntTotalProdutoXML")
						Me._clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property ValBaseICMS_nfetp() As JoinCondition
				Get
					Dim condicao As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseICMS_nfetp) then
						condicao = Me._clause.JoinConditions(ColumnNames.ValBaseICMS_nfetp)
					Else
						condicao = New JoinCondition(ColumnNames.ValBaseICMS_nfetp, Parameters.ValBaseICMS_nfetp, "", WhereParameter.Operand.Equal, False, nothing, "NotaFiscalEntTotalProdutoXML")
						Me._clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property ValICMS_nfetp() As JoinCondition
				Get
					Dim condicao As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValICMS_nfetp) then
						condicao = Me._clause.JoinConditions(ColumnNames.ValICMS_nfetp)
					Else
						condicao = New JoinCondition(ColumnNames.ValICMS_nfetp, Parameters.ValICMS_nfetp, "", WhereParameter.Operand.Equal, False, nothing, "NotaFiscalEntTotalProdutoXML")
						Me._clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property

			Public ReadOnly Property ValIPI_nfetp() As JoinCondition
				Get
					Dim condicao As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValIPI_nfetp) then
						condicao = Me._clause.JoinConditions(ColumnNames.ValIPI_nfetp)
					Else
						condicao = New JoinCondition(ColumnNames.ValIPI_nfetp, Parameters.ValIPI_nfetp, "", WhereParameter.Operand.Equal, False, nothing, "NotaFiscalEntTotalProdutoXML")
						Me._clause.AddJoinCondition(condicao)
					End If

					Return condicao
				End Get
			End Property


			Private _clause as JoinParameter
			End Class
		#End Region	' TearOff's

		''' <summary>
		''' Caches the tear-off's result on this wrapper. The tear-off already reuses stored
		''' conditions, so the cache only saves the dictionary lookup; ClearJoinConditions resets
		''' it.
		''' </summary>
		Public ReadOnly Property Identificador_nfetp() As JoinCondition
			Get
				If _Identificador_nfetp_J Is Nothing Then
					_Identificador_nfetp_J = TearOff.Identificador_nfetp
				End If
				Return _Identificador_nfetp_J
			End Get
		End Property

		Public ReadOnly Property IdentificadorNFe_nfetp() As JoinCondition
			Get
				If _IdentificadorNFe_nfetp_J Is Nothing Then
					_IdentificadorNFe_nfetp_J = TearOff.IdentificadorNFe_nfetp
				End If
				Return _IdentificadorNFe_nfetp_J
			End Get
		End Property

		Public ReadOnly Property ValTotProd_nfetp() As JoinCondition
			Get
				If _ValTotProd_nfetp_J Is Nothing Then
					_ValTotProd_nfetp_J = TearOff.ValTotProd_nfetp
				End If
				Return _ValTotProd_nfetp_J
			End Get
		End Property

		Public ReadOnly Property ValBaseICMS_nfetp() As JoinCondition
			Get
				If _ValBaseICMS_nfetp_J Is Nothing Then
					_ValBaseICMS_nfetp_J = TearOff.ValBaseICMS_nfetp
				End If
				Return _ValBaseICMS_nfetp_J
			End Get
		End Property

		Public ReadOnly Property ValICMS_nfetp() As JoinCondition
			Get
				If _ValICMS_nfetp_J Is Nothing Then
					_ValICMS_nfetp_J = TearOff.ValICMS_nfetp
				End If
				Return _ValICMS_nfetp_J
			End Get
		End Property

		Public ReadOnly Property ValIPI_nfetp() As JoinCondition
			Get
				If _ValIPI_nfetp_J Is Nothing Then
					_ValIPI_nfetp_J = TearOff.ValIPI_nfetp
				End If
				Return _ValIPI_nfetp_J
			End Get
		End Property

		Private _Identificador_nfetp_J As JoinCondition = Nothing
		Private _IdentificadorNFe_nfetp_J As JoinCondition = Nothing
		Private _ValTotProd_nfetp_J As JoinCondition = Nothing
		Private _ValBaseICMS_nfetp_J As JoinCondition = Nothing
		Private _ValICMS_nfetp_J As JoinCondition = Nothing
		Private _ValIPI_nfetp_J As JoinCondition = Nothing

		''' <summary>
		''' The underlying join entry. Its JoinConditions dictionary is the one store used by both
		''' AddJoinCondition and the tear-off properties.
		''' </summary>
		Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

End Class
