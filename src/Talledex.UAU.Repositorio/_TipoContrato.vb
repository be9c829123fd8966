' Maps the TipoContrato table onto an ADO-backed entity with typed column properties, commands
' built from positional parameters, and fluent where, aggregate and join builders. The constructor
' sets QuerySource, which names the table in every SQL text built here and is the table passed to
' each where condition. The Info-based AddNew, Insert and Alter run ValidaDados first. Delete also
' removes the matching row from the loaded recordset. The nested clause classes build
' WhereParameter, AggregateParameter and JoinCondition objects and register them on the base
' Query, so they shape the next load.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _TipoContrato
	Inherits SqlClientEntity

		Public Sub New() 
			' Every SQL statement built in this class uses this value as its table name.
			Me.QuerySource = "TipoContrato"
			
		End Sub

		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Passes Nothing as the parameter list because the statement has no placeholders.
		''' </summary>
		Public Function LoadAll() As Boolean

			Dim params As ListDictionary = Nothing

			

			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Loads the row whose Cod_TipCon matches. The parameter-declaration text from
		''' CriaDeclaracaoParametros comes first, then "SELECT * FROM [TipoContrato] WHERE ". The
		''' primary-key condition from GetWherePrimaryKey is appended only in the final LoadFromSql
		''' call.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Cod_TipCon As String) As Boolean

			Dim params As ListDictionary = New ListDictionary()
			Dim s_Parameter As System.String = ""
params.Add(_TipoContrato.Parameters.Cod_TipCon, Cod_TipCon)
			Dim strUAUADODB As System.String = UAUADODBUtil.CriaDeclaracaoParametros(params)
			' s_Parameter is still empty at this point, so this line ends with "WHERE " and the
			' condition is added on the return line.
			strUAUADODB += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + s_Parameter
			
			s_Parameter = MyBase.GetWherePrimaryKey()
return MyBase.LoadFromSql(strUAUADODB + s_Parameter, params, UAUADODB.CommandTypeEnum.adCmdText)

		End Function

#Region "TipoContratoColumnNames"
     ''' <summary>
     ''' Filled lazily by ColumnNamesCOM, so each entity creates at most one TipoContratoColumnNames
     ''' instance.
     ''' </summary>
     Private ast As TipoContratoColumnNames 
     ''' <summary>
     ''' Exposes the column names as COM-visible read-only properties, because the ColumnNames class
     ''' below is marked ComVisible(false) and its constants cannot be reached through COM.
     ''' </summary>
     <ComClass()> Public Class TipoContratoColumnNames

         Public ReadOnly Property Cod_TipCon() As String
             Get
                 Return "Cod_TipCon"
             End Get
         End Property

         Public ReadOnly Property Descr_TipCon() As String
             Get
                 Return "Descr_TipCon"
             End Get
         End Property

         Public ReadOnly Property AtInat_TipCon() As String
             Get
                 Return "AtInat_TipCon"
             End Get
         End Property

         Public ReadOnly Property TipoFaturamentoDireto_TipCon() As String
             Get
                 Return "TipoFaturamentoDireto_TipCon"
             End Get
         End Property

     End Class
    
    Public Function ColumnNamesCOM() As TipoContratoColumnNames
         If Me.ast Is Nothing Then
             Me.ast = New TipoContratoColumnNames
         End If
         Return Me.ast
     End Function
#End Region

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each slot is passed to GetField together with the
    ''' column's name by the typed properties below.
    ''' </summary>
    Private fields As New MyFields()

		Public Overridable Property Cod_TipCon() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Cod_TipCon, "Cod_TipCon"))
			End Get
			Set(ByVal Value As String)
				
				MyBase.SetString(MyBase.GetField(Me.fields.Cod_TipCon, "Cod_TipCon"), Value)
			End Set
		End Property

		Public Overridable Property Descr_TipCon() As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_TipCon, "Descr_TipCon"))
			End Get
			Set(ByVal Value As String)
				
				MyBase.SetString(MyBase.GetField(Me.fields.Descr_TipCon, "Descr_TipCon"), Value)
			End Set
		End Property

		Public Overridable Property AtInat_TipCon() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_TipCon, "AtInat_TipCon"))
			End Get
			Set(ByVal Value As Byte)
				
				MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_TipCon, "AtInat_TipCon"), Value)
			End Set
		End Property

		Public Overridable Property TipoFaturamentoDireto_TipCon() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(Me.fields.TipoFaturamentoDireto_TipCon, "TipoFaturamentoDireto_TipCon"))
			End Get
			Set(ByVal Value As Boolean)
				
				MyBase.SetBoolean(MyBase.GetField(Me.fields.TipoFaturamentoDireto_TipCon, "TipoFaturamentoDireto_TipCon"), Value)
			End Set
		End Property


		''' <summary>
		''' String views of the columns treat the empty string as SQL NULL in both directions.
		''' Setting "" calls SetColumnNull, and a null column reads back as "". An empty string can
		''' therefore never be stored as a real value through these properties.
		''' </summary>
		Public Overridable Property s_Cod_TipCon() As String
			Get
				If MyBase.IsColumnNull("Cod_TipCon") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Cod_TipCon, "Cod_TipCon"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull("Cod_TipCon")
				Else
					Me.Cod_TipCon = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Descr_TipCon() As String
			Get
				If MyBase.IsColumnNull("Descr_TipCon") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_TipCon, "Descr_TipCon"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull("Descr_TipCon")
				Else
					Me.Descr_TipCon = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_AtInat_TipCon() As String
			Get
				If MyBase.IsColumnNull("AtInat_TipCon") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_TipCon, "AtInat_TipCon"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					' For example, s_AtInat_TipCon = "" leaves AtInat_TipCon null instead of
					' storing 0.
					MyBase.SetColumnNull("AtInat_TipCon")
				Else
					' A non-empty value is converted by SetByteAsString and then stored through
					' the typed AtInat_TipCon setter.
					Me.AtInat_TipCon = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_TipoFaturamentoDireto_TipCon() As String
			Get
				If MyBase.IsColumnNull("TipoFaturamentoDireto_TipCon") Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.TipoFaturamentoDireto_TipCon, "TipoFaturamentoDireto_TipCon"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull("TipoFaturamentoDireto_TipCon")
				Else
					Me.TipoFaturamentoDireto_TipCon = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property


		''' <summary>
		''' Created on first use of Where and kept for the life of the entity, so cached where
		''' parameters persist between reads of Where.
		''' </summary>
		Private _whereClause As WhereClause = Nothing 
		Public ReadOnly Property Where() As WhereClause
			Get
				If Me._whereClause Is Nothing Then
					Me._whereClause = New WhereClause(Me)
				End If

				Return Me._whereClause
			End Get
		End Property


		Private _aggregateClause As AggregateClause = Nothing 
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If Me._aggregateClause Is Nothing Then
					Me._aggregateClause = New AggregateClause(Me)
				End If

				Return Me._aggregateClause
			End Get
		End Property

		''' <summary>
		''' Builds a positional INSERT whose columns come from the parameter names with "@" removed.
		''' For the four parameters it produces "INSERT INTO [TipoContrato]
		''' ([Cod_TipCon],[Descr_TipCon],[AtInat_TipCon],[TipoFaturamentoDireto_TipCon]) VALUES
		''' (?,?,?,?)".
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
			Dim sqlInsert As StringBuilder = New StringBuilder
			Dim sqlValues As StringBuilder = New StringBuilder

			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			' The "?" placeholders bind by position. The column list and the values list are both
			' taken from this parameter order, so they always line up.
			Me.CreateParameters(cmd)

			For Each ColumnParameter As UAUADODB.Parameter In cmd.Parameters
				sqlInsert.Append("[")
				sqlInsert.Append(ColumnParameter.Name.Replace("@", ""))
				sqlInsert.Append("],")
				sqlValues.Append("?,")
			Next

			' ToString(0, Length - 1) drops the trailing comma from each list. This relies on
			' CreateParameters having appended at least one parameter.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlInsert.ToString(0, sqlInsert.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

			Return cmd

		End Function


		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			Me.CreateParameters(cmd)
			' The SET and WHERE text comes from the base class, using the same four parameters
			' appended just above.
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
			Return cmd 
			
		End Function

		''' <summary>
		''' Deletes by primary key, so only the Cod_TipCon parameter is appended. The
		''' parameter-declaration text is placed before the DELETE statement, in the same pattern
		''' LoadByPrimaryKey uses.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

			Dim sqlDelete As StringBuilder = New StringBuilder
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			cmd.Parameters.Append(Parameters.Cod_TipCon)
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

			Return cmd

		End Function

		''' <summary>
		''' Fixes the parameter order used by insert and update: key first, then description, status
		''' byte and the bit flag.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)

			cmd.Parameters.Append(Parameters.Cod_TipCon)
			cmd.Parameters.Append(Parameters.Descr_TipCon)
			cmd.Parameters.Append(Parameters.AtInat_TipCon)
			cmd.Parameters.Append(Parameters.TipoFaturamentoDireto_TipCon)

		End Sub

		''' <summary>
		''' Cod_TipCon is the only key column, matching the single parameter used by
		''' GetDeleteCommand.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()

            Return New String() {"Cod_TipCon"}

		End Function


		''' <summary>
		''' Positions are zero-based and counted from the first row. For example, Index 2 rewinds
		''' and moves twice, landing on the third row. Zero or a negative Index gives the first row.
		''' Index &gt;= RowCount moves to the last row.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)


			' With RowCount 3 and Index 7, the loop runs for i = 0 and 1, giving two moves that
			' land on the third row. With RowCount 0, any Index of 0 or more only rewinds, because
			' the loop "0 To -2" never runs.
			If Index >= MyBase.RowCount Then
				MyBase.Rewind()
				For i As Integer = 0 To MyBase.RowCount - 2
					MyBase.MoveNext()
				Next
			ElseIf Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()

				For i As Integer = 0 To Index - 1
					MyBase.MoveNext()
				Next
			End If

		End Sub


		''' <summary>
		''' Created and handed to Query.SetJoins only once. Later reads return the same proxy, so
		''' joins added through it keep applying to this entity's query.
		''' </summary>
		Private _joins As JoinsProxy = Nothing
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					MyBase.Query.SetJoins(Me._joins)
				End If
				Return _joins
			End Get
		End Property


		''' <summary>
		''' Runs before the Info-based AddNew, Insert and Alter, so all three reject the same
		''' invalid input.
		''' </summary>
		Private Sub ValidaDados(objTipoContratoInfo As TipoContratoInfo)
			Try
					Me.ValidaDadosNotNull(objTipoContratoInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		Private Sub ValidaDELETE(Cod_TipCon As String)
			
		End Sub

		''' <summary>
		''' Collects the names of missing required fields as a comma-separated list and throws
		''' ExceptionValoresInvalidos with that list. Only Cod_TipCon is checked, and a missing key
		''' gives "Cod_TipCon,".
		''' </summary>
		Private Sub ValidaDadosNotNull(objTipoContratoInfo As TipoContratoInfo)
			Dim psErro As String = ""
			Try

				If objTipoContratoInfo.Cod_TipCon Is Nothing Then
					psErro = psErro & "Cod_TipCon,"
				End If

				If (psErro <> "") Then
					Throw New ExceptionValoresInvalidos("",psErro)
				End If

			Catch ex As Exception
				Throw
			End Try
		End Sub


		''' <summary>
		''' Upserts into the loaded recordset. When rows are loaded, the row with the Info's key is
		''' searched for. A new row is added only if the search ends at EOF; otherwise the found row
		''' becomes current and its values are overwritten. If nothing is loaded, a row is always
		''' added.
		''' </summary>
		Public Overloads Sub AddNew(objTipoContratoInfo As TipoContratoInfo)
			Try
				Me.ValidaDados(objTipoContratoInfo)
				If MyBase.RowCount <> 0 Then
					MyBase.FindByPrimaryKey(objTipoContratoInfo) 
					If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
						MyBase.AddNew() 
					End If
				Else
					MyBase.AddNew() 
				End If

					Me.Cod_TipCon = objTipoContratoInfo.Cod_TipCon
					' A null description in the Info is carried over as a null column instead of
					' copying the Info's default value.
					If objTipoContratoInfo.IsColumnNull(objTipoContratoInfo.ColumnNames().Descr_TipCon) Then
						MyBase.SetColumnNull(objTipoContratoInfo.ColumnNames().Descr_TipCon)
					Else
						Me.Descr_TipCon = objTipoContratoInfo.Descr_TipCon
					End If
					Me.AtInat_TipCon = objTipoContratoInfo.AtInat_TipCon
					Me.TipoFaturamentoDireto_TipCon = objTipoContratoInfo.TipoFaturamentoDireto_TipCon
			Catch ex As Exception
				Throw
			End Try
		End Sub		

		''' <summary>
		''' Validation runs before the base Insert, so a missing Cod_TipCon throws
		''' ExceptionValoresInvalidos before the base Insert is called.
		''' </summary>
		Public Sub Insert(objTipoContratoInfo As TipoContratoInfo)
			Try
				Me.ValidaDados(objTipoContratoInfo)
				MyBase.Insert(objTipoContratoInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		Public Sub Alter(objTipoContratoInfo As TipoContratoInfo)
			Try
				Me.ValidaDados(objTipoContratoInfo)
					MyBase.Alter(objTipoContratoInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Remove o registro com Cod_TipCon = Cod_TipCon
		''' </summary>
		Public Sub Delete(Cod_TipCon As String)
			Try
				Me.ValidaDELETE(Cod_TipCon)
				Dim myTipoContratoInfo as TipoContratoInfo
				myTipoContratoInfo = new TipoContratoInfo
				myTipoContratoInfo.Cod_TipCon = Cod_TipCon
				Me.Delete(myTipoContratoInfo)
			Catch ex As Exception
				Throw
			End Try
		End Sub
		Public Sub Delete(objTipoContratoInfo As TipoContratoInfo)
			Dim myTipoContrato As New TipoContrato
			Try
				Me.ValidaDELETE(objTipoContratoInfo.Cod_TipCon)
				' After the base Delete, the code also removes the matching row from the rows
				' already loaded, if any.
				MyBase.Delete(objTipoContratoInfo)
				If MyBase.RowCount <> 0 Then
					' The current position and filter are saved first because FindByPrimaryKey
					' moves the cursor. RestaurarPosicaoFiltro then puts them back, so callers
					' iterating the recordset keep their place.
					MyBase.ArmazenarPosicaoEFiltro()
					Dim objTipoContratoInfoTmp As TipoContratoInfo
					objTipoContratoInfoTmp = new TipoContratoInfo
					objTipoContratoInfoTmp.Cod_TipCon = objTipoContratoInfo.Cod_TipCon
					MyBase.FindByPrimaryKey(objTipoContratoInfoTmp) 
					If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
						' Removes only the current record, which is the one FindByPrimaryKey
						' positioned on. AcceptChanges with the same scope then commits that
						' single change in memory.
						CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
						Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
					End If
					MyBase.RestaurarPosicaoFiltro()
				End If
			Catch ex As Exception
				Throw
			End Try
		End Sub
		''' <summary>
		''' If there is no current row (BOF or EOF), an info object with default values is
		''' returned. A null description is not copied, so the info keeps its default for that
		''' field.
		''' </summary>
		Public Function GetInfoData() As TipoContratoInfo
			Dim objTipoContratoInfo As TipoContratoInfo = New TipoContratoInfo

			If Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) AndAlso Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF) Then

				objTipoContratoInfo.Cod_TipCon = Me.Cod_TipCon
				If Not MyBase.IsColumnNull("Descr_TipCon") Then
					objTipoContratoInfo.Descr_TipCon = Me.Descr_TipCon
				End If
				objTipoContratoInfo.AtInat_TipCon = Me.AtInat_TipCon
				objTipoContratoInfo.TipoFaturamentoDireto_TipCon = Me.TipoFaturamentoDireto_TipCon
			End If
			Return objTipoContratoInfo
		End Function


#Region "Parameters"
		''' <summary>
		''' Each property calls CriaADODBAParameter on every access and describes one column's name,
		''' SQL type and size. Cod_TipCon is VarChar(5) and Descr_TipCon is VarChar(50). TinyInt and
		''' Bit are given size 0.
		''' </summary>
		<ComVisible(false)> Public class Parameters 
		
			Public Shared ReadOnly Property Cod_TipCon As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Cod_TipCon", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property Descr_TipCon As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Descr_TipCon", SqlDbType.VarChar, 50)
				End Get
			End Property

			Public Shared ReadOnly Property AtInat_TipCon As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@AtInat_TipCon", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property TipoFaturamentoDireto_TipCon As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@TipoFaturamentoDireto_TipCon", SqlDbType.Bit, 0)
				End Get
			End Property


		End Class
#End Region	

#Region "ColumnNames"
		''' <summary>
		''' These constants match the literal names used in the property getters and setters. They
		''' are also the keys for join conditions in the TearOffJoinParameter class.
		''' </summary>
		<ComVisible(false)> Public class ColumnNames
		
			Public Const Cod_TipCon As String = "Cod_TipCon"
			Public Const Descr_TipCon As String = "Descr_TipCon"
			Public Const AtInat_TipCon As String = "AtInat_TipCon"
			Public Const TipoFaturamentoDireto_TipCon As String = "TipoFaturamentoDireto_TipCon"


		End Class
#End Region	

#Region "Where Clause"
    Private Class MyFields

        Public Property Cod_TipCon() As UAUADODB.Field
			Set 
				_Cod_TipCon = Value
			End Set
			Get 
				Return _Cod_TipCon
			End Get
		End Property 
		Private _Cod_TipCon As UAUADODB.Field

        Public Property Descr_TipCon() As UAUADODB.Field
			Set 
				_Descr_TipCon = Value
			End Set
			Get 
				Return _Descr_TipCon
			End Get
		End Property 
		Private _Descr_TipCon As UAUADODB.Field

        Public Property AtInat_TipCon() As UAUADODB.Field
			Set 
				_AtInat_TipCon = Value
			End Set
			Get 
				Return _AtInat_TipCon
			End Get
		End Property 
		Private _AtInat_TipCon As UAUADODB.Field

        Public Property TipoFaturamentoDireto_TipCon() As UAUADODB.Field
			Set 
				_TipoFaturamentoDireto_TipCon = Value
			End Set
			Get 
				Return _TipoFaturamentoDireto_TipCon
			End Get
		End Property 
		Private _TipoFaturamentoDireto_TipCon As UAUADODB.Field
   End Class	

	''' <summary>
	''' Provides two ways to add equality conditions. A named property caches its WhereParameter, so
	''' reading it again does not add another condition. Each read of a TearOff property creates and
	''' registers a new condition, so the same column can be filtered more than once.
	''' </summary>
	<ComVisible(false)> Public Class WhereClause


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
		<ComVisible(false)> Public class TearOffWhereParameter
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Cod_TipCon() As WhereParameter
				Get
					' Registers the condition on the entity's Query under QuerySource before
					' returning it. The caller then sets the value or changes the operand on the
					' returned object.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_TipCon, Parameters.Cod_TipCon, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_TipCon() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_TipCon, Parameters.Descr_TipCon, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_TipCon() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_TipCon, Parameters.AtInat_TipCon, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFaturamentoDireto_TipCon() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFaturamentoDireto_TipCon, Parameters.TipoFaturamentoDireto_TipCon, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Cod_TipCon() As WhereParameter 
			Get
				If _Cod_TipCon_W Is Nothing Then
					_Cod_TipCon_W = TearOff.Cod_TipCon
				End If
				Return _Cod_TipCon_W
			End Get
		End Property

		Public ReadOnly Property Descr_TipCon() As WhereParameter 
			Get
				If _Descr_TipCon_W Is Nothing Then
					_Descr_TipCon_W = TearOff.Descr_TipCon
				End If
				Return _Descr_TipCon_W
			End Get
		End Property

		Public ReadOnly Property AtInat_TipCon() As WhereParameter 
			Get
				If _AtInat_TipCon_W Is Nothing Then
					_AtInat_TipCon_W = TearOff.AtInat_TipCon
				End If
				Return _AtInat_TipCon_W
			End Get
		End Property

		Public ReadOnly Property TipoFaturamentoDireto_TipCon() As WhereParameter 
			Get
				If _TipoFaturamentoDireto_TipCon_W Is Nothing Then
					_TipoFaturamentoDireto_TipCon_W = TearOff.TipoFaturamentoDireto_TipCon
				End If
				Return _TipoFaturamentoDireto_TipCon_W
			End Get
		End Property

		''' <summary>
		''' Both steps are needed. Flushing the query alone would leave the cached properties
		''' returning parameters that are no longer registered, and reading them again would not add
		''' them back.
		''' </summary>
		Public Sub WhereClauseReset()

		_Cod_TipCon_W = Nothing 
		_Descr_TipCon_W = Nothing 
		_AtInat_TipCon_W = Nothing 
		_TipoFaturamentoDireto_TipCon_W = Nothing 
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _Cod_TipCon_W As WhereParameter = Nothing
		Private _Descr_TipCon_W As WhereParameter = Nothing
		Private _AtInat_TipCon_W As WhereParameter = Nothing
		Private _TipoFaturamentoDireto_TipCon_W As WhereParameter = Nothing
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause, but adds AggregateParameter objects through AddAggregateParameter
	''' instead of adding where conditions under a table name.
	''' </summary>
	<ComVisible(false)> Public class AggregateClause
		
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
		<ComVisible(false)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Cod_TipCon() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_TipCon, Parameters.Cod_TipCon)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_TipCon() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_TipCon, Parameters.Descr_TipCon)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_TipCon() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_TipCon, Parameters.AtInat_TipCon)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFaturamentoDireto_TipCon() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFaturamentoDireto_TipCon, Parameters.TipoFaturamentoDireto_TipCon)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Cod_TipCon() As AggregateParameter 
			Get
				If _Cod_TipCon_W Is Nothing Then
					_Cod_TipCon_W = TearOff.Cod_TipCon
				End If
				Return _Cod_TipCon_W
			End Get
		End Property

		Public ReadOnly Property Descr_TipCon() As AggregateParameter 
			Get
				If _Descr_TipCon_W Is Nothing Then
					_Descr_TipCon_W = TearOff.Descr_TipCon
				End If
				Return _Descr_TipCon_W
			End Get
		End Property

		Public ReadOnly Property AtInat_TipCon() As AggregateParameter 
			Get
				If _AtInat_TipCon_W Is Nothing Then
					_AtInat_TipCon_W = TearOff.AtInat_TipCon
				End If
				Return _AtInat_TipCon_W
			End Get
		End Property

		Public ReadOnly Property TipoFaturamentoDireto_TipCon() As AggregateParameter 
			Get
				If _TipoFaturamentoDireto_TipCon_W Is Nothing Then
					_TipoFaturamentoDireto_TipCon_W = TearOff.TipoFaturamentoDireto_TipCon
				End If
				Return _TipoFaturamentoDireto_TipCon_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached aggregate parameters along with the query's list, for the same reason
		''' WhereClauseReset clears both.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Cod_TipCon_W = Nothing 
		_Descr_TipCon_W = Nothing 
		_AtInat_TipCon_W = Nothing 
		_TipoFaturamentoDireto_TipCon_W = Nothing 
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Cod_TipCon_W As AggregateParameter = Nothing
		Private _Descr_TipCon_W As AggregateParameter = Nothing
		Private _AtInat_TipCon_W As AggregateParameter = Nothing
		Private _TipoFaturamentoDireto_TipCon_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	
#End Region	

   ''' <summary>
   ''' Wraps one JoinParameter and builds join conditions against the TipoContrato columns.
   ''' Conditions are stored in the JoinParameter's JoinConditions dictionary, keyed by column name.
   ''' </summary>
   <ComVisible(False)> 
   Public Class JoinClause 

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

		#Region "TearOff's" 
		<ComVisible(false)> Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Unlike the where tear-offs, this first looks up an existing condition for the column
			''' and returns it. Repeated reads therefore share one condition instead of adding
			''' duplicates.
			''' </summary>
			Public ReadOnly Property Cod_TipCon() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cod_TipCon) Then
						where = Me._clause.JoinConditions(ColumnNames.Cod_TipCon)
					Else
						' The condition is created with an empty value, the Equal operand and the
						' table name "TipoContrato", then stored in the JoinParameter's
						' dictionary.
						where = New JoinCondition(ColumnNames.Cod_TipCon, Parameters.Cod_TipCon, "", WhereParameter.Operand.Equal, False, Nothing, "TipoContrato")
						Me._clause.AddJoinCondition(where)       
					End If
				Return where

				End Get
			End Property

			Public ReadOnly Property Descr_TipCon() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_TipCon) Then
						where = Me._clause.JoinConditions(ColumnNames.Descr_TipCon)
					Else
						where = New JoinCondition(ColumnNames.Descr_TipCon, Parameters.Descr_TipCon, "", WhereParameter.Operand.Equal, False, Nothing, "TipoContrato")
						Me._clause.AddJoinCondition(where)       
					End If
				Return where

				End Get
			End Property

			Public ReadOnly Property AtInat_TipCon() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_TipCon) Then
						where = Me._clause.JoinConditions(ColumnNames.AtInat_TipCon)
					Else
						where = New JoinCondition(ColumnNames.AtInat_TipCon, Parameters.AtInat_TipCon, "", WhereParameter.Operand.Equal, False, Nothing, "TipoContrato")
						Me._clause.AddJoinCondition(where)       
					End If
				Return where

				End Get
			End Property

			Public ReadOnly Property TipoFaturamentoDireto_TipCon() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoFaturamentoDireto_TipCon) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoFaturamentoDireto_TipCon)
					Else
						where = New JoinCondition(ColumnNames.TipoFaturamentoDireto_TipCon, Parameters.TipoFaturamentoDireto_TipCon, "", WhereParameter.Operand.Equal, False, Nothing, "TipoContrato")
						Me._clause.AddJoinCondition(where)       
					End If
				Return where

				End Get
			End Property

			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' The cache here is per JoinClause instance. Because JoinsProxy returns a new JoinClause
		''' on every lookup, this cache does not carry over, but the tear-off still finds the
		''' existing condition in the shared dictionary.
		''' </summary>
		Public ReadOnly Property Cod_TipCon() As JoinCondition 
			Get
				If (_Cod_TipCon_J Is Nothing) Then
					_Cod_TipCon_J = TearOff.Cod_TipCon
				End If
				Return _Cod_TipCon_J
			End Get
		End Property

		Public ReadOnly Property Descr_TipCon() As JoinCondition 
			Get
				If (_Descr_TipCon_J Is Nothing) Then
					_Descr_TipCon_J = TearOff.Descr_TipCon
				End If
				Return _Descr_TipCon_J
			End Get
		End Property

		Public ReadOnly Property AtInat_TipCon() As JoinCondition 
			Get
				If (_AtInat_TipCon_J Is Nothing) Then
					_AtInat_TipCon_J = TearOff.AtInat_TipCon
				End If
				Return _AtInat_TipCon_J
			End Get
		End Property

		Public ReadOnly Property TipoFaturamentoDireto_TipCon() As JoinCondition 
			Get
				If (_TipoFaturamentoDireto_TipCon_J Is Nothing) Then
					_TipoFaturamentoDireto_TipCon_J = TearOff.TipoFaturamentoDireto_TipCon
				End If
				Return _TipoFaturamentoDireto_TipCon_J
			End Get
		End Property


      Private _Cod_TipCon_J As JoinCondition = Nothing
		Private _Descr_TipCon_J As JoinCondition = Nothing
		Private _AtInat_TipCon_J As JoinCondition = Nothing
		Private _TipoFaturamentoDireto_TipCon_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter 
		Private _tearOff As TearOffJoinParameter

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable() 
		End Sub

		''' <summary>
		''' Clears the shared dictionary and the cached fields together, so later reads create new
		''' conditions instead of returning ones that were removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Cod_TipCon_J = Nothing
			Me._Descr_TipCon_J = Nothing
			Me._AtInat_TipCon_J = Nothing
			Me._TipoFaturamentoDireto_TipCon_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim where As JoinCondition
			Dim prefix As String
			If FromJoinClause Is Nothing Then
				prefix = DirectCast(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "")
			Else
				prefix = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + DirectCast(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(prefix) Then
				where = Me._joinparameter.JoinConditions(prefix)
			Else
				where = New JoinCondition(prefix, ColumnParameter, "", Operand, False, Nothing, Nothing)                
				Me._joinparameter.AddJoinCondition(where)       
			End If

			Return where
		End Function  

   End Class

	''' <summary>
	''' Gives alias-based access to joins already registered in the ListJoinsParameter base. An
	''' unknown alias returns Nothing instead of creating a join.
	''' </summary>
	<ComVisible(false)> Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		Public Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Each lookup wraps the stored JoinParameter in a new JoinClause, so two
					' lookups of the same alias return different objects that share the same
					' conditions.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
		
	End Class
End Class
