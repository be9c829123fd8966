' Adds loading, typed column access, join access and Info-based repository operations to the same
' partial entity. LoadAll and LoadByPrimaryKey fill the entity through LoadFromSql. The typed
' properties read and write the current row by passing a MyFields slot and a column name to
' GetField. The s_ properties map an empty string to a NULL column. The repository methods
' validate a CustasProprietarioRetencaoInfo before delegating to the base Insert, Alter or Delete.
' Delete also removes the matching row from the rows already loaded, and GetInfoData copies the
' current row into a new Info.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _CustasProprietarioRetencao

	''' <summary>
	''' Selects every row with no parameters and returns LoadFromSql's Boolean result unchanged.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	#Region "Load by primary key methods"
	
	''' <summary>
	''' Arguments arrive in alphabetical key order, matching GetPrimaryKeyFields, while the
	''' parameters below are added in table order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodPesCpd_cpr As Integer, ByVal EmpresaCpd_cpr As Short, ByVal EmpresaCrp_cpr As Short, ByVal NumCpd_cpr As Integer, ByVal NumParcCrp_cpr As Integer, ByVal NumPerCpd_cpr As Integer, ByVal NumVendCrp_cpr As Integer, ByVal ObraCrp_cpr As String, ByVal ProdCpd_cpr As Integer) As Boolean
		
		Dim parametros As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""
		' The keys are ADO parameter objects from Parameters and the values are the typed
		' arguments. The same dictionary feeds both the declaration text and LoadFromSql.
		parametros.Add(Parameters.EmpresaCpd_cpr,  EmpresaCpd_cpr) 
		parametros.Add(Parameters.ProdCpd_cpr,  ProdCpd_cpr) 
		parametros.Add(Parameters.NumPerCpd_cpr,  NumPerCpd_cpr) 
		parametros.Add(Parameters.CodPesCpd_cpr,  CodPesCpd_cpr) 
		parametros.Add(Parameters.NumCpd_cpr,  NumCpd_cpr) 
		parametros.Add(Parameters.EmpresaCrp_cpr,  EmpresaCrp_cpr) 
		parametros.Add(Parameters.ObraCrp_cpr,  ObraCrp_cpr) 
		parametros.Add(Parameters.NumVendCrp_cpr,  NumVendCrp_cpr) 
		parametros.Add(Parameters.NumParcCrp_cpr,  NumParcCrp_cpr) 
		Dim sqlCmdDeclaraoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' sqlWhere is still "" at this point, so the text ends with "WHERE ". The key condition is
		' appended in the LoadFromSql call below.
		sqlCmdDeclaraoParametros += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere

		sqlWhere = GetWherePrimaryKey()
		' Final text: the declarations, then the SELECT, then GetWherePrimaryKey's condition.
		Return MyBase.LoadFromSql(sqlCmdDeclaraoParametros + sqlWhere, parametros, CommandTypeEnum.adCmdText)

	End Function
	#End Region

	''' <summary>
	''' The Static local is kept per entity object: it is created on the first call and returned on
	''' every later one.
	''' </summary>
	Public Function ColumnNamesCOM() As CustasProprietarioRetencaoColumnNames
		Static nm As CustasProprietarioRetencaoColumnNames
		If nm Is Nothing Then
			nm = New CustasProprietarioRetencaoColumnNames()
		End If
		Return nm
	End Function
	
	#Region "ColumnNames"
		''' <summary>
		''' Gives COM clients the same names as ColumnNames through read-only properties, each
		''' returning a fixed string.
		''' </summary>
		<ComClass()> Public Class CustasProprietarioRetencaoColumnNames

			Public ReadOnly Property EmpresaCpd_cpr As String
				Get
					Return "EmpresaCpd_cpr"
				End Get
			End Property

			Public ReadOnly Property ProdCpd_cpr As String
				Get
					Return "ProdCpd_cpr"
				End Get
			End Property

			Public ReadOnly Property NumPerCpd_cpr As String
				Get
					Return "NumPerCpd_cpr"
				End Get
			End Property

			Public ReadOnly Property CodPesCpd_cpr As String
				Get
					Return "CodPesCpd_cpr"
				End Get
			End Property

			Public ReadOnly Property NumCpd_cpr As String
				Get
					Return "NumCpd_cpr"
				End Get
			End Property

			Public ReadOnly Property EmpresaCrp_cpr As String
				Get
					Return "EmpresaCrp_cpr"
				End Get
			End Property

			Public ReadOnly Property ObraCrp_cpr As String
				Get
					Return "ObraCrp_cpr"
				End Get
			End Property

			Public ReadOnly Property NumVendCrp_cpr As String
				Get
					Return "NumVendCrp_cpr"
				End Get
			End Property

			Public ReadOnly Property NumParcCrp_cpr As String
				Get
					Return "NumParcCrp_cpr"
				End Get
			End Property

		End Class

		''' <summary>
		''' Compile-time constants used as keys for GetField, IsColumnNull, SetColumnNull, the where
		''' parameters and the join conditions. Each value must equal the database column name and
		''' the Parameters name without "@".
		''' </summary>
		<ComVisible(False)> Public Class ColumnNames
		
			Public Const EmpresaCpd_cpr As String = "EmpresaCpd_cpr"
			Public Const ProdCpd_cpr As String = "ProdCpd_cpr"
			Public Const NumPerCpd_cpr As String = "NumPerCpd_cpr"
			Public Const CodPesCpd_cpr As String = "CodPesCpd_cpr"
			Public Const NumCpd_cpr As String = "NumCpd_cpr"
			Public Const EmpresaCrp_cpr As String = "EmpresaCrp_cpr"
			Public Const ObraCrp_cpr As String = "ObraCrp_cpr"
			Public Const NumVendCrp_cpr As String = "NumVendCrp_cpr"
			Public Const NumParcCrp_cpr As String = "NumParcCrp_cpr"

		End Class
	#End Region		
	
	#Region "Property Accessors"

	''' <summary>
	''' Every typed accessor passes both the MyFields slot and the column name to GetField. Short
	''' here corresponds to the SmallInt parameter type.
	''' </summary>
	Public Overridable Property EmpresaCpd_cpr As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaCpd_cpr, ColumnNames.EmpresaCpd_cpr))
		End Get
		Set
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaCpd_cpr, ColumnNames.EmpresaCpd_cpr), Value)
		End Set
	End Property
	
	Public Overridable Property ProdCpd_cpr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.ProdCpd_cpr, ColumnNames.ProdCpd_cpr))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.ProdCpd_cpr, ColumnNames.ProdCpd_cpr), Value)
		End Set
	End Property
	
	Public Overridable Property NumPerCpd_cpr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPerCpd_cpr, ColumnNames.NumPerCpd_cpr))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumPerCpd_cpr, ColumnNames.NumPerCpd_cpr), Value)
		End Set
	End Property
	
	Public Overridable Property CodPesCpd_cpr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesCpd_cpr, ColumnNames.CodPesCpd_cpr))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesCpd_cpr, ColumnNames.CodPesCpd_cpr), Value)
		End Set
	End Property
	
	Public Overridable Property NumCpd_cpr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCpd_cpr, ColumnNames.NumCpd_cpr))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCpd_cpr, ColumnNames.NumCpd_cpr), Value)
		End Set
	End Property
	
	Public Overridable Property EmpresaCrp_cpr As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaCrp_cpr, ColumnNames.EmpresaCrp_cpr))
		End Get
		Set
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaCrp_cpr, ColumnNames.EmpresaCrp_cpr), Value)
		End Set
	End Property
	
	''' <summary>
	''' The only reference-typed column. ValidaDadosNotNull rejects a Nothing value for it on the
	''' Info object, but not on this setter.
	''' </summary>
	Public Overridable Property ObraCrp_cpr As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ObraCrp_cpr, ColumnNames.ObraCrp_cpr))
		End Get
		Set
            MyBase.SetString(MyBase.GetField(Me.fields.ObraCrp_cpr, ColumnNames.ObraCrp_cpr), Value)
		End Set
	End Property
	
	Public Overridable Property NumVendCrp_cpr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVendCrp_cpr, ColumnNames.NumVendCrp_cpr))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumVendCrp_cpr, ColumnNames.NumVendCrp_cpr), Value)
		End Set
	End Property
	
	Public Overridable Property NumParcCrp_cpr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcCrp_cpr, ColumnNames.NumParcCrp_cpr))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcCrp_cpr, ColumnNames.NumParcCrp_cpr), Value)
		End Set
	End Property


	'string properties
	Public Overridable Property s_EmpresaCpd_cpr As String
		Get
			' A NULL column yields "" instead of going through GetShortAsString.
			If Me.IsColumnNull(ColumnNames.EmpresaCpd_cpr) Then
				Return String.Empty
			Else 
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaCpd_cpr, ColumnNames.EmpresaCpd_cpr))
			End If
		End Get
		Set
			' VB string "=" treats Nothing as equal to "", so both Nothing and "" set the column
			' to NULL. Any other text is converted by SetShortAsString and stored through the
			' typed setter.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.EmpresaCpd_cpr)
			Else
                Me.EmpresaCpd_cpr = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ProdCpd_cpr As String
		Get
			If Me.IsColumnNull(ColumnNames.ProdCpd_cpr) Then
				Return String.Empty
			Else 
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.ProdCpd_cpr, ColumnNames.ProdCpd_cpr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ProdCpd_cpr)
			Else
                Me.ProdCpd_cpr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPerCpd_cpr As String
		Get
			If Me.IsColumnNull(ColumnNames.NumPerCpd_cpr) Then
				Return String.Empty
			Else 
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPerCpd_cpr, ColumnNames.NumPerCpd_cpr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumPerCpd_cpr)
			Else
                Me.NumPerCpd_cpr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPesCpd_cpr As String
		Get
			If Me.IsColumnNull(ColumnNames.CodPesCpd_cpr) Then
				Return String.Empty
			Else 
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPesCpd_cpr, ColumnNames.CodPesCpd_cpr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodPesCpd_cpr)
			Else
                Me.CodPesCpd_cpr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCpd_cpr As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCpd_cpr) Then
				Return String.Empty
			Else 
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCpd_cpr, ColumnNames.NumCpd_cpr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumCpd_cpr)
			Else
                Me.NumCpd_cpr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaCrp_cpr As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpresaCrp_cpr) Then
				Return String.Empty
			Else 
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaCrp_cpr, ColumnNames.EmpresaCrp_cpr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.EmpresaCrp_cpr)
			Else
                Me.EmpresaCrp_cpr = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraCrp_cpr As String
		Get
			If Me.IsColumnNull(ColumnNames.ObraCrp_cpr) Then
				Return String.Empty
			Else 
				' Same pattern for the string column: "" means NULL, and any other value passes
				' through GetStringAsString and SetStringAsString.
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraCrp_cpr, ColumnNames.ObraCrp_cpr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ObraCrp_cpr)
			Else
                Me.ObraCrp_cpr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVendCrp_cpr As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVendCrp_cpr) Then
				Return String.Empty
			Else 
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVendCrp_cpr, ColumnNames.NumVendCrp_cpr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumVendCrp_cpr)
			Else
                Me.NumVendCrp_cpr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParcCrp_cpr As String
		Get
			If Me.IsColumnNull(ColumnNames.NumParcCrp_cpr) Then
				Return String.Empty
			Else 
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcCrp_cpr, ColumnNames.NumParcCrp_cpr))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumParcCrp_cpr)
			Else
                Me.NumParcCrp_cpr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property


	#End Region  

	#Region "Join Methods"

	''' <summary>
	''' The indexer returns a new JoinClause each time the alias exists, and Nothing otherwise.
	''' Cached conditions therefore do not carry from one returned wrapper to the next, but the
	''' conditions on the JoinParameter do.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
        inherits ListJoinsParameter

        Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			
            Get
                If Me.Contains(JoinedAlias) Then Return New JoinClause(MyBase.Item(JoinedAlias)) 

                Return Nothing
            End Get
        
        End Property

	End Class

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' Created once and registered with Query.SetJoins on first access, so joins added
            ' later through this list belong to the entity's query.
            If ObjectRef Is Nothing Then
                
                ObjectRef = New JoinsProxy()
                MyBase.Query.SetJoins(CType(ObjectRef, ListJoinsParameter))

            End If

            Return ObjectRef

        End Get
    End Property
    Private ObjectRef As JoinsProxy = Nothing
#End Region	


#Region "Repositorio"


    ''' <summary>
    ''' Currently runs only the not-null check; "Throw" without an argument rethrows with the
    ''' original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCustasProprietarioRetencaoInfo As CustasProprietarioRetencaoInfo)
    
        Try

            Me.ValidaDadosNotNull(objCustasProprietarioRetencaoInfo)


        Catch ex As Exception
            
           Throw
        
        End Try  
        
    End Sub

    Private Sub ValidaDELETE(ByVal CodPesCpd_cpr As Int32, ByVal EmpresaCpd_cpr As Int16, ByVal EmpresaCrp_cpr As Int16, ByVal NumCpd_cpr As Int32, ByVal NumParcCrp_cpr As Int32, ByVal NumPerCpd_cpr As Int32, ByVal NumVendCrp_cpr As Int32, ByVal ObraCrp_cpr As String, ByVal ProdCpd_cpr As Int32)
    
    End Sub
  
    ''' <summary>
    ''' Only ObraCrp_cpr is checked. Failing column names are collected as "ObraCrp_cpr," and passed
    ''' as the message of ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCustasProprietarioRetencaoInfo As CustasProprietarioRetencaoInfo)
    
        Dim msg As String = ""
        Try
  
     if objCustasProprietarioRetencaoInfo.ObraCrp_cpr Is Nothing Then msg += "ObraCrp_cpr,"
    If msg <> "" Then
        Throw New ExceptionValoresInvalidos("", msg)
     
    End If
       
  
   Catch ex As Exception
	   
	   Throw 
			
   End Try
        
    End Sub

    ''' <summary>
    ''' When rows are loaded, FindByPrimaryKey positions the view. If it reaches EOF a new row is
    ''' added; otherwise the matching row is overwritten with the Info values. With no rows loaded a
    ''' row is always added. The nine assignments then go to whichever row is current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCustasProprietarioRetencaoInfo As CustasProprietarioRetencaoInfo)
        Try
                
            Me.ValidaDados(objCustasProprietarioRetencaoInfo)
            
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objCustasProprietarioRetencaoInfo)

                If Me.DefaultView.EOF Then

                    MyBase.AddNew()

                End If

            Else

                MyBase.AddNew()

            End If

            Me.EmpresaCpd_cpr = objCustasProprietarioRetencaoInfo.EmpresaCpd_cpr
            Me.ProdCpd_cpr = objCustasProprietarioRetencaoInfo.ProdCpd_cpr
            Me.NumPerCpd_cpr = objCustasProprietarioRetencaoInfo.NumPerCpd_cpr
            Me.CodPesCpd_cpr = objCustasProprietarioRetencaoInfo.CodPesCpd_cpr
            Me.NumCpd_cpr = objCustasProprietarioRetencaoInfo.NumCpd_cpr
            Me.EmpresaCrp_cpr = objCustasProprietarioRetencaoInfo.EmpresaCrp_cpr
            Me.ObraCrp_cpr = objCustasProprietarioRetencaoInfo.ObraCrp_cpr
            Me.NumVendCrp_cpr = objCustasProprietarioRetencaoInfo.NumVendCrp_cpr
            Me.NumParcCrp_cpr = objCustasProprietarioRetencaoInfo.NumParcCrp_cpr

        Catch ex As Exception
            
           Throw
        
        End Try  
        
    End Sub

    ''' <summary>
    ''' Validates first, then hands the whole Info to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objCustasProprietarioRetencaoInfo As CustasProprietarioRetencaoInfo)
    
        Try
            
            Me.ValidaDados(objCustasProprietarioRetencaoInfo)
            
            MyBase.Insert(objCustasProprietarioRetencaoInfo)

        Catch ex As Exception
            
           Throw
        
        End Try  
        
    End Sub

    ''' <summary>
    ''' Validates first, then hands the Info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objCustasProprietarioRetencaoInfo As CustasProprietarioRetencaoInfo)
    
        Try
            
            Me.ValidaDados(objCustasProprietarioRetencaoInfo)
            
            MyBase.Alter(objCustasProprietarioRetencaoInfo)
    
        Catch ex As Exception

            Throw

        End Try  
        
    End Sub


    ''' <summary>
    ''' Packs the key values into a new Info and calls the Info overload, so both entry points share
    ''' one path. The arguments follow the alphabetical key order.
    ''' </summary>
    Public Sub Delete(ByVal CodPesCpd_cpr As Int32, ByVal EmpresaCpd_cpr As Int16, ByVal EmpresaCrp_cpr As Int16, ByVal NumCpd_cpr As Int32, ByVal NumParcCrp_cpr As Int32, ByVal NumPerCpd_cpr As Int32, ByVal NumVendCrp_cpr As Int32, ByVal ObraCrp_cpr As String, ByVal ProdCpd_cpr As Int32)
    
        Try
        
            Me.ValidaDELETE(CodPesCpd_cpr, EmpresaCpd_cpr, EmpresaCrp_cpr, NumCpd_cpr, NumParcCrp_cpr, NumPerCpd_cpr, NumVendCrp_cpr, ObraCrp_cpr, ProdCpd_cpr)
        
            Dim objInfo As New CustasProprietarioRetencaoInfo()

            objInfo.EmpresaCpd_cpr = EmpresaCpd_cpr
            objInfo.ProdCpd_cpr = ProdCpd_cpr
            objInfo.NumPerCpd_cpr = NumPerCpd_cpr
            objInfo.CodPesCpd_cpr = CodPesCpd_cpr
            objInfo.NumCpd_cpr = NumCpd_cpr
            objInfo.EmpresaCrp_cpr = EmpresaCrp_cpr
            objInfo.ObraCrp_cpr = ObraCrp_cpr
            objInfo.NumVendCrp_cpr = NumVendCrp_cpr
            objInfo.NumParcCrp_cpr = NumParcCrp_cpr

            Me.Delete(objInfo)
                
        Catch ex As Exception
        
           Throw
        
        End Try
	
   End Sub

    ''' <summary>
    ''' Calls the base Delete with the Info first. Then, only if rows are loaded, it finds the same
    ''' key among them and deletes that row from the view. ArmazenarPosicaoEFiltro and
    ''' RestaurarPosicaoFiltro are called around the search as a pair.
    ''' </summary>
    Public Sub Delete(ByVal objCustasProprietarioRetencaoInfo As CustasProprietarioRetencaoInfo)
        Dim objCustasProprietarioRetencao As New CustasProprietarioRetencao()
        
        Try

            Me.ValidaDELETE(objCustasProprietarioRetencaoInfo.CodPesCpd_cpr, objCustasProprietarioRetencaoInfo.EmpresaCpd_cpr, objCustasProprietarioRetencaoInfo.EmpresaCrp_cpr, objCustasProprietarioRetencaoInfo.NumCpd_cpr, objCustasProprietarioRetencaoInfo.NumParcCrp_cpr, objCustasProprietarioRetencaoInfo.NumPerCpd_cpr, objCustasProprietarioRetencaoInfo.NumVendCrp_cpr, objCustasProprietarioRetencaoInfo.ObraCrp_cpr, objCustasProprietarioRetencaoInfo.ProdCpd_cpr)

            MyBase.Delete(objCustasProprietarioRetencaoInfo)


            If MyBase.RowCount <> 0 Then

                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh Info receives only the nine key fields and serves as the lookup key for
                ' FindByPrimaryKey.
                Dim custasProprietarioRetencaoInfoPK As New CustasProprietarioRetencaoInfo()

			    custasProprietarioRetencaoInfoPK.EmpresaCpd_cpr = objCustasProprietarioRetencaoInfo.EmpresaCpd_cpr			
				custasProprietarioRetencaoInfoPK.ProdCpd_cpr = objCustasProprietarioRetencaoInfo.ProdCpd_cpr			
				custasProprietarioRetencaoInfoPK.NumPerCpd_cpr = objCustasProprietarioRetencaoInfo.NumPerCpd_cpr			
				custasProprietarioRetencaoInfoPK.CodPesCpd_cpr = objCustasProprietarioRetencaoInfo.CodPesCpd_cpr			
				custasProprietarioRetencaoInfoPK.NumCpd_cpr = objCustasProprietarioRetencaoInfo.NumCpd_cpr			
				custasProprietarioRetencaoInfoPK.EmpresaCrp_cpr = objCustasProprietarioRetencaoInfo.EmpresaCrp_cpr			
				custasProprietarioRetencaoInfoPK.ObraCrp_cpr = objCustasProprietarioRetencaoInfo.ObraCrp_cpr			
				custasProprietarioRetencaoInfoPK.NumVendCrp_cpr = objCustasProprietarioRetencaoInfo.NumVendCrp_cpr			
				custasProprietarioRetencaoInfoPK.NumParcCrp_cpr = objCustasProprietarioRetencaoInfo.NumParcCrp_cpr			
                MyBase.FindByPrimaryKey(custasProprietarioRetencaoInfoPK)

                ' The view delete and AcceptChanges run only when a matching row was found;
                ' otherwise the loaded rows are left as they were.
                If Not MyBase.DefaultView.EOF Then

                    MyBase.DefaultView.Delete()
                    Me.AcceptChanges() 
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
        
           Throw
        
        End Try
        
    End Sub
	
    ''' <summary>
    ''' Reads the nine typed properties of the current row into a new Info, so the result reflects
    ''' wherever the cursor stands, for example after Item or FindByPrimaryKey.
    ''' </summary>
    Public Function GetInfoData() As CustasProprietarioRetencaoInfo
    
        Dim objCustasProprietarioRetencaoInfo As New CustasProprietarioRetencaoInfo()

        ' This is true unless EOF or BOF holds, that is, unless there is no current row. With no
        ' current row an Info with default field values is returned.
        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
            
			objCustasProprietarioRetencaoInfo.EmpresaCpd_cpr = EmpresaCpd_cpr
			objCustasProprietarioRetencaoInfo.ProdCpd_cpr = ProdCpd_cpr
			objCustasProprietarioRetencaoInfo.NumPerCpd_cpr = NumPerCpd_cpr
			objCustasProprietarioRetencaoInfo.CodPesCpd_cpr = CodPesCpd_cpr
			objCustasProprietarioRetencaoInfo.NumCpd_cpr = NumCpd_cpr
			objCustasProprietarioRetencaoInfo.EmpresaCrp_cpr = EmpresaCrp_cpr
			objCustasProprietarioRetencaoInfo.ObraCrp_cpr = ObraCrp_cpr
			objCustasProprietarioRetencaoInfo.NumVendCrp_cpr = NumVendCrp_cpr
			objCustasProprietarioRetencaoInfo.NumParcCrp_cpr = NumParcCrp_cpr
        
        End If
    
        Return objCustasProprietarioRetencaoInfo
        
    End Function
#End Region
	
End Class
