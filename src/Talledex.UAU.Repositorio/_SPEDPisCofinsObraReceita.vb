' Maps the SPEDPisCofinsObraReceita table onto a row-set entity with four columns: Empresa_spor,
' Obra_spor and CampoParcela_spor form the composite key, and TipoReceita_spor is the only non-key
' column. Typed properties read and write the current row through the base class, and their string
' twins turn an empty string into a database null. Where, Aggregate and Joins build query
' conditions by registering parameters in the base Query object, and the Get*Command overrides
' build parameterised INSERT, UPDATE and DELETE statements from the shared Parameters factory. The
' Info-based methods validate input first and then hand the work to the base class; Delete also
' removes the matching row from the loaded set while keeping the caller's cursor and filter.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
'''<summary>
'''Represents the Repositorio.SPEDPisCofinsObraReceita business object.
'''</summary>
Public MustInherit Class _SPEDPisCofinsObraReceita
    Inherits SqlClientEntity

#Region " Where Clause "
    ''' <summary>
    ''' Created on first read of Where and reused afterwards, so the cached WhereParameter objects
    ''' inside it live as long as this entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first read of Aggregate and reused, like _whereClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first read of Joins, which also hands it to the base Query exactly once.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
#End Region 

    Public Sub New()
        ' Every SQL string and every where-parameter registration in this class reads QuerySource,
        ' so the table name must be set here before any load or command is built.
        Me.QuerySource = "SPEDPisCofinsObraReceita"
    End Sub	

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' No parameters are needed, so Nothing is passed; the Boolean comes straight from the base
        ' LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal CampoParcela_spor As Byte, ByVal Empresa_spor As Short, ByVal Obra_spor As String) As Boolean
        Dim parametros As ListDictionary = New ListDictionary
        Dim wherePrimaryKey As String = ""
        ' The three key values go into the dictionary, and CriaDeclaracaoParametros turns that
        ' dictionary into a declaration prefix placed ahead of the SELECT.
        parametros.Add(_SPEDPisCofinsObraReceita.Parameters.Empresa_spor, Empresa_spor)
        parametros.Add(_SPEDPisCofinsObraReceita.Parameters.Obra_spor, Obra_spor)
        parametros.Add(_SPEDPisCofinsObraReceita.Parameters.CampoParcela_spor, CampoParcela_spor)
        Dim paramDeclarationString As String = UAUADODBUtil.CriaDeclaracaoParametros(CType(parametros, System.Collections.IDictionary))
        ' At this point wherePrimaryKey is still empty, so strSQL ends with "WHERE "; the key
        ' predicate from GetWherePrimaryKey is appended in the LoadFromSql call below.
        Dim strSQL As String = paramDeclarationString + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSQL + wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Lazily created holder for the COM-visible column-name class, shared by every call to
    ''' ColumnNamesCOM.
    ''' </summary>
    Private arh As SPEDPisCofinsObraReceitaColumnNames
    Public Function ColumnNamesCOM() As SPEDPisCofinsObraReceitaColumnNames
        If arh Is Nothing Then
            arh = New SPEDPisCofinsObraReceitaColumnNames()
        End If
        Return arh
    End Function

    Public Overridable Property Empresa_spor() As Short
        Get
            ' GetField receives both the MyFields slot and the column name; the typed Get/Set
            ' helpers then convert the value of the current row.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_spor, "Empresa_spor"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_spor, "Empresa_spor"), value)
        End Set
    End Property

    Public Overridable Property Obra_spor() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_spor, "Obra_spor"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_spor, "Obra_spor"), value)
        End Set
    End Property

    Public Overridable Property CampoParcela_spor() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CampoParcela_spor, "CampoParcela_spor"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CampoParcela_spor, "CampoParcela_spor"), value)
        End Set
    End Property

    Public Overridable Property TipoReceita_spor() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoReceita_spor, "TipoReceita_spor"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoReceita_spor, "TipoReceita_spor"), value)
        End Set
    End Property


	'''<summary>
	'''Maps to Repositorio.SPEDPisCofinsObraReceita.Empresa_spor
	'''</summary>
	Public Overridable Property s_Empresa_spor() As String
		Get
			' A null column reads as String.Empty. The empty string therefore also stands for null
			' in the setter below, so the two directions round-trip.
			If (Me.IsColumnNull("Empresa_spor")) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.Empresa_spor, _
					"Empresa_spor"))
			End If

		End Get
		Set(ByVal Value As String)
			' With VB string equality, Nothing compares equal to String.Empty, so assigning either
			' one stores a database null instead of parsing a number.
			If String.Empty = value Then
				Me.SetColumnNull("Empresa_spor")
			Else
				' Non-empty text goes through SetShortAsString and then through the typed
				' Empresa_spor setter, so it lands in the same field as a direct Short assignment.
				Me.Empresa_spor = Me.SetShortAsString(value)
			End If

		End Set
	End Property


	'''<summary>
	'''Maps to Repositorio.SPEDPisCofinsObraReceita.Obra_spor
	'''</summary>
	Public Overridable Property s_Obra_spor() As String
		Get
			If (Me.IsColumnNull("Obra_spor")) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Obra_spor, _
					"Obra_spor"))
			End If

		End Get
		Set(ByVal Value As String)
			' Empty string or Nothing becomes a database null, so there is no way to store an
			' empty Obra_spor through this property.
			If String.Empty = value Then
				Me.SetColumnNull("Obra_spor")
			Else
				Me.Obra_spor = Me.SetStringAsString(value)
			End If

		End Set
	End Property


	'''<summary>
	'''Maps to Repositorio.SPEDPisCofinsObraReceita.CampoParcela_spor
	'''</summary>
	Public Overridable Property s_CampoParcela_spor() As String
		Get
			If (Me.IsColumnNull("CampoParcela_spor")) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.CampoParcela_spor, _
					"CampoParcela_spor"))
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CampoParcela_spor")
			Else
				' The text is parsed by SetByteAsString and stored through the Byte property. The
				' Byte type bounds the value to 0–255.
				Me.CampoParcela_spor = Me.SetByteAsString(value)
			End If

		End Set
	End Property


	'''<summary>
	'''Maps to Repositorio.SPEDPisCofinsObraReceita.TipoReceita_spor
	'''</summary>
	Public Overridable Property s_TipoReceita_spor() As String
		Get
			If (Me.IsColumnNull("TipoReceita_spor")) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.TipoReceita_spor, _
					"TipoReceita_spor"))
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoReceita_spor")
			Else
				Me.TipoReceita_spor = Me.SetByteAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Holds one Field slot per column and is passed to every GetField call with that column's
	''' name.
	''' </summary>
	Private fields As MyFields = New MyFields

    Public ReadOnly Property Where() As WhereClause
        Get
            ' The same WhereClause instance is returned on every read, so conditions added through
            ' it build up until WhereClauseReset is called.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As Command
        ' Builds the INSERT from the same four parameters that CreateParameters appends. The
        ' column list and the positional "?" markers are generated in that order, so they always
        ' line up.
        Dim cmd As Command = New Command
        Dim colStr As StringBuilder = New StringBuilder
        Dim valuesStr As StringBuilder = New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        For Each param As Parameter In cmd.Parameters
            colStr.Append("[")
            ' The column name is the parameter name without its "@", which keeps the INSERT
            ' columns tied to the names in Parameters.
            colStr.Append(param.Name.Replace("@", ""))
            colStr.Append("],")
            valuesStr.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. With all four parameters, the text
        ' reads INSERT INTO [SPEDPisCofinsObraReceita]
        ' ([Empresa_spor],[Obra_spor],[CampoParcela_spor],[TipoReceita_spor]) VALUES (?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " _
                                        , Me.QuerySource _
                                        , colStr.ToString(0, colStr.Length - 1) _
                                        , valuesStr.ToString(0, valuesStr.Length - 1))

        Return cmd
    End Function	

    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' All four parameters are passed to GetSQLUpdate, which builds the UPDATE text from that
        ' collection.
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function 

    Protected Overrides Function GetDeleteCommand() As Command
        Dim whereClauseStr As StringBuilder = New StringBuilder
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the three key parameters are appended, because the DELETE matches on the primary
        ' key alone and TipoReceita_spor plays no part.
        cmd.Parameters.Append(_SPEDPisCofinsObraReceita.Parameters.Empresa_spor)
		cmd.Parameters.Append(_SPEDPisCofinsObraReceita.Parameters.Obra_spor)
		cmd.Parameters.Append(_SPEDPisCofinsObraReceita.Parameters.CampoParcela_spor)
        ' The declaration prefix is built from the command's own parameters and goes before the
        ' DELETE text, in the same way LoadByPrimaryKey builds its SELECT.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" +Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function  

    Private Sub CreateParameters(ByVal cmd As Command)
		' This order (Empresa, Obra, CampoParcela, TipoReceita) decides the column order of the
		' INSERT and the parameter order handed to GetSQLUpdate.
		cmd.Parameters.Append(_SPEDPisCofinsObraReceita.Parameters.Empresa_spor)
		cmd.Parameters.Append(_SPEDPisCofinsObraReceita.Parameters.Obra_spor)
		cmd.Parameters.Append(_SPEDPisCofinsObraReceita.Parameters.CampoParcela_spor)
		cmd.Parameters.Append(_SPEDPisCofinsObraReceita.Parameters.TipoReceita_spor)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' These are the names the base class uses as the row's key, listed in this order;
        ' TipoReceita_spor is not among them.
        Return New String() {"CampoParcela_spor", "Empresa_spor", "Obra_spor"}
    End Function

    Public Sub Item(ByVal Index As Integer)
        ' Any index at or past RowCount leaves the cursor on the last row. For example, RowCount
        ' 3 and Index 7 gives two MoveNext calls.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For indice As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Return
        End If
        ' Zero or a negative index leaves the cursor on the first row after Rewind.
        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If
        ' Any other index moves forward Index times from the first row, so Index 2 with RowCount 5
        ' lands on the third row. With RowCount 0, any Index is at or past RowCount and the first
        ' branch runs no MoveNext at all.
        MyBase.Rewind()
        For indice As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is registered with SetJoins only when it is first created, so every later
            ' read returns the same list that the query already holds.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(CType(_joins, ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property

    'RNs gerados abaixo

#Region "FUNCOES PARA VALIDACAO DE DADOS, CALCULO , E CLASSES "

    Private Sub ValidaDados(ByVal objSPEDPisCofinsObraReceitaInfo As SPEDPisCofinsObraReceitaInfo)
    	Try
    		' Only the not-null check runs; Catch ... Throw rethrows the same exception with its
    		' stack intact.
    		ValidaDadosNotNull(objSPEDPisCofinsObraReceitaInfo)
    	Catch ex As Exception
    		Throw 
    	End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CampoParcela_spor As Byte, ByVal Empresa_spor As Short, ByVal Obra_spor As String)
    
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objSPEDPisCofinsObraReceitaInfo As SPEDPisCofinsObraReceitaInfo)
        Dim erro As String = ""
    
        Try
            ' Obra_spor is the only reference-typed field. The three numeric fields are value
            ' types and cannot be Nothing, so only this one is checked.
            If objSPEDPisCofinsObraReceitaInfo.Obra_spor Is Nothing Then erro += "Obra_spor,"

            ' Each missing field adds "Name," to erro, so the exception carries the
            ' comma-separated list, for example "Obra_spor,".
            If erro <> ""  Then
		        Throw New ExceptionValoresInvalidos("", erro)
            End If
        Catch ex As Exception
            Throw 
        End Try

    End Sub

	Public Overloads Sub AddNew(ByVal objSPEDPisCofinsObraReceitaInfo As SPEDPisCofinsObraReceitaInfo)
		
		Try
            ValidaDados(objSPEDPisCofinsObraReceitaInfo)
			' With an empty row set a row is added at once. Otherwise FindByPrimaryKey looks for
			' the key from the Info object, and a new row is added only when the search ends at
			' EOF.
			If MyBase.RowCount = 0 Then
				MyBase.AddNew()
			Else
				FindByPrimaryKey(objSPEDPisCofinsObraReceitaInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If	
			End If
        	' When a row with that key already exists, the cursor sits on it and these assignments
        	' overwrite it in place. Calling AddNew twice with the same key therefore updates one
        	' row and does not create two.
        	Me.Empresa_spor = objSPEDPisCofinsObraReceitaInfo.Empresa_spor
        	Me.Obra_spor = objSPEDPisCofinsObraReceitaInfo.Obra_spor
        	Me.CampoParcela_spor = objSPEDPisCofinsObraReceitaInfo.CampoParcela_spor
        	Me.TipoReceita_spor = objSPEDPisCofinsObraReceitaInfo.TipoReceita_spor

		Catch ex As Exception
		   	Throw
		End Try
	End Sub

	Public Sub Insert(ByVal objSPEDPisCofinsObraReceitaInfo As SPEDPisCofinsObraReceitaInfo)
		
		Try
		    ValidaDados(objSPEDPisCofinsObraReceitaInfo)
    	    ' Validation runs before the base Insert, so an Info without Obra_spor raises
    	    ' ExceptionValoresInvalidos before any insert is attempted.
    	    MyBase.Insert(objSPEDPisCofinsObraReceitaInfo)
    	Catch ex As Exception
    	   Throw
    	End Try
		
	End Sub

	'Observação: As classes que contenham alguma chave estrangeira, não gerarao relacionamentos, pois, esses devem ser gerenciados manualmente.
	Public Sub Alter(ByVal objSPEDPisCofinsObraReceitaInfo As SPEDPisCofinsObraReceitaInfo)
		
		Try
		    ValidaDados(objSPEDPisCofinsObraReceitaInfo)
    	    ' Validation runs before the base Alter, with the same rule as Insert.
    	    MyBase.Alter(objSPEDPisCofinsObraReceitaInfo)
    	Catch ex As Exception
    	   Throw
    	End Try
    	
	End Sub

    Public Sub Delete(ByVal CampoParcela_spor As Byte, ByVal Empresa_spor As Short, ByVal Obra_spor As String)
            		
		Try
		    ValidaDELETE(CampoParcela_spor, Empresa_spor, Obra_spor)

            ' Only the three key fields are filled; TipoReceita_spor keeps its default because
            ' Delete needs only the key.
            Dim objSPEDPisCofinsObraReceitaInfo As New SPEDPisCofinsObraReceitaInfo
            objSPEDPisCofinsObraReceitaInfo.Empresa_spor = Empresa_spor
            objSPEDPisCofinsObraReceitaInfo.Obra_spor = Obra_spor
            objSPEDPisCofinsObraReceitaInfo.CampoParcela_spor = CampoParcela_spor

		    Delete( objSPEDPisCofinsObraReceitaInfo )
		Catch ex As Exception
		   Throw
		End Try
	 
	End Sub

	Public Sub Delete(ByVal objSPEDPisCofinsObraReceitaInfo As SPEDPisCofinsObraReceitaInfo)
		Dim objSPEDPisCofinsObraReceita As SPEDPisCofinsObraReceita = New SPEDPisCofinsObraReceita()

		Try
    	    ValidaDELETE(objSPEDPisCofinsObraReceitaInfo.CampoParcela_spor, objSPEDPisCofinsObraReceitaInfo.Empresa_spor, objSPEDPisCofinsObraReceitaInfo.Obra_spor)
        	
			' The base Delete runs first. The steps after it only deal with the rows already
			' loaded in this entity.
			MyBase.Delete(objSPEDPisCofinsObraReceitaInfo)

			'Usado para que possa ser utilizado junto com outros DAOs em transações.
			If MyBase.RowCount = 0 Then

				Exit Try

			End If

			' The cursor position and filter are saved because FindByPrimaryKey below moves the
			' cursor. RestaurarPosicaoFiltro puts them back when the removal is done.
			ArmazenarPosicaoEFiltro()
	
			'Recarrega objSPEDPisCofinsObraReceita
			Dim objSPEDPisCofinsObraReceitaInfoFind As New SPEDPisCofinsObraReceitaInfo()
    	    objSPEDPisCofinsObraReceitaInfoFind.Empresa_spor = objSPEDPisCofinsObraReceitaInfo.Empresa_spor
    	    objSPEDPisCofinsObraReceitaInfoFind.Obra_spor = objSPEDPisCofinsObraReceitaInfo.Obra_spor
    	    objSPEDPisCofinsObraReceitaInfoFind.CampoParcela_spor = objSPEDPisCofinsObraReceitaInfo.CampoParcela_spor
			MyBase.FindByPrimaryKey(objSPEDPisCofinsObraReceitaInfoFind)

			' If the deleted key is not among the loaded rows, the view is left untouched;
			' otherwise only the current row is deleted and accepted.
			If Not Me.DefaultView.EOF Then

				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)

			End If

			RestaurarPosicaoFiltro()
		Catch ex As Exception
		   Throw
		End Try

	End Sub

    Public Function GetInfoData() As SPEDPisCofinsObraReceitaInfo
        Dim objSPEDPisCofinsObraReceitaInfo As New SPEDPisCofinsObraReceitaInfo
        ' With no current row, where EOF or BOF is true, it yields an info object holding only
        ' default values: 0, Nothing, 0 and 0.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objSPEDPisCofinsObraReceitaInfo.Empresa_spor = Me.Empresa_spor
            objSPEDPisCofinsObraReceitaInfo.Obra_spor = Me.Obra_spor
            objSPEDPisCofinsObraReceitaInfo.CampoParcela_spor = Me.CampoParcela_spor
            objSPEDPisCofinsObraReceitaInfo.TipoReceita_spor = Me.TipoReceita_spor

        End If
        Return objSPEDPisCofinsObraReceitaInfo
    End Function

#End Region

#Region "Parameters"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class Parameters 

		Public Shared ReadOnly Property Empresa_spor As UAUADODB.Parameter
			Get
				' Each read calls CriaADODBAParameter again instead of returning a stored object.
				' Empresa_spor is SmallInt with size 0, matching the Short property.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_spor", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_spor As UAUADODB.Parameter
			Get
				' VarChar with size 5, the only parameter here given a non-zero size.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_spor", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CampoParcela_spor As UAUADODB.Parameter
			Get
				' TinyInt matches the Byte type of CampoParcela_spor, and TipoReceita_spor below
				' uses the same mapping.
				Return UAUADODBUtil.CriaADODBAParameter("@CampoParcela_spor", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoReceita_spor As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoReceita_spor", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class

#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Constants for .NET callers, marked not COM-visible. SPEDPisCofinsObraReceitaColumnNames
    ''' below exposes the same four names as properties through ComClass.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class ColumnNames
		
        Public Const Empresa_spor As String = "Empresa_spor"
        Public Const Obra_spor As String = "Obra_spor"
        Public Const CampoParcela_spor As String = "CampoParcela_spor"
        Public Const TipoReceita_spor As String = "TipoReceita_spor"

	End class
    ''' <summary>
    ''' COM clients reach this class through ColumnNamesCOM. Each property returns the same text as
    ''' the matching ColumnNames constant.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class SPEDPisCofinsObraReceitaColumnNames

        Public ReadOnly Property Empresa_spor() As System.String
            Get
                Return "Empresa_spor"
            End Get
        End Property
        Public ReadOnly Property Obra_spor() As System.String
            Get
                Return "Obra_spor"
            End Get
        End Property
        Public ReadOnly Property CampoParcela_spor() As System.String
            Get
                Return "CampoParcela_spor"
            End Get
        End Property
        Public ReadOnly Property TipoReceita_spor() As System.String
            Get
                Return "TipoReceita_spor"
            End Get
        End Property
    End Class
#End Region	

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class WhereClause 

	    ''' <summary>
	    ''' Keeps the owning entity so that the tear-off properties can reach its Query and
	    ''' QuerySource.
	    ''' </summary>
	    Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
	    End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
		    Get
		        ' The tear-off object is created once per WhereClause. Its properties, unlike the
		        ' cached ones below, still register a new parameter on every read.
		        If _tearOff Is Nothing Then
		            _tearOff = new TearOffWhereParameter(Me)
				End If
		
				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
				Public ReadOnly Property Empresa_spor() As WhereParameter
					Get
						' Every read builds a new Equal condition on Empresa_spor and adds it to
						' the entity's Query under QuerySource. Reading TearOff.Empresa_spor twice
						' therefore gives two separate conditions on the same column.
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Empresa_spor, Parameters.Empresa_spor, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				
				Public ReadOnly Property Obra_spor() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Obra_spor, Parameters.Obra_spor, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				
				Public ReadOnly Property CampoParcela_spor() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CampoParcela_spor, Parameters.CampoParcela_spor, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property

				
				Public ReadOnly Property TipoReceita_spor() As WhereParameter
					Get
						Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoReceita_spor, Parameters.TipoReceita_spor, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
						Return parametro
					End Get
				End Property


			''' <summary>
			''' The WhereClause that created this tear-off; it is used only to reach the entity.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Empresa_spor() As WhereParameter 
			Get
				' Cached so that repeated reads of Where.Empresa_spor return one parameter and
				' register it with the Query only once.
				If _Empresa_spor_W is Nothing Then
					_Empresa_spor_W = TearOff.Empresa_spor
				End If
				Return _Empresa_spor_W
			End Get
		End Property

		Public ReadOnly Property Obra_spor() As WhereParameter 
			Get
				If _Obra_spor_W is Nothing Then
					_Obra_spor_W = TearOff.Obra_spor
				End If
				Return _Obra_spor_W
			End Get
		End Property

		Public ReadOnly Property CampoParcela_spor() As WhereParameter 
			Get
				If _CampoParcela_spor_W is Nothing Then
					_CampoParcela_spor_W = TearOff.CampoParcela_spor
				End If
				Return _CampoParcela_spor_W
			End Get
		End Property

		Public ReadOnly Property TipoReceita_spor() As WhereParameter 
			Get
				If _TipoReceita_spor_W is Nothing Then
					_TipoReceita_spor_W = TearOff.TipoReceita_spor
				End If
				Return _TipoReceita_spor_W
			End Get
		End Property

			''' <summary>
			''' Per-column caches; WhereClauseReset clears them.
			''' </summary>
			Private _Empresa_spor_W As WhereParameter = Nothing
			Private _Obra_spor_W As WhereParameter = Nothing
			Private _CampoParcela_spor_W As WhereParameter = Nothing
			Private _TipoReceita_spor_W As WhereParameter = Nothing

		''' <summary>
		''' The caches are cleared together with FlushWhereParameters. If only the query were
		''' flushed, the cached properties would keep returning parameters the Query no longer
		''' holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_spor_W = Nothing
			_Obra_spor_W = Nothing
			_CampoParcela_spor_W = Nothing
			_TipoReceita_spor_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End class	
#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class AggregateClause 

	    ''' <summary>
	    ''' Keeps the owning entity so the aggregate tear-offs can add parameters to its Query.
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
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_spor() As AggregateParameter
				Get
					' Every read creates a new AggregateParameter for Empresa_spor and adds it to
					' the Query. It is not tied to QuerySource the way where parameters are.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_spor, Parameters.Empresa_spor)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Obra_spor() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Obra_spor, Parameters.Obra_spor)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CampoParcela_spor() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CampoParcela_spor, Parameters.CampoParcela_spor)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoReceita_spor() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoReceita_spor, Parameters.TipoReceita_spor)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached, so Aggregate.Empresa_spor adds its parameter once until AggregateClauseReset
		''' runs.
		''' </summary>
		Public ReadOnly Property Empresa_spor() As AggregateParameter 
			Get
				If _Empresa_spor_W is Nothing Then
					_Empresa_spor_W = TearOff.Empresa_spor
				End If
				Return _Empresa_spor_W
			End Get
		End Property

		Public ReadOnly Property Obra_spor() As AggregateParameter 
			Get
				If _Obra_spor_W is Nothing Then
					_Obra_spor_W = TearOff.Obra_spor
				End If
				Return _Obra_spor_W
			End Get
		End Property

		Public ReadOnly Property CampoParcela_spor() As AggregateParameter 
			Get
				If _CampoParcela_spor_W is Nothing Then
					_CampoParcela_spor_W = TearOff.CampoParcela_spor
				End If
				Return _CampoParcela_spor_W
			End Get
		End Property

		Public ReadOnly Property TipoReceita_spor() As AggregateParameter 
			Get
				If _TipoReceita_spor_W is Nothing Then
					_TipoReceita_spor_W = TearOff.TipoReceita_spor
				End If
				Return _TipoReceita_spor_W
			End Get
		End Property

			Private _Empresa_spor_W As AggregateParameter = Nothing
			Private _Obra_spor_W As AggregateParameter = Nothing
			Private _CampoParcela_spor_W As AggregateParameter = Nothing
			Private _TipoReceita_spor_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query, so both sides
		''' stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_spor_W = Nothing
		_Obra_spor_W = Nothing
		_CampoParcela_spor_W = Nothing
		_TipoReceita_spor_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End class	
#End Region	

	''' <summary>
	''' The Field slots passed to GetField, one per column, created along with the entity.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_spor As Field
		Public Property Obra_spor As Field
		Public Property CampoParcela_spor As Field
		Public Property TipoReceita_spor As Field
	End Class

#Region "JoinClause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinClause

		''' <summary>
		''' Wraps a JoinParameter supplied by JoinsProxy; every condition and result column goes
		''' into that object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is built over the same JoinParameter, so conditions added
					' through either path share one JoinConditions dictionary.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "Where JoinParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_spor() As JoinCondition
			
			Get
				Dim condicao As JoinCondition 
				' Join conditions are keyed by column name. An existing condition for Empresa_spor
				' is returned, and a new Equal condition tagged with table
				' "SPEDPisCofinsObraReceita" is added only when none exists. Repeated reads never
				' duplicate it.
				If _clause.JoinConditions.ContainsKey(_SPEDPisCofinsObraReceita.ColumnNames.Empresa_spor) Then
					condicao = _clause.JoinConditions(_SPEDPisCofinsObraReceita.ColumnNames.Empresa_spor)
				Else
					condicao = New JoinCondition(_SPEDPisCofinsObraReceita.ColumnNames.Empresa_spor, Parameters.Empresa_spor, "", WhereParameter.Operand.Equal, False, Nothing, "SPEDPisCofinsObraReceita")
					_clause.AddJoinCondition(condicao)
				End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property Obra_spor() As JoinCondition
			
			Get
				Dim condicao As JoinCondition 
				' Same lookup-or-create by column name, for Obra_spor.
				If _clause.JoinConditions.ContainsKey(_SPEDPisCofinsObraReceita.ColumnNames.Obra_spor) Then
					condicao = _clause.JoinConditions(_SPEDPisCofinsObraReceita.ColumnNames.Obra_spor)
				Else
					condicao = New JoinCondition(_SPEDPisCofinsObraReceita.ColumnNames.Obra_spor, Parameters.Obra_spor, "", WhereParameter.Operand.Equal, False, Nothing, "SPEDPisCofinsObraReceita")
					_clause.AddJoinCondition(condicao)
				End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property CampoParcela_spor() As JoinCondition
			
			Get
				Dim condicao As JoinCondition 
				' Same lookup-or-create by column name, for CampoParcela_spor.
				If _clause.JoinConditions.ContainsKey(_SPEDPisCofinsObraReceita.ColumnNames.CampoParcela_spor) Then
					condicao = _clause.JoinConditions(_SPEDPisCofinsObraReceita.ColumnNames.CampoParcela_spor)
				Else
					condicao = New JoinCondition(_SPEDPisCofinsObraReceita.ColumnNames.CampoParcela_spor, Parameters.CampoParcela_spor, "", WhereParameter.Operand.Equal, False, Nothing, "SPEDPisCofinsObraReceita")
					_clause.AddJoinCondition(condicao)
				End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property TipoReceita_spor() As JoinCondition
			
			Get
				Dim condicao As JoinCondition 
				' Same lookup-or-create by column name, for TipoReceita_spor.
				If _clause.JoinConditions.ContainsKey(_SPEDPisCofinsObraReceita.ColumnNames.TipoReceita_spor) Then
					condicao = _clause.JoinConditions(_SPEDPisCofinsObraReceita.ColumnNames.TipoReceita_spor)
				Else
					condicao = New JoinCondition(_SPEDPisCofinsObraReceita.ColumnNames.TipoReceita_spor, Parameters.TipoReceita_spor, "", WhereParameter.Operand.Equal, False, Nothing, "SPEDPisCofinsObraReceita")
					_clause.AddJoinCondition(condicao)
				End If
				Return condicao
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		Public ReadOnly Property Empresa_spor() As JoinCondition
			Get
				' Cached in this JoinClause instance. The dictionary check in the tear-off already
				' prevents duplicates across instances.
				If _Empresa_spor_J is Nothing Then
					_Empresa_spor_J = TearOff.Empresa_spor
				End If
				Return _Empresa_spor_J
			End Get
		End Property

		Public ReadOnly Property Obra_spor() As JoinCondition
			Get
				If _Obra_spor_J is Nothing Then
					_Obra_spor_J = TearOff.Obra_spor
				End If
				Return _Obra_spor_J
			End Get
		End Property

		Public ReadOnly Property CampoParcela_spor() As JoinCondition
			Get
				If _CampoParcela_spor_J is Nothing Then
					_CampoParcela_spor_J = TearOff.CampoParcela_spor
				End If
				Return _CampoParcela_spor_J
			End Get
		End Property

		Public ReadOnly Property TipoReceita_spor() As JoinCondition
			Get
				If _TipoReceita_spor_J is Nothing Then
					_TipoReceita_spor_J = TearOff.TipoReceita_spor
				End If
				Return _TipoReceita_spor_J
			End Get
		End Property

		''' <summary>
		''' Per-column caches cleared by ClearJoinConditions.
		''' </summary>
		Private _Empresa_spor_J As JoinCondition = Nothing
		Private _Obra_spor_J As JoinCondition = Nothing
		Private _CampoParcela_spor_J As JoinCondition = Nothing
		Private _TipoReceita_spor_J As JoinCondition = Nothing

		''' <summary>
		''' Adiciona uma condição na clausula onde/on/having usando o Alias da tabela e o ADODB.Parameter como referencia.(Ideal para Join que são mapeados).
		'''Se parametro de->de_clausulaJoin for setado com a tabela de origem do Join será adcionado a ligação da tabela de origem a tabela de destino do parâmetro, caso contrário será usado a tabela usada na anterior.
		''' </summary>
		''' <param name="FromJoinClause">Tabela de referência caso utilize um join/parâmetro anterior.</param>
		''' <param name="ColumnParameter">Parâmetro da coluna da tabela.</param>
		Public Function AddJoinCondition( _
			ByVal FromJoinClause As JoinClause, _
			ByVal ColumnParameter As UAUADODB.Parameter, _
			Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal _
			) As JoinCondition

			Dim ON_ClauseYet As JoinCondition
			Dim ColumnKey As String

			' Without a FromJoinClause the key is the bare column name, for example "@Obra_spor"
			' gives "Obra_spor", which is the same key the tear-off properties use.
			If FromJoinClause Is Nothing Then
				ColumnKey = DirectCast(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "")
			Else
				'Usa a coluna da tabela de «FromJoinClause».
				ColumnKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + DirectCast(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "") + "]"
			End If

			' An existing condition with the same key is returned unchanged, so the Operand of a
			' later call has no effect on it.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnKey) Then
				ON_ClauseYet = _joinparameter.JoinConditions.Item(ColumnKey)
			Else
				' Unlike the tear-off conditions, this one is created with Nothing as its table
				' name.
				ON_ClauseYet = New JoinCondition(ColumnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(ON_ClauseYet)
			End If

			Return ON_ClauseYet

		End Function

		'''<summary>
		'''Adiciona o nome da coluna a ser retornado é fundamental quando é usado vários Joins, assim evitamos de retornar colunas que são repetidas.
		'''</summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Passes the column name to the JoinParameter's list of result columns.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		'''<summary>
		'''Limpa as colunas adicionadas por «AddResultColumn(...)»
		'''</summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		'''<summary>
		'''Limpa as condições do Join.
		'''</summary>
		Protected Sub ClearJoinConditions()
			' The dictionary and the local caches are cleared together, so later reads create and
			' register fresh conditions.
			_joinparameter.JoinConditions.Clear()
			_Empresa_spor_J = Nothing
			_Obra_spor_J = Nothing
			_CampoParcela_spor_J = Nothing
			_TipoReceita_spor_J = Nothing
		End Sub

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End class
#End Region	

#Region "JoinsProxy"
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Retorna o parametro de Join. Usado por jointos parameters.
		''' </summary>
		''' <param name="JoinedAlias">Alias do parâmetro Join.</param>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Each successful lookup wraps the stored JoinParameter in a new JoinClause, so
				' that wrapper's cached conditions do not carry over to the next indexer call. An
				' unknown alias returns Nothing.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End class
#End Region	
End Class
