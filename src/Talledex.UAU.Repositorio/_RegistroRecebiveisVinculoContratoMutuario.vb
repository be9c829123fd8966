' Maps the RegistroRecebiveisVinculoContratoMutuario query source onto a SqlClientEntity, where
' eight columns become typed properties plus s_ string properties that turn an empty string into a
' database null. Rows are loaded with LoadAll or LoadByPrimaryKey, and the insert, update and
' delete commands the base class asks for are built from one fixed, ordered parameter set keyed on
' Num_rrvcm. Where, Aggregate and Joins are created lazily once per entity and register their
' parameters on the base Query. Conditions therefore keep accumulating across queries until
' WhereClauseReset, AggregateClauseReset or ClearJoinConditions is called.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _RegistroRecebiveisVinculoContratoMutuario
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, all three commands and
		' every where parameter, so changing it here redirects all of them at once.
		Me.QuerySource = "RegistroRecebiveisVinculoContratoMutuario"
	End Sub

	''' <summary>
	''' Forwards to the base unchanged; the AddNew overload that takes an info object calls
	''' MyBase.AddNew directly, not this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' No parameters are passed (parametros is Nothing) because the statement has no placeholders;
	''' the Boolean is whatever the base LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(Num_rrvcm As Long) As Boolean

		Dim parametros As New ListDictionary()
		Dim sqlParametros as string = ""
		parametros.Add(_RegistroRecebiveisVinculoContratoMutuario.Parameters.Num_rrvcm, Num_rrvcm)

		sqlParametros = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sqlParametros += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _
		GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlParametros , parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The Static local lives as long as this entity instance, so the first call creates the
	''' column-name object and every later call returns that same object.
	''' </summary>
	Public Function ColumnNamesCOM() As RegistroRecebiveisVinculoContratoMutuarioColumnNames
		Static colunas As RegistroRecebiveisVinculoContratoMutuarioColumnNames
		If colunas Is Nothing Then
			colunas = New RegistroRecebiveisVinculoContratoMutuarioColumnNames()
		End If
		Return colunas
	End Function

#Region "Parameters"
	''' <summary>
	''' Every property here calls CriaADODBAParameter again on each read rather than caching a
	''' parameter. The name without its @ must equal the column name, because GetInsertCommand and
	''' AddJoinCondition get the column by stripping the @. The sizes are passed as given: 0 for
	''' fixed-width types, the VarChar lengths as declared, and Integer.MaxValue for the Text
	''' columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters 
		
		''' <summary>
		''' Sole primary-key parameter, shared by LoadByPrimaryKey, the delete command and the
		''' insert and update parameter lists.
		''' </summary>
		Public Shared ReadOnly Property Num_rrvcm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_rrvcm", SqlDbType.BigInt , 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_rrmc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_rrmc", SqlDbType.DateTime , 0)
			End Get
		End Property

		Public Shared ReadOnly Property UserCad_rrmc As UAUADODB.Parameter
			Get
				' UserCad_rrmc is the only column declared with size 8; the RefExt columns use 36.
				Return UAUADODBUtil.CriaADODBAParameter("@UserCad_rrmc", SqlDbType.VarChar , 8)
			End Get
		End Property

		Public Shared ReadOnly Property CodPes_rrmc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_rrmc", SqlDbType.Int , 0)
			End Get
		End Property

		Public Shared ReadOnly Property RefExtEmpreendimento_rrmc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RefExtEmpreendimento_rrmc", SqlDbType.VarChar , 36)
			End Get
		End Property

		Public Shared ReadOnly Property RefExtContrato_rrmc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RefExtContrato_rrmc", SqlDbType.VarChar , 36)
			End Get
		End Property

		Public Shared ReadOnly Property PayloadBody_rrmc As UAUADODB.Parameter
			Get
				' Text with size 2147483647, which is Integer.MaxValue, so both payload columns
				' are declared with the largest size an Integer can hold.
				Return UAUADODBUtil.CriaADODBAParameter("@PayloadBody_rrmc", SqlDbType.Text , 2147483647)
			End Get
		End Property

		Public Shared ReadOnly Property PayloadResponse_rrmc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PayloadResponse_rrmc", SqlDbType.Text , 2147483647)
			End Get
		End Property

	End Class

	''' <summary>
	''' COM-visible counterpart of ColumnNames, reached through ColumnNamesCOM. Each property
	''' returns the same literal as the matching constant, so a renamed column must be changed in
	''' both places.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class RegistroRecebiveisVinculoContratoMutuarioColumnNames
		Public ReadOnly Property Num_rrvcm As String
			Get
				Return "Num_rrvcm"
			End Get
		End Property

		Public ReadOnly Property DataCad_rrmc As String
			Get
				Return "DataCad_rrmc"
			End Get
		End Property

		Public ReadOnly Property UserCad_rrmc As String
			Get
				Return "UserCad_rrmc"
			End Get
		End Property

		Public ReadOnly Property CodPes_rrmc As String
			Get
				Return "CodPes_rrmc"
			End Get
		End Property

		Public ReadOnly Property RefExtEmpreendimento_rrmc As String
			Get
				Return "RefExtEmpreendimento_rrmc"
			End Get
		End Property

		Public ReadOnly Property RefExtContrato_rrmc As String
			Get
				Return "RefExtContrato_rrmc"
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rrmc As String
			Get
				Return "PayloadBody_rrmc"
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rrmc As String
			Get
				Return "PayloadResponse_rrmc"
			End Get
		End Property
	End Class

#End Region	

#Region "ColumnNames"
	''' <summary>
	''' These constants are the keys passed to GetField, IsColumnNull and SetColumnNull, the key
	''' list in GetPrimaryKeyFields and the lookup keys in the join tearoffs. A mismatch with the
	''' real column name breaks all of them.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		
        Public Const Num_rrvcm As String = "Num_rrvcm"
        Public Const DataCad_rrmc As String = "DataCad_rrmc"
        Public Const UserCad_rrmc As String = "UserCad_rrmc"
        Public Const CodPes_rrmc As String = "CodPes_rrmc"
        Public Const RefExtEmpreendimento_rrmc As String = "RefExtEmpreendimento_rrmc"
        Public Const RefExtContrato_rrmc As String = "RefExtContrato_rrmc"
        Public Const PayloadBody_rrmc As String = "PayloadBody_rrmc"
        Public Const PayloadResponse_rrmc As String = "PayloadResponse_rrmc"

	End Class
#End Region	

#Region "Properties" 
		
	''' <summary>
	''' Each typed property hands GetField both its slot in fields and its column name, then
	''' converts through the matching typed getter or setter on the base.
	''' </summary>
	Public Overridable Property Num_rrvcm As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Num_rrvcm, ColumnNames.Num_rrvcm))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(fields.Num_rrvcm, ColumnNames.Num_rrvcm), Value)
		End Set
	End Property

	''' <summary>
	''' The value read here is the one ValidaDadosNotNull compares against the midnight literal when
	''' an info is validated.
	''' </summary>
	Public Overridable Property DataCad_rrmc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_rrmc, ColumnNames.DataCad_rrmc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_rrmc, ColumnNames.DataCad_rrmc), Value)
		End Set
	End Property

	Public Overridable Property UserCad_rrmc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UserCad_rrmc, ColumnNames.UserCad_rrmc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UserCad_rrmc, ColumnNames.UserCad_rrmc), Value)
		End Set
	End Property

	''' <summary>
	''' The only Integer column, and together with Num_rrvcm not among the fields that
	''' ValidaDadosNotNull requires.
	''' </summary>
	Public Overridable Property CodPes_rrmc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_rrmc, ColumnNames.CodPes_rrmc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_rrmc, ColumnNames.CodPes_rrmc), Value)
		End Set
	End Property

	Public Overridable Property RefExtEmpreendimento_rrmc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.RefExtEmpreendimento_rrmc, ColumnNames.RefExtEmpreendimento_rrmc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.RefExtEmpreendimento_rrmc, ColumnNames.RefExtEmpreendimento_rrmc), Value)
		End Set
	End Property

	Public Overridable Property RefExtContrato_rrmc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.RefExtContrato_rrmc, ColumnNames.RefExtContrato_rrmc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.RefExtContrato_rrmc, ColumnNames.RefExtContrato_rrmc), Value)
		End Set
	End Property

	''' <summary>
	''' PayloadBody_rrmc and PayloadResponse_rrmc share the String accessors used by the short
	''' columns; only their parameter declarations differ.
	''' </summary>
	Public Overridable Property PayloadBody_rrmc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.PayloadBody_rrmc, ColumnNames.PayloadBody_rrmc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.PayloadBody_rrmc, ColumnNames.PayloadBody_rrmc), Value)
		End Set
	End Property

	Public Overridable Property PayloadResponse_rrmc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.PayloadResponse_rrmc, ColumnNames.PayloadResponse_rrmc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.PayloadResponse_rrmc, ColumnNames.PayloadResponse_rrmc), Value)
		End Set
	End Property


	'---------- String Properties for Data Conversion ----------------------- 
		
	Public Overridable Property s_Num_rrvcm As String
		Get
			' A database null reads as String.Empty here instead of going through the typed
			' getter, so callers of the s_ properties never see a null.
			If MyBase.IsColumnNull(ColumnNames.Num_rrvcm) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_rrvcm, ColumnNames.Num_rrvcm))
			End If
		End Get
		Set
			' VB string equality treats Nothing as equal to an empty string, so assigning either
			' Nothing or "" stores a database null. Any other text is parsed by SetLongAsString
			' and written through the typed Num_rrvcm setter.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_rrvcm)
			Else
				Me.Num_rrvcm = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_rrmc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_rrmc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_rrmc, ColumnNames.DataCad_rrmc))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_rrmc)
			Else
				' For example, s_DataCad_rrmc = "" nulls the column, while a date text is
				' converted by SetDateTimeAsString and assigned through DataCad_rrmc.
				Me.DataCad_rrmc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UserCad_rrmc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UserCad_rrmc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UserCad_rrmc, ColumnNames.UserCad_rrmc))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UserCad_rrmc)
			Else
				Me.UserCad_rrmc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPes_rrmc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodPes_rrmc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_rrmc, ColumnNames.CodPes_rrmc))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodPes_rrmc)
			Else
				' For example, s_CodPes_rrmc = "15" stores the result of SetIntegerAsString("15")
				' through CodPes_rrmc, while s_CodPes_rrmc = "" stores a database null.
				Me.CodPes_rrmc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_RefExtEmpreendimento_rrmc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.RefExtEmpreendimento_rrmc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.RefExtEmpreendimento_rrmc, ColumnNames.RefExtEmpreendimento_rrmc))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.RefExtEmpreendimento_rrmc)
			Else
				Me.RefExtEmpreendimento_rrmc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_RefExtContrato_rrmc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.RefExtContrato_rrmc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.RefExtContrato_rrmc, ColumnNames.RefExtContrato_rrmc))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.RefExtContrato_rrmc)
			Else
				Me.RefExtContrato_rrmc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PayloadBody_rrmc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PayloadBody_rrmc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadBody_rrmc, ColumnNames.PayloadBody_rrmc))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.PayloadBody_rrmc)
			Else
				Me.PayloadBody_rrmc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PayloadResponse_rrmc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PayloadResponse_rrmc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadResponse_rrmc, ColumnNames.PayloadResponse_rrmc))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.PayloadResponse_rrmc)
			Else
				Me.PayloadResponse_rrmc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Holds one UAUADODB.Field slot per column. The properties pass these slots to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields

		Public Property Num_rrvcm As UAUADODB.Field
		Public Property DataCad_rrmc As UAUADODB.Field
		Public Property UserCad_rrmc As UAUADODB.Field
		Public Property CodPes_rrmc As UAUADODB.Field
		Public Property RefExtEmpreendimento_rrmc As UAUADODB.Field
		Public Property RefExtContrato_rrmc As UAUADODB.Field
		Public Property PayloadBody_rrmc As UAUADODB.Field
		Public Property PayloadResponse_rrmc As UAUADODB.Field

	End Class

#End Region 

#Region "Where Clause"
		''' <summary>
		''' Stays Nothing until Where is first read, then holds the single WhereClause for this
		''' entity.
		''' </summary>
		Private _whereClause As WhereClause = Nothing

        ''' <summary>
        ''' Returns the same WhereClause on every read, so conditions registered through it persist
        ''' across queries on this entity until WhereClauseReset is called.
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
	''' One MyFields per entity instance, shared by every typed and s_ property.
	''' </summary>
	Private fields As New MyFields()
	
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' The entity is kept so the tearoff can reach its Query and QuerySource when a parameter
		''' is registered.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first read and then reused for the life of this WhereClause.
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
		''' Unlike the WhereClause properties, each read here builds a new Equal WhereParameter and
		''' registers it with the entity's Query under QuerySource. Reading the same property twice
		''' therefore adds two conditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_rrvcm() As WhereParameter
				Get
					' The column name, its typed parameter and the Equal operand fix the
					' condition's shape here; any other operand has to be applied to the returned
					' object by the caller.
					Dim where As WhereParameter = New WhereParameter("Num_rrvcm", _RegistroRecebiveisVinculoContratoMutuario.Parameters.Num_rrvcm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.DataCad_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UserCad_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UserCad_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.UserCad_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodPes_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.CodPes_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefExtEmpreendimento_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RefExtEmpreendimento_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.RefExtEmpreendimento_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefExtContrato_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RefExtContrato_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.RefExtContrato_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadBody_rrmc() As WhereParameter
				Get
					' Built exactly like the short columns, with the Text parameter declared at
					' Integer.MaxValue size.
					Dim where As WhereParameter = New WhereParameter("PayloadBody_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.PayloadBody_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadResponse_rrmc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PayloadResponse_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.PayloadResponse_rrmc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first tearoff result, so repeated reads return the same parameter and
		''' register it only once. For example, reading Where.Num_rrvcm twice gives one
		''' AddWhereParemeter call, while reading Where.TearOff.Num_rrvcm twice gives two.
		''' </summary>
		Public ReadOnly Property Num_rrvcm() As WhereParameter 
			Get
				If _Num_rrvcm_W Is Nothing Then
					_Num_rrvcm_W = TearOff.Num_rrvcm
				End If
				Return _Num_rrvcm_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rrmc() As WhereParameter 
			Get
				If _DataCad_rrmc_W Is Nothing Then
					_DataCad_rrmc_W = TearOff.DataCad_rrmc
				End If
				Return _DataCad_rrmc_W
			End Get
		End Property

		Public ReadOnly Property UserCad_rrmc() As WhereParameter 
			Get
				If _UserCad_rrmc_W Is Nothing Then
					_UserCad_rrmc_W = TearOff.UserCad_rrmc
				End If
				Return _UserCad_rrmc_W
			End Get
		End Property

		Public ReadOnly Property CodPes_rrmc() As WhereParameter 
			Get
				If _CodPes_rrmc_W Is Nothing Then
					_CodPes_rrmc_W = TearOff.CodPes_rrmc
				End If
				Return _CodPes_rrmc_W
			End Get
		End Property

		Public ReadOnly Property RefExtEmpreendimento_rrmc() As WhereParameter 
			Get
				If _RefExtEmpreendimento_rrmc_W Is Nothing Then
					_RefExtEmpreendimento_rrmc_W = TearOff.RefExtEmpreendimento_rrmc
				End If
				Return _RefExtEmpreendimento_rrmc_W
			End Get
		End Property

		Public ReadOnly Property RefExtContrato_rrmc() As WhereParameter 
			Get
				If _RefExtContrato_rrmc_W Is Nothing Then
					_RefExtContrato_rrmc_W = TearOff.RefExtContrato_rrmc
				End If
				Return _RefExtContrato_rrmc_W
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rrmc() As WhereParameter 
			Get
				If _PayloadBody_rrmc_W Is Nothing Then
					_PayloadBody_rrmc_W = TearOff.PayloadBody_rrmc
				End If
				Return _PayloadBody_rrmc_W
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rrmc() As WhereParameter 
			Get
				If _PayloadResponse_rrmc_W Is Nothing Then
					_PayloadResponse_rrmc_W = TearOff.PayloadResponse_rrmc
				End If
				Return _PayloadResponse_rrmc_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, each filled on the first read of the matching property and
		''' cleared only by WhereClauseReset.
		''' </summary>
		Private _Num_rrvcm_W As WhereParameter = Nothing
		Private _DataCad_rrmc_W As WhereParameter = Nothing
		Private _UserCad_rrmc_W As WhereParameter = Nothing
		Private _CodPes_rrmc_W As WhereParameter = Nothing
		Private _RefExtEmpreendimento_rrmc_W As WhereParameter = Nothing
		Private _RefExtContrato_rrmc_W As WhereParameter = Nothing
		Private _PayloadBody_rrmc_W As WhereParameter = Nothing
		Private _PayloadResponse_rrmc_W As WhereParameter = Nothing


			''' <summary>
			''' The caches and the Query's where parameters must be cleared together. If only the
			''' Query were flushed, the next Where.Num_rrvcm read would return the cached parameter
			''' without registering it again, and the condition would be absent from the query.
			''' </summary>
			Public Sub WhereClauseReset()

			_Num_rrvcm_W = Nothing
			_DataCad_rrmc_W = Nothing
			_UserCad_rrmc_W = Nothing
			_CodPes_rrmc_W = Nothing
			_RefExtEmpreendimento_rrmc_W = Nothing
			_RefExtContrato_rrmc_W = Nothing
			_PayloadBody_rrmc_W = Nothing
			_PayloadResponse_rrmc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		''' <summary>
		''' The entity whose Query receives every where parameter built through this clause.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class
#End Region 

#Region "Aggregate Clause"
        ''' <summary>
        ''' Stays Nothing until Aggregate is first read, then holds the single AggregateClause for
        ''' this entity.
        ''' </summary>
        Private _aggregateClause As AggregateClause = Nothing

		''' <summary>
		''' Returns the same AggregateClause on every read, so aggregate parameters registered
		''' through it persist until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If

				Return _aggregateClause
			End Get
		End Property 
 
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' The entity is kept so that each tearoff property can add its aggregate parameter to that
		''' entity's Query.
		''' </summary>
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
		''' Each read creates a new AggregateParameter and adds it to the Query. Unlike the where
		''' tearoff, no QuerySource and no operand are passed.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_rrvcm() As AggregateParameter
				Get
					' Reading this twice adds two aggregate parameters for Num_rrvcm; the
					' AggregateClause.Num_rrvcm property caches the first and avoids that.
					Dim where As AggregateParameter = New AggregateParameter("Num_rrvcm", _RegistroRecebiveisVinculoContratoMutuario.Parameters.Num_rrvcm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.DataCad_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UserCad_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UserCad_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.UserCad_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodPes_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.CodPes_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefExtEmpreendimento_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("RefExtEmpreendimento_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.RefExtEmpreendimento_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefExtContrato_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("RefExtContrato_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.RefExtContrato_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadBody_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PayloadBody_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.PayloadBody_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadResponse_rrmc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PayloadResponse_rrmc", _RegistroRecebiveisVinculoContratoMutuario.Parameters.PayloadResponse_rrmc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Same caching as the WhereClause properties: only the first read reaches the tearoff and
		''' the Query.
		''' </summary>
		Public ReadOnly Property Num_rrvcm() As AggregateParameter 
			Get
				If _Num_rrvcm_W Is Nothing Then
					_Num_rrvcm_W = TearOff.Num_rrvcm
				End If
				Return _Num_rrvcm_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rrmc() As AggregateParameter 
			Get
				If _DataCad_rrmc_W Is Nothing Then
					_DataCad_rrmc_W = TearOff.DataCad_rrmc
				End If
				Return _DataCad_rrmc_W
			End Get
		End Property

		Public ReadOnly Property UserCad_rrmc() As AggregateParameter 
			Get
				If _UserCad_rrmc_W Is Nothing Then
					_UserCad_rrmc_W = TearOff.UserCad_rrmc
				End If
				Return _UserCad_rrmc_W
			End Get
		End Property

		Public ReadOnly Property CodPes_rrmc() As AggregateParameter 
			Get
				If _CodPes_rrmc_W Is Nothing Then
					_CodPes_rrmc_W = TearOff.CodPes_rrmc
				End If
				Return _CodPes_rrmc_W
			End Get
		End Property

		Public ReadOnly Property RefExtEmpreendimento_rrmc() As AggregateParameter 
			Get
				If _RefExtEmpreendimento_rrmc_W Is Nothing Then
					_RefExtEmpreendimento_rrmc_W = TearOff.RefExtEmpreendimento_rrmc
				End If
				Return _RefExtEmpreendimento_rrmc_W
			End Get
		End Property

		Public ReadOnly Property RefExtContrato_rrmc() As AggregateParameter 
			Get
				If _RefExtContrato_rrmc_W Is Nothing Then
					_RefExtContrato_rrmc_W = TearOff.RefExtContrato_rrmc
				End If
				Return _RefExtContrato_rrmc_W
			End Get
		End Property

		Public ReadOnly Property PayloadBody_rrmc() As AggregateParameter 
			Get
				If _PayloadBody_rrmc_W Is Nothing Then
					_PayloadBody_rrmc_W = TearOff.PayloadBody_rrmc
				End If
				Return _PayloadBody_rrmc_W
			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rrmc() As AggregateParameter 
			Get
				If _PayloadResponse_rrmc_W Is Nothing Then
					_PayloadResponse_rrmc_W = TearOff.PayloadResponse_rrmc
				End If
				Return _PayloadResponse_rrmc_W
			End Get
		End Property

		''' <summary>
		''' Filled lazily by the AggregateClause properties and cleared only by
		''' AggregateClauseReset.
		''' </summary>
		Private _Num_rrvcm_W As AggregateParameter = Nothing
		Private _DataCad_rrmc_W As AggregateParameter = Nothing
		Private _UserCad_rrmc_W As AggregateParameter = Nothing
		Private _CodPes_rrmc_W As AggregateParameter = Nothing
		Private _RefExtEmpreendimento_rrmc_W As AggregateParameter = Nothing
		Private _RefExtContrato_rrmc_W As AggregateParameter = Nothing
		Private _PayloadBody_rrmc_W As AggregateParameter = Nothing
		Private _PayloadResponse_rrmc_W As AggregateParameter = Nothing


		''' <summary>
		''' Clears the caches and flushes the Query's aggregate parameters together, for the same
		''' reason as WhereClauseReset: a cached parameter would otherwise not be added again after
		''' the flush.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_rrvcm_W = Nothing
		_DataCad_rrmc_W = Nothing
		_UserCad_rrmc_W = Nothing
		_CodPes_rrmc_W = Nothing
		_RefExtEmpreendimento_rrmc_W = Nothing
		_RefExtContrato_rrmc_W = Nothing
		_PayloadBody_rrmc_W = Nothing
		_PayloadResponse_rrmc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
		
#End Region 

#Region "Commands"

	''' <summary>
	''' Column list and placeholder list both come from one pass over the same parameter collection,
	''' so the positional ? marks always line up with the columns. With the eight parameters the
	''' result is INSERT INTO [RegistroRecebiveisVinculoContratoMutuario]
	''' ([Num_rrvcm],[DataCad_rrmc],...,[PayloadResponse_rrmc]) VALUES (?,?,?,?,?,?,?,?). The key
	''' column is written explicitly along with the others.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim colunas As New StringBuilder()
		Dim valores As New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		For Each param As UAUADODB.Parameter In cmd.Parameters
			colunas.Append("[")
			' Removing the @ turns the parameter name into the column name, which is why each
			' Parameters name must match its column exactly.
			colunas.Append(param.Name.Replace("@", ""))
			colunas.Append("],")
			valores.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma left by the loop in both lists.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same eight parameters in the same order as the insert; the statement text itself
	''' comes from the base GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is appended. The declaration prefix is built from the command, and
	''' the DELETE with the base primary-key WHERE text follows it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_RegistroRecebiveisVinculoContratoMutuario.Parameters.Num_rrvcm)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' The append order here fixes the column order of the INSERT and the parameter order of the
	''' UPDATE. A new column needs an entry here as well as in Parameters, ColumnNames, the
	''' properties and MyFields.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_RegistroRecebiveisVinculoContratoMutuario.Parameters.Num_rrvcm)
		cmd.Parameters.Append(_RegistroRecebiveisVinculoContratoMutuario.Parameters.DataCad_rrmc)
		cmd.Parameters.Append(_RegistroRecebiveisVinculoContratoMutuario.Parameters.UserCad_rrmc)
		cmd.Parameters.Append(_RegistroRecebiveisVinculoContratoMutuario.Parameters.CodPes_rrmc)
		cmd.Parameters.Append(_RegistroRecebiveisVinculoContratoMutuario.Parameters.RefExtEmpreendimento_rrmc)
		cmd.Parameters.Append(_RegistroRecebiveisVinculoContratoMutuario.Parameters.RefExtContrato_rrmc)
		cmd.Parameters.Append(_RegistroRecebiveisVinculoContratoMutuario.Parameters.PayloadBody_rrmc)
		cmd.Parameters.Append(_RegistroRecebiveisVinculoContratoMutuario.Parameters.PayloadResponse_rrmc)

	End Sub

	''' <summary>
	''' A one-element array, so Num_rrvcm is the only key column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Num_rrvcm}
	End Function

	''' <summary>
	''' Positions the cursor by stepping forward from the first row. An Index of 0 or below leaves
	''' it on the first row. An Index of 2 rewinds and makes two MoveNext calls, landing on the
	''' third row. An Index at or beyond RowCount makes RowCount - 1 moves, which leaves the cursor
	''' on the last row. The cost grows with Index because there is no direct jump.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		Dim i As Integer

		' With no rows, any Index of 0 or more lands here; Rewind runs and the loop from 0 to -2
		' makes no moves.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If

	End Sub

#End Region

#Region "Dynamic Query Join Clause"

	''' <summary>
	''' Wraps one JoinParameter from the query's join list. The wrapper is created afresh by
	''' JoinsProxy.Item, so its caches last only as long as the caller keeps the instance.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created on first read and reused for the life of this JoinClause instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Passes the column name unchanged to the JoinParameter, which keeps the result-column
		''' list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub 

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		#Region "JoinClause TearOffJoinParameter"
		''' <summary>
		''' Unlike the where tearoff, each property first looks for an existing condition under the
		''' bare column name. It returns that condition when found, and otherwise creates an Equal
		''' condition tagged with the table name and adds it, so repeated reads do not duplicate a
		''' join condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub		

		
			Public ReadOnly Property Num_rrvcm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.Num_rrvcm) Then
						where = Me._clause.JoinConditions(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.Num_rrvcm)
					Else
						' A new condition gets an empty third argument, the Equal operand, False,
						' Nothing and the table name RegistroRecebiveisVinculoContratoMutuario as
						' its last argument.
						where = New JoinCondition(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.Num_rrvcm, _RegistroRecebiveisVinculoContratoMutuario.Parameters.Num_rrvcm, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisVinculoContratoMutuario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.DataCad_rrmc) Then
						where = Me._clause.JoinConditions(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.DataCad_rrmc)
					Else
						where = New JoinCondition(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.DataCad_rrmc, _RegistroRecebiveisVinculoContratoMutuario.Parameters.DataCad_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisVinculoContratoMutuario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UserCad_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.UserCad_rrmc) Then
						where = Me._clause.JoinConditions(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.UserCad_rrmc)
					Else
						where = New JoinCondition(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.UserCad_rrmc, _RegistroRecebiveisVinculoContratoMutuario.Parameters.UserCad_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisVinculoContratoMutuario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.CodPes_rrmc) Then
						where = Me._clause.JoinConditions(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.CodPes_rrmc)
					Else
						where = New JoinCondition(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.CodPes_rrmc, _RegistroRecebiveisVinculoContratoMutuario.Parameters.CodPes_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisVinculoContratoMutuario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property RefExtEmpreendimento_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.RefExtEmpreendimento_rrmc) Then
						where = Me._clause.JoinConditions(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.RefExtEmpreendimento_rrmc)
					Else
						where = New JoinCondition(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.RefExtEmpreendimento_rrmc, _RegistroRecebiveisVinculoContratoMutuario.Parameters.RefExtEmpreendimento_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisVinculoContratoMutuario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property RefExtContrato_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.RefExtContrato_rrmc) Then
						where = Me._clause.JoinConditions(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.RefExtContrato_rrmc)
					Else
						where = New JoinCondition(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.RefExtContrato_rrmc, _RegistroRecebiveisVinculoContratoMutuario.Parameters.RefExtContrato_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisVinculoContratoMutuario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadBody_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.PayloadBody_rrmc) Then
						where = Me._clause.JoinConditions(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.PayloadBody_rrmc)
					Else
						where = New JoinCondition(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.PayloadBody_rrmc, _RegistroRecebiveisVinculoContratoMutuario.Parameters.PayloadBody_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisVinculoContratoMutuario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PayloadResponse_rrmc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.PayloadResponse_rrmc) Then
						where = Me._clause.JoinConditions(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.PayloadResponse_rrmc)
					Else
						where = New JoinCondition(_RegistroRecebiveisVinculoContratoMutuario.ColumnNames.PayloadResponse_rrmc, _RegistroRecebiveisVinculoContratoMutuario.Parameters.PayloadResponse_rrmc, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisVinculoContratoMutuario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region

		''' <summary>
		''' Clears the JoinParameter's conditions and also the cached slots. Otherwise a cached
		''' condition that is no longer in the dictionary would be returned again without being
		''' re-added.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()	
			_Num_rrvcm_J = Nothing
			_DataCad_rrmc_J = Nothing
			_UserCad_rrmc_J = Nothing
			_CodPes_rrmc_J = Nothing
			_RefExtEmpreendimento_rrmc_J = Nothing
			_RefExtContrato_rrmc_J = Nothing
			_PayloadBody_rrmc_J = Nothing
			_PayloadResponse_rrmc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition

			Dim condition As JoinCondition 
			Dim ColumnName as String
			If FromJoinClause is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@","")
			Else
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@","") + "]"
			End If 
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				condition = _joinparameter.JoinConditions(ColumnName)
			Else
				' New conditions made here pass Nothing as the table name, unlike the tearoff
				' properties, which pass RegistroRecebiveisVinculoContratoMutuario.
				condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If
		
			Return condition

		End Function

		''' <summary>
		''' Caches the tearoff's condition on this JoinClause instance; the tearoff itself already
		''' reuses conditions found in JoinConditions.
		''' </summary>
		Public ReadOnly Property Num_rrvcm() As JoinCondition
			Get

                If _Num_rrvcm_J Is Nothing Then
					_Num_rrvcm_J = TearOff.Num_rrvcm
				End If
                Return _Num_rrvcm_J

			End Get
		End Property

		Public ReadOnly Property DataCad_rrmc() As JoinCondition
			Get

                If _DataCad_rrmc_J Is Nothing Then
					_DataCad_rrmc_J = TearOff.DataCad_rrmc
				End If
                Return _DataCad_rrmc_J

			End Get
		End Property

		Public ReadOnly Property UserCad_rrmc() As JoinCondition
			Get

                If _UserCad_rrmc_J Is Nothing Then
					_UserCad_rrmc_J = TearOff.UserCad_rrmc
				End If
                Return _UserCad_rrmc_J

			End Get
		End Property

		Public ReadOnly Property CodPes_rrmc() As JoinCondition
			Get

                If _CodPes_rrmc_J Is Nothing Then
					_CodPes_rrmc_J = TearOff.CodPes_rrmc
				End If
                Return _CodPes_rrmc_J

			End Get
		End Property

		Public ReadOnly Property RefExtEmpreendimento_rrmc() As JoinCondition
			Get

                If _RefExtEmpreendimento_rrmc_J Is Nothing Then
					_RefExtEmpreendimento_rrmc_J = TearOff.RefExtEmpreendimento_rrmc
				End If
                Return _RefExtEmpreendimento_rrmc_J

			End Get
		End Property

		Public ReadOnly Property RefExtContrato_rrmc() As JoinCondition
			Get

                If _RefExtContrato_rrmc_J Is Nothing Then
					_RefExtContrato_rrmc_J = TearOff.RefExtContrato_rrmc
				End If
                Return _RefExtContrato_rrmc_J

			End Get
		End Property

		Public ReadOnly Property PayloadBody_rrmc() As JoinCondition
			Get

                If _PayloadBody_rrmc_J Is Nothing Then
					_PayloadBody_rrmc_J = TearOff.PayloadBody_rrmc
				End If
                Return _PayloadBody_rrmc_J

			End Get
		End Property

		Public ReadOnly Property PayloadResponse_rrmc() As JoinCondition
			Get

                If _PayloadResponse_rrmc_J Is Nothing Then
					_PayloadResponse_rrmc_J = TearOff.PayloadResponse_rrmc
				End If
                Return _PayloadResponse_rrmc_J

			End Get
		End Property

		''' <summary>
		''' Per-instance cache slots, cleared by ClearJoinConditions; a new JoinClause from
		''' JoinsProxy starts with all of them empty.
		''' </summary>
		Private _Num_rrvcm_J As JoinCondition = Nothing
		Private _DataCad_rrmc_J As JoinCondition = Nothing
		Private _UserCad_rrmc_J As JoinCondition = Nothing
		Private _CodPes_rrmc_J As JoinCondition = Nothing
		Private _RefExtEmpreendimento_rrmc_J As JoinCondition = Nothing
		Private _RefExtContrato_rrmc_J As JoinCondition = Nothing
		Private _PayloadBody_rrmc_J As JoinCondition = Nothing
		Private _PayloadResponse_rrmc_J As JoinCondition = Nothing

		Private _tearOff As TearOffJoinParameter
		Private _joinparameter As JoinParameter
	End Class

	''' <summary>
	''' List of joins for this entity's query, indexed by joined alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

		Public Sub New()
		End Sub
	
        ''' <summary>
        ''' Returns a new JoinClause around the stored JoinParameter on every read, or Nothing for
        ''' an unknown alias. Callers must check for Nothing before using the result.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
	''' Stays Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' SetJoins runs only when the proxy is first created, so the Query is given one list
			' for the life of this entity and later additions go into that same list.
			If _joins Is Nothing Then
				_joins = new JoinsProxy()

                MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#End Region	

End Class
