' Maps rows of the CampanhaDescontoObra table, keyed jointly by Empresa_cdo, NumCd_cdo and
' Obra_cdo, onto a recordset-backed entity built on SqlClientEntity. Reads go through LoadFromSql
' with SQL built from QuerySource. Inserts, updates and deletes come from the Get*Command
' overrides, which all draw their parameters from the nested Parameters class, so names, SQL types
' and order stay in step. The typed and string properties read and write whichever recordset row
' is current, so loading, Item or FindByPrimaryKey decide which row they touch. The Where,
' Aggregate and Joins helpers register criteria on the shared Query object before a query runs,
' and the Info-based methods validate a CampanhaDescontoObraInfo before passing it to the base
' class and keeping the loaded rows in line with it.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB

Public MustInherit Class _CampanhaDescontoObra
	Inherits Talledex.UAU.DAL.SqlClientEntity

		''' <summary>
		''' Holds one Field slot per column; every typed accessor hands its slot to GetField
		''' together with the column name, and all slots start as Nothing.
		''' </summary>
		Private fields as MyFields = new MyFields()

		Public sub New()
			' Every statement and criterion in this class is built from QuerySource, so this name
			' is what LoadAll, LoadByPrimaryKey, the insert and delete commands and the where
			' helpers all target.
			Me.QuerySource = "CampanhaDescontoObra" 
		End Sub

		Public overrides Sub AddNew()
		' Only forwards to the base; the Info overload of AddNew calls MyBase.AddNew directly, so
		' code placed here would not run on that path.
		MyBase.AddNew()
		End sub
		
		Function LoadAll() As Boolean
		
			' The statement has no criteria, so no parameter list is built and every row of the
			' table is loaded.
			Dim parameters as ListDictionary = nothing

			
        	' The Boolean returned is whatever LoadFromSql reports for this load.
        	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Loads the row whose three key columns match; the parameters are added in NumCd, Empresa,
		''' Obra order and the text returned by CriaDeclaracaoParametros for that list is placed
		''' ahead of the SELECT.
		''' </summary>
		Overridable Function LoadByPrimaryKey(ByVal Empresa_cdo As Int16, ByVal NumCd_cdo As Int32, ByVal Obra_cdo As String) As Boolean

			Dim parameters as ListDictionary = new ListDictionary()
			Dim pkWhere as String = ""
			
			parameters.Add(_CampanhaDescontoObra.Parameters.NumCd_cdo, NumCd_cdo)
			parameters.Add(_CampanhaDescontoObra.Parameters.Empresa_cdo, Empresa_cdo)
			parameters.Add(_CampanhaDescontoObra.Parameters.Obra_cdo, Obra_cdo)

			Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros (parameters)

			' pkWhere is still empty here, so the statement ends in "WHERE " and the key criterion
			' is joined on only in the LoadFromSql call below.
			sql = sql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " + pkWhere
						
			' The base class supplies this criterion text, and whatever it returns becomes the
			' whole filter of the query.
			pkWhere = Me.GetWherePrimaryKey() 
        	
			Return MyBase.LoadFromSql(sql + pkWhere, parameters, UAUADODB.CommandTypeEnum.adCmdText)
			
		End Function

		''' <summary>
		''' Cache for ColumnNamesCOM, created on its first call and then returned on every later
		''' call.
		''' </summary>
		Dim fk As CampanhaDescontoObraColumnNames
		
		''' <summary>
		''' Gives COM clients the column names as instance properties, because the ColumnNames
		''' constants sit in a class marked ComVisible(false).
		''' </summary>
		Public Function ColumnNamesCOM () As CampanhaDescontoObraColumnNames
			If fk Is Nothing Then fk = New CampanhaDescontoObraColumnNames
			return fk 
		End Function
		
		''' <summary>
		''' Reads and writes the current recordset row as Int32, matching the SqlDbType.Int
		''' parameter declared for this column; the other typed properties below follow the same
		''' GetField pattern with their own type.
		''' </summary>
		Public Overridable Property NumCd_cdo As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCd_cdo, ColumnNames.NumCd_cdo))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumCd_cdo, ColumnNames.NumCd_cdo), Value)
			End Set
		End Property

		Public Overridable Property Empresa_cdo As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_cdo, ColumnNames.Empresa_cdo))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_cdo, ColumnNames.Empresa_cdo), Value)
			End Set
		End Property

		Public Overridable Property Obra_cdo As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_cdo, ColumnNames.Obra_cdo))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Obra_cdo, ColumnNames.Obra_cdo), Value)
			End Set
		End Property

		Public Overridable Property DataCad_cdo As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_cdo, ColumnNames.DataCad_cdo))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_cdo, ColumnNames.DataCad_cdo), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_cdo As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_cdo, ColumnNames.UsrCad_cdo))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_cdo, ColumnNames.UsrCad_cdo), Value)
			End Set
		End Property


		''' <summary>
		''' A null column reads as String.Empty, and assigning String.Empty sets the column null
		''' instead of parsing it, so empty text and null map onto each other; any other text is
		''' converted by SetIntegerAsString and stored through the typed NumCd_cdo setter.
		''' </summary>
		Public Overridable Property s_NumCd_cdo As String
			Get
				If Me.IsColumnNull(ColumnNames.NumCd_cdo) Then
					Return String.Empty				
				Else					
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCd_cdo, ColumnNames.NumCd_cdo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumCd_cdo)	
				Else
					Me.NumCd_cdo = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same empty-text-to-null rule as s_NumCd_cdo, with the conversion done by
		''' SetShortAsString so the stored value must fit the Int16 column.
		''' </summary>
		Public Overridable Property s_Empresa_cdo As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_cdo) Then
					Return String.Empty				
				Else					
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_cdo, ColumnNames.Empresa_cdo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Empresa_cdo)	
				Else
					Me.Empresa_cdo = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Even though the column is already text, assigning String.Empty stores null rather than
		''' an empty string, so an empty Obra_cdo cannot be written through this property.
		''' </summary>
		Public Overridable Property s_Obra_cdo As String
			Get
				If Me.IsColumnNull(ColumnNames.Obra_cdo) Then
					Return String.Empty				
				Else					
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_cdo, ColumnNames.Obra_cdo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Obra_cdo)	
				Else
					Me.Obra_cdo = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' How the date is formatted on read and parsed on write is decided by GetDateTimeAsString
		''' and SetDateTimeAsString, not by this property.
		''' </summary>
		Public Overridable Property s_DataCad_cdo As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_cdo) Then
					Return String.Empty				
				Else					
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_cdo, ColumnNames.DataCad_cdo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataCad_cdo)	
				Else
					Me.DataCad_cdo = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same rule as s_Obra_cdo: empty text becomes a null UsrCad_cdo.
		''' </summary>
		Public Overridable Property s_UsrCad_cdo As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_cdo) Then
					Return String.Empty				
				Else					
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_cdo, ColumnNames.UsrCad_cdo))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.UsrCad_cdo)	
				Else
					Me.UsrCad_cdo = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property


		''' <summary>
		''' Created on the first read of Where and kept for the entity's lifetime, so the per-column
		''' criteria cached inside it survive between reads until WhereClauseReset.
		''' </summary>
		Private _whereClause as WhereClause = Nothing
		Public ReadOnly Property Where() As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
				Return _whereClause
			End Get
		End Property

		''' <summary>
		''' Created on the first read of Aggregate and kept, so its cached aggregate parameters
		''' persist until AggregateClauseReset.
		''' </summary>
		Dim _aggregateClause as AggregateClause = Nothing
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property

		''' <summary>
		''' The column list and the placeholders come from the same parameter collection, so the Nth
		''' column always pairs with the Nth "?"; with CreateParameters' five parameters this gives
		''' "[NumCd_cdo],[Empresa_cdo],[Obra_cdo],[DataCad_cdo],[UsrCad_cdo]" and "?,?,?,?,?".
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        'INSERT INTO [CampanhaDescontoObra] (NumCd_cdo,Empresa_cdo,Obra_cdo,DataCad_cdo,UsrCad_cdo)
		'VALUES 	(@NumCd_cdo,@Empresa_cdo,@Obra_cdo,@DataCad_cdo,@UsrCad_cdo)

            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        		
            Dim colunas As new StringBuilder()
            Dim values As new StringBuilder()

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            CreateParameters(cmd)

        
            Dim p As UAUADODB.Parameter
            ' Each parameter name loses its "@" and is bracketed, and each parameter adds one
            ' positional "?" placeholder, both followed by a comma.
            For Each p In cmd.Parameters	
                colunas.Append("[")				
                colunas.Append(p.Name.Replace("@", ""))
                colunas.Append("],")
                values.Append("?,")
            Next

            ' ToString(0, Length - 1) drops the trailing comma the loop leaves on both lists.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                    Me.QuerySource, _
                    colunas.ToString(0, colunas.Length - 1), _
                    values.ToString(0, values.Length - 1))
        
        		    
            Return cmd
			
		End Function

		''' <summary>
		''' Uses the same five parameters, in the same order, as the insert command; GetSQLUpdate
		''' receives that collection, so a column added to or moved in CreateParameters changes both
		''' commands together.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			CreateParameters(cmd)	
			cmd.CommandText = GetSQLUpdate(cmd.Parameters)			
			
			Return cmd			
		End Function	

		''' <summary>
		''' Carries only the three key parameters, in the NumCd, Empresa, Obra order also used by
		''' LoadByPrimaryKey, so a delete never needs the optional columns.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim sql As new StringBuilder()
			Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
            
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            
            cmd.Parameters.Append(_CampanhaDescontoObra.Parameters.NumCd_cdo)
            cmd.Parameters.Append(_CampanhaDescontoObra.Parameters.Empresa_cdo)
            cmd.Parameters.Append(_CampanhaDescontoObra.Parameters.Obra_cdo)
                    
            ' The declaration text for the key parameters goes first, and the += below appends the
            ' DELETE after it.
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			
			cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
			Return cmd	
		End Function

		''' <summary>
		''' Sole source of the parameter order for inserts and updates; because the INSERT
		''' placeholders are positional, this order decides which value lands in which column.
		''' </summary>
		Private Sub CreateParameters(cmd As UAUADODB.Command)
        		
			cmd.Parameters.Append(_CampanhaDescontoObra.Parameters.NumCd_cdo)
			cmd.Parameters.Append(_CampanhaDescontoObra.Parameters.Empresa_cdo)
			cmd.Parameters.Append(_CampanhaDescontoObra.Parameters.Obra_cdo)
			cmd.Parameters.Append(_CampanhaDescontoObra.Parameters.DataCad_cdo)
			cmd.Parameters.Append(_CampanhaDescontoObra.Parameters.UsrCad_cdo)			

		End Sub
		
		''' <summary>
		''' The three columns that together identify a row; FindByPrimaryKey lookups and both Delete
		''' overloads supply exactly these three values.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			Return New String() {"Empresa_cdo", "NumCd_cdo", "Obra_cdo"}
		End Function

		''' <summary>
		''' Moves the cursor to the zero-based row Index by rewinding and stepping forward; for
		''' example, with RowCount 5, Index 2 calls MoveNext twice and lands on the third row.
		''' </summary>
		Public Sub Item(ByVal Index as Integer)
		
			Dim i as Integer

			' An index at or past the last row steps forward RowCount - 1 times from the first
			' row, which leaves the cursor on the last row.
			If (Index >= Me.RowCount) Then
				Me.Rewind()
				' With no rows loaded any Index reaches this branch, and the loop runs zero times,
				' so only Rewind happens.
				for i = 0 To RowCount - 2
					Me.MoveNext()
				next
				Return
			End If

			' Zero and negative indexes both leave the cursor on the first row.
			If (Index <= 0) Then
				Me.Rewind()
				Return
			End If

			Me.Rewind()

			' Index calls to MoveNext from the first row land on row Index, counting from zero.
			For i = 0 To Index - 1
				Me.MoveNext()
			next
			
		End Sub


		Dim _joins As JoinsProxy = Nothing

		#Region "JoinsProxy - Úsado para facilitar a criação de Joins."
		''' <summary>
		''' Created on the first read and registered with the Query through SetJoins only at that
		''' moment; later reads return the same registered proxy.
		''' </summary>
		Public ReadOnly Property Joins As JoinsProxy
			Get
				If _joins Is Nothing Then
          			_joins = New JoinsProxy()
          			Query.SetJoins(_joins) 'Autentica o Proxy no Objeto DynamicQuery
				End If
				Return _joins
			End Get
		End Property
		#End Region
		
		#Region "Parameters"
		
		''' <summary>
		''' Each getter calls CriaADODBAParameter on every read instead of storing the result; the
		''' size argument is 0 for the fixed-width types and 5 and 8 for the two VarChar columns.
		''' </summary>
		<ComVisibleAttribute(false)>Public class Parameters
		
			Public Shared ReadOnly Property NumCd_cdo As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumCd_cdo", System.Data.SqlDbType.Int, 0)
				End Get
			End Property
		
			Public Shared ReadOnly Property Empresa_cdo As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cdo", System.Data.SqlDbType.SmallInt, 0)
				End Get
			End Property
		
			Public Shared ReadOnly Property Obra_cdo As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Obra_cdo", System.Data.SqlDbType.VarChar, 5)
				End Get
			End Property
		
			Public Shared ReadOnly Property DataCad_cdo As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cdo", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property
		
			Public Shared ReadOnly Property UsrCad_cdo As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cdo", System.Data.SqlDbType.VarChar, 8)
				End Get
			End Property
		
		End Class
		#End Region	
		
		#Region "ColumnNames"

		''' <summary>
		''' Instance properties that return the ColumnNames constants so the names can be reached
		''' from COM.
		''' </summary>
		<Microsoft.VisualBasic.ComClass()> _
		Public Class CampanhaDescontoObraColumnNames

			#Region " Property Methods "

			Public ReadOnly Property NumCd_cdo As String
				Get
					Return ColumnNames.NumCd_cdo
				End Get
			End Property

			Public ReadOnly Property Empresa_cdo As String
				Get
					Return ColumnNames.Empresa_cdo
				End Get
			End Property

			Public ReadOnly Property Obra_cdo As String
				Get
					Return ColumnNames.Obra_cdo
				End Get
			End Property

			Public ReadOnly Property DataCad_cdo As String
				Get
					Return ColumnNames.DataCad_cdo
				End Get
			End Property

			Public ReadOnly Property UsrCad_cdo As String
				Get
					Return ColumnNames.UsrCad_cdo
				End Get
			End Property
			#End Region
    	End Class
		#End Region	
		
		#Region "ColumnNames"
		''' <summary>
		''' Each constant equals its member name and is the key passed to GetField, IsColumnNull and
		''' SetColumnNull and to the where, aggregate and join helpers.
		''' </summary>
		<ComVisibleAttribute(false)> Public class ColumnNames
		
			Public Const NumCd_cdo As String = "NumCd_cdo"
			Public Const Empresa_cdo As String = "Empresa_cdo"
			Public Const Obra_cdo As String = "Obra_cdo"
			Public Const DataCad_cdo As String = "DataCad_cdo"
			Public Const UsrCad_cdo As String = "UsrCad_cdo"
		
		End Class
		#End Region	
		
		#Region "Properties Internal Class"
		Private class MyFields
			Public Property NumCd_cdo As UAUADODB.Field
			Public Property Empresa_cdo As UAUADODB.Field
			Public Property Obra_cdo As UAUADODB.Field
			Public Property DataCad_cdo As UAUADODB.Field
			Public Property UsrCad_cdo As UAUADODB.Field
		End Class
		#End Region	
		
		#Region "WhereClause"
		''' <summary>
		''' Where.Column returns a cached WhereParameter and registers it on the Query only the
		''' first time, whereas TearOff.Column builds and registers a new one on every read, so
		''' reading TearOff twice adds two criteria on that column.
		''' </summary>
		<ComVisibleAttribute(false)> Public class WhereClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
				
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "TearOff's"
			<ComVisibleAttribute(false)> Public class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
	
				Public ReadOnly Property NumCd_cdo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCd_cdo, Parameters.NumCd_cdo, WhereParameter.Operand.Equal)
						' The criterion is registered under QuerySource, tying it to this table,
						' and then returned so the caller can configure it.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Empresa_cdo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cdo, Parameters.Empresa_cdo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_cdo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cdo, Parameters.Obra_cdo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_cdo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cdo, Parameters.DataCad_cdo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_cdo() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cdo, Parameters.UsrCad_cdo, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class
			#End Region	

			Public ReadOnly Property NumCd_cdo() As WhereParameter 
				Get
					If _NumCd_cdo_W Is Nothing Then
						_NumCd_cdo_W = TearOff.NumCd_cdo
					End If
					Return _NumCd_cdo_W
				End Get
			End Property

			Public ReadOnly Property Empresa_cdo() As WhereParameter 
				Get
					If _Empresa_cdo_W Is Nothing Then
						_Empresa_cdo_W = TearOff.Empresa_cdo
					End If
					Return _Empresa_cdo_W
				End Get
			End Property

			Public ReadOnly Property Obra_cdo() As WhereParameter 
				Get
					If _Obra_cdo_W Is Nothing Then
						_Obra_cdo_W = TearOff.Obra_cdo
					End If
					Return _Obra_cdo_W
				End Get
			End Property

			Public ReadOnly Property DataCad_cdo() As WhereParameter 
				Get
					If _DataCad_cdo_W Is Nothing Then
						_DataCad_cdo_W = TearOff.DataCad_cdo
					End If
					Return _DataCad_cdo_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_cdo() As WhereParameter 
				Get
					If _UsrCad_cdo_W Is Nothing Then
						_UsrCad_cdo_W = TearOff.UsrCad_cdo
					End If
					Return _UsrCad_cdo_W
				End Get
			End Property

			Private _NumCd_cdo_W As WhereParameter = Nothing
			Private _Empresa_cdo_W As WhereParameter = Nothing
			Private _Obra_cdo_W As WhereParameter = Nothing
			Private _DataCad_cdo_W As WhereParameter = Nothing
			Private _UsrCad_cdo_W As WhereParameter = Nothing


			''' <summary>
			''' Clears the cached criteria as well as the query's list, so the next Where.Column
			''' read builds and registers a new criterion instead of handing back one that was
			''' flushed.
			''' </summary>
			Public Sub WhereClauseReset()

			_NumCd_cdo_W = Nothing
				_Empresa_cdo_W = Nothing
				_Obra_cdo_W = Nothing
				_DataCad_cdo_W = Nothing
				_UsrCad_cdo_W = Nothing
					Me._entity.Query.FlushWhereParameters()

			End Sub
		
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
		End Class

		''' <summary>
		''' Same caching pattern as WhereClause: the column properties cache one AggregateParameter
		''' each, and TearOff registers a new one on every read.
		''' </summary>
		<ComVisibleAttribute(false)> Public class AggregateClause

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
			<ComVisibleAttribute(false)> Public class TearOffAggregateParameter


				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
			
				Public ReadOnly Property NumCd_cdo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCd_cdo, Parameters.NumCd_cdo)
						' Unlike where criteria, aggregates are registered without QuerySource.
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Empresa_cdo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cdo, Parameters.Empresa_cdo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_cdo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cdo, Parameters.Obra_cdo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_cdo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cdo, Parameters.DataCad_cdo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_cdo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cdo, Parameters.UsrCad_cdo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


				Private _clause as AggregateClause
			End Class
			#End Region	

			Public ReadOnly Property NumCd_cdo() As AggregateParameter 
				Get
					If _NumCd_cdo_W Is Nothing Then
						_NumCd_cdo_W = TearOff.NumCd_cdo
					End If
					Return _NumCd_cdo_W
				End Get
			End Property

			Public ReadOnly Property Empresa_cdo() As AggregateParameter 
				Get
					If _Empresa_cdo_W Is Nothing Then
						_Empresa_cdo_W = TearOff.Empresa_cdo
					End If
					Return _Empresa_cdo_W
				End Get
			End Property

			Public ReadOnly Property Obra_cdo() As AggregateParameter 
				Get
					If _Obra_cdo_W Is Nothing Then
						_Obra_cdo_W = TearOff.Obra_cdo
					End If
					Return _Obra_cdo_W
				End Get
			End Property

			Public ReadOnly Property DataCad_cdo() As AggregateParameter 
				Get
					If _DataCad_cdo_W Is Nothing Then
						_DataCad_cdo_W = TearOff.DataCad_cdo
					End If
					Return _DataCad_cdo_W
				End Get
			End Property

			Public ReadOnly Property UsrCad_cdo() As AggregateParameter 
				Get
					If _UsrCad_cdo_W Is Nothing Then
						_UsrCad_cdo_W = TearOff.UsrCad_cdo
					End If
					Return _UsrCad_cdo_W
				End Get
			End Property

			Private _NumCd_cdo_W As AggregateParameter = Nothing
			Private _Empresa_cdo_W As AggregateParameter = Nothing
			Private _Obra_cdo_W As AggregateParameter = Nothing
			Private _DataCad_cdo_W As AggregateParameter = Nothing
			Private _UsrCad_cdo_W As AggregateParameter = Nothing

			''' <summary>
			''' Drops the cached aggregates together with the query's list, so the next read
			''' registers a fresh one.
			''' </summary>
			Public Sub AggregateClauseReset()

			_NumCd_cdo_W = Nothing
				_Empresa_cdo_W = Nothing
				_Obra_cdo_W = Nothing
				_DataCad_cdo_W = Nothing
				_UsrCad_cdo_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
		
			Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter
		End Class

		#End Region	
		
		#Region "JoinClause"
		''' <summary>
		''' Wraps one JoinParameter; each column property caches its condition on this wrapper,
		''' while TearOff looks conditions up by column name in the JoinParameter, so repeated reads
		''' through new wrappers still reuse the condition already stored there.
		''' </summary>
		<ComVisibleAttribute(false)> Public class JoinClause
		
			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub
			
		
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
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
			''' Empties the join conditions and the cached ones together, so the column properties
			''' rebuild rather than return conditions that are no longer in the dictionary.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._NumCd_cdo_J = Nothing
				Me._Empresa_cdo_J = Nothing
				Me._Obra_cdo_J = Nothing
				Me._DataCad_cdo_J = Nothing
				Me._UsrCad_cdo_J = Nothing
			End Sub

			''' <summary>
			''' Adds a condition keyed by the source column text, or returns the one already stored
			''' under that key; Operand defaults to Equal and is used only when a new condition is
			''' created.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,
				Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

				' Caso a fonte da coluna seja a tabela principal a ligação não
				' deve ser feita com o alias da tabela mãe, caso seja deve-se
				' referenciar o alias da tabela mãe
				Dim fromCol As String
				' Nothing means the column comes from the main table, so the bare name is used:
				' "@Obra_cdo" becomes "Obra_cdo", while from a clause whose alias is "C" it
				' becomes "[C].[Obra_cdo]".
				If FromJoinClause Is Nothing Then
					fromCol = ColumnParameter.Name.Replace("@", "")
				Else
					fromCol = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If

				' Adiciona a declaração caso não exista
				Dim cond As JoinCondition
				' An existing key returns the stored condition unchanged, so a second call with a
				' different Operand does not alter it.
				If Me._joinparameter.JoinConditions.ContainsKey(fromCol) Then
					cond = Me._joinparameter.JoinConditions(fromCol)
				Else
					cond = New JoinCondition(fromCol, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(cond)
				End If
				Return cond
			End Function


			Private _joinparameter as JoinParameter 
			Private _tearOff As TearOffJoinParameter

			Public ReadOnly Property NumCd_cdo() As JoinCondition 
				Get
					If _NumCd_cdo_J Is Nothing Then
						_NumCd_cdo_J = TearOff.NumCd_cdo
					End If
					Return _NumCd_cdo_J
				End Get
			End Property

			Public ReadOnly Property Empresa_cdo() As JoinCondition 
				Get
					If _Empresa_cdo_J Is Nothing Then
						_Empresa_cdo_J = TearOff.Empresa_cdo
					End If
					Return _Empresa_cdo_J
				End Get
			End Property

			Public ReadOnly Property Obra_cdo() As JoinCondition 
				Get
					If _Obra_cdo_J Is Nothing Then
						_Obra_cdo_J = TearOff.Obra_cdo
					End If
					Return _Obra_cdo_J
				End Get
			End Property

			Public ReadOnly Property DataCad_cdo() As JoinCondition 
				Get
					If _DataCad_cdo_J Is Nothing Then
						_DataCad_cdo_J = TearOff.DataCad_cdo
					End If
					Return _DataCad_cdo_J
				End Get
			End Property

			Public ReadOnly Property UsrCad_cdo() As JoinCondition 
				Get
					If _UsrCad_cdo_J Is Nothing Then
						_UsrCad_cdo_J = TearOff.UsrCad_cdo
					End If
					Return _UsrCad_cdo_J
				End Get
			End Property

			Private _NumCd_cdo_J As JoinCondition = Nothing
			Private _Empresa_cdo_J As JoinCondition = Nothing
			Private _Obra_cdo_J As JoinCondition = Nothing
			Private _DataCad_cdo_J As JoinCondition = Nothing
			Private _UsrCad_cdo_J As JoinCondition = Nothing

			''' <summary>
			''' Conditions here are keyed by the bare column name and tagged with
			''' "CampanhaDescontoObra"; AddJoinCondition with no source clause uses the same bare
			''' name as its key, so both paths share one entry per column.
			''' </summary>
			<ComVisibleAttribute(false)> Public class TearOffJoinParameter


				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
		
			
				Public ReadOnly Property NumCd_cdo() As JoinCondition
					Get
						Dim where As JoinCondition = Nothing	
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCd_cdo) Then
							where = Me._clause.JoinConditions(ColumnNames.NumCd_cdo)
						Else
							where = New JoinCondition(ColumnNames.NumCd_cdo, Parameters.NumCd_cdo, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoObra")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Empresa_cdo() As JoinCondition
					Get
						Dim where As JoinCondition = Nothing	
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cdo) Then
							where = Me._clause.JoinConditions(ColumnNames.Empresa_cdo)
						Else
							where = New JoinCondition(ColumnNames.Empresa_cdo, Parameters.Empresa_cdo, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoObra")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_cdo() As JoinCondition
					Get
						Dim where As JoinCondition = Nothing	
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_cdo) Then
							where = Me._clause.JoinConditions(ColumnNames.Obra_cdo)
						Else
							where = New JoinCondition(ColumnNames.Obra_cdo, Parameters.Obra_cdo, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoObra")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_cdo() As JoinCondition
					Get
						Dim where As JoinCondition = Nothing	
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cdo) Then
							where = Me._clause.JoinConditions(ColumnNames.DataCad_cdo)
						Else
							where = New JoinCondition(ColumnNames.DataCad_cdo, Parameters.DataCad_cdo, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoObra")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_cdo() As JoinCondition
					Get
						Dim where As JoinCondition = Nothing	
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cdo) Then
							where = Me._clause.JoinConditions(ColumnNames.UsrCad_cdo)
						Else
							where = New JoinCondition(ColumnNames.UsrCad_cdo, Parameters.UsrCad_cdo, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoObra")
							Me._clause.AddJoinCondition(where)
						End If
						Return where
					End Get
				End Property


				Private _clause as JoinParameter
			End Class
		End Class	

		<ComVisibleAttribute(false)> Public class JoinsProxy
			Inherits ListJoinsParameter
	
	
			''' <summary>
			''' Each read builds a new JoinClause around the stored JoinParameter, so that clause's
			''' cached column properties do not carry over to the next read; an alias not in the
			''' list returns Nothing.
			''' </summary>
			Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					If Me.Contains(JoinedAlias) Then
						return New JoinClause(MyBase.Item(JoinedAlias))
					End If
						return Nothing
				End Get
			End Property

		End Class

		#End Region	

	#Region "CRUD Methods"
	''' <summary>
	''' Single validation step shared by AddNew, Insert and Alter; the bare Throw rethrows any
	''' failure from ValidaDadosNotNull with its original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objCampanhaDescontoObraInfo As CampanhaDescontoObraInfo)

		Try

			Me.ValidaDadosNotNull(objCampanhaDescontoObraInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	Private Sub ValidaDELETE (ByVal Empresa_cdo As Short, ByVal NumCd_cdo As Integer, ByVal Obra_cdo As String) 

	End Sub

	''' <summary>
	''' Only Obra_cdo is checked, since the other key columns are value types and cannot be Nothing,
	''' and DataCad_cdo and UsrCad_cdo may stay null; failing names are gathered comma-terminated,
	''' such as "Obra_cdo,", and passed to ExceptionValoresInvalidos.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCampanhaDescontoObraInfo as CampanhaDescontoObraInfo)

		Dim strValue As String = ""

		Try

			If objCampanhaDescontoObraInfo.Obra_cdo Is Nothing Then
				strValue = strValue & "Obra_cdo,"
			End If

			If strValue <> "" Then
				Throw New ExceptionValoresInvalidos("", strValue)
			End If

		Catch ex as Exception

			Throw

		End Try

	End Sub
	#End Region

	#Region "OBC_AddNew"

	''' <summary>
	''' Updates a loaded row that already has these keys or appends a new one: with rows loaded,
	''' FindByPrimaryKey positions on a match and that row is overwritten; with none loaded, a new
	''' row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCampanhaDescontoObraInfo As CampanhaDescontoObraInfo)

		Try

			Me.ValidaDados(objCampanhaDescontoObraInfo)


			If Me.RowCount <> 0 Then

				Me.FindByPrimaryKey(objCampanhaDescontoObraInfo)
			
				' EOF after the lookup means no loaded row has these keys, so only then is a row
				' appended.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			
			Else
			
				MyBase.AddNew()
			
			End If

			' The key columns are copied unconditionally, while the two optional columns below
			' copy the Info's null state as well as its value.
			Me.NumCd_cdo = objCampanhaDescontoObraInfo.NumCd_cdo
			Me.Empresa_cdo = objCampanhaDescontoObraInfo.Empresa_cdo
			Me.Obra_cdo = objCampanhaDescontoObraInfo.Obra_cdo

			If objCampanhaDescontoObraInfo.IsColumnNull(objCampanhaDescontoObraInfo.ColumnNames.DataCad_cdo) Then
				Me.SetColumnNull(objCampanhaDescontoObraInfo.ColumnNames.DataCad_cdo)
			Else
				Me.DataCad_cdo = objCampanhaDescontoObraInfo.DataCad_cdo
			End If

			If objCampanhaDescontoObraInfo.IsColumnNull(objCampanhaDescontoObraInfo.ColumnNames.UsrCad_cdo) Then
				Me.SetColumnNull(objCampanhaDescontoObraInfo.ColumnNames.UsrCad_cdo)
			Else
				Me.UsrCad_cdo = objCampanhaDescontoObraInfo.UsrCad_cdo
			End If


		Catch ex as Exception

			Throw

		End Try

	End Sub
	#End Region

	#Region "OBC_Insert"

	''' <summary>
	''' Validates, then hands the whole Info to the base Insert.
	''' </summary>
	Public Sub Insert(ByVal objCampanhaDescontoObraInfo As CampanhaDescontoObraInfo)

		Try

			Me.ValidaDados(objCampanhaDescontoObraInfo)

			MyBase.Insert(objCampanhaDescontoObraInfo)

		Catch ex as Exception

			Throw

		End Try

	End Sub
	#End Region

	#Region "OBC_Alter"

	''' <summary>
	''' Validates, then hands the whole Info to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objCampanhaDescontoObraInfo As CampanhaDescontoObraInfo)

		Try

			Me.ValidaDados(objCampanhaDescontoObraInfo)

			MyBase.Alter(objCampanhaDescontoObraInfo)

		Catch ex as Exception

			Throw

		End Try

	End Sub
	#End Region

	#Region "OBC_Delete"

	''' <summary>
	''' Builds an Info carrying only the three keys and routes it through the Info overload, so both
	''' Delete forms follow the same path.
	''' </summary>
	Public Sub Delete(ByVal Empresa_cdo As Short, ByVal NumCd_cdo As Integer, ByVal Obra_cdo As String)

		Try

			Me.ValidaDELETE(Empresa_cdo, NumCd_cdo, Obra_cdo)

			Dim entity As CampanhaDescontoObraInfo = New CampanhaDescontoObraInfo()

			entity.NumCd_cdo = NumCd_cdo
			entity.Empresa_cdo = Empresa_cdo
			entity.Obra_cdo = Obra_cdo

			Delete(entity)

		Catch ex as Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class and then removes the matching row from the loaded recordset,
	''' so the rows held in memory stay in line with the delete.
	''' </summary>
	Public Sub Delete(ByVal objCampanhaDescontoObraInfo As CampanhaDescontoObraInfo)

		Dim objCampanhaDescontoObra As CampanhaDescontoObra = New CampanhaDescontoObra()

		Try

			Me.ValidaDELETE(objCampanhaDescontoObraInfo.Empresa_cdo, objCampanhaDescontoObraInfo.NumCd_cdo, objCampanhaDescontoObraInfo.Obra_cdo)

			MyBase.Delete(objCampanhaDescontoObraInfo)

			' Skipped when nothing is loaded, since there is no in-memory row to remove.
			If Me.RowCount <> 0 Then

				' Paired with RestaurarPosicaoFiltro below around the lookup and delete, which
				' move the cursor.
				Me.ArmazenarPosicaoEFiltro()

				Dim objCampanhaDescontoObraAux As CampanhaDescontoObraInfo = New CampanhaDescontoObraInfo()

				objCampanhaDescontoObraAux.NumCd_cdo = objCampanhaDescontoObraInfo.NumCd_cdo
				objCampanhaDescontoObraAux.Empresa_cdo = objCampanhaDescontoObraInfo.Empresa_cdo
				objCampanhaDescontoObraAux.Obra_cdo = objCampanhaDescontoObraInfo.Obra_cdo
				' The helper Info holds only the keys, so FindByPrimaryKey matches on nothing but
				' the three key columns.
				Me.FindByPrimaryKey(objCampanhaDescontoObraAux)

				IF Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' Both the delete and AcceptChanges are limited to the found row through
					' adAffectCurrent.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex as Exception

			Throw

		End Try

	End Sub
	#End Region 

	Public Function GetInfoData() As CampanhaDescontoObraInfo

		Dim entity As CampanhaDescontoObraInfo = New CampanhaDescontoObraInfo()

		' False when BOF or EOF is set, that is, when there is no current row; then a fresh Info
		' with default values is returned.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then

			' Key columns are copied directly, while the optional columns are copied only when not
			' null, so the Info keeps its default value for a null column.
			entity.NumCd_cdo = Me.NumCd_cdo
			entity.Empresa_cdo = Me.Empresa_cdo
			entity.Obra_cdo = Me.Obra_cdo

		If Not Me.IsColumnNull("DataCad_cdo") Then
			entity.DataCad_cdo = Me.DataCad_cdo
		End If

		If Not Me.IsColumnNull("UsrCad_cdo") Then
			entity.UsrCad_cdo = Me.UsrCad_cdo
		End If
		End If

		Return entity

	End Function

End Class
