' Maps rows of the AprovacaoContratoHist table onto a data-access entity built on SqlClientEntity.
' The constructor fixes the table name in QuerySource, the typed and string properties read and
' write the current row's columns, and LoadAll or LoadByPrimaryKey fill the entity by running SQL
' through LoadFromSql. The nested Parameters and ColumnNames types give each column a typed
' parameter and a name, and these feed the where, aggregate and join builders, which register
' their conditions on the entity's shared Query object. The insert, update and delete command
' builders and the key methods let the base class persist changes, with NumAp_ApContHist as both
' the primary key and the identity column. The Info-based methods validate an
' AprovacaoContratoHistInfo object and then copy it into the current row or pass it to the base
' Insert, Alter and Delete, while GetInfoData copies the current row back out.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL

''' <summary>
''' The class is MustInherit, so its members are reached through a derived class. That derived class
''' can override the Overridable loaders and column properties declared here.
''' </summary>
Public MustInherit Class _AprovacaoContratoHist
  Inherits SqlClientEntity

  ''' <summary>
  ''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot together with
  ''' the column name to GetField, so the typed and s_ properties of one entity share this single
  ''' instance.
  ''' </summary>
  Private fields As MyFields = New MyFields

  Public Sub New() 
    ' The table name set here is read by LoadAll, LoadByPrimaryKey, the insert, update and delete
    ' command builders, and the where builder when it registers conditions. It must therefore be
    ' in place before any of them runs.
    Me.QuerySource = "AprovacaoContratoHist"
  End Sub

''' <summary>
''' Only forwards to the base AddNew. The Info overload further down calls MyBase.AddNew directly,
''' so any override placed here is not reached from that path.
''' </summary>
Public Overrides Sub AddNew()
    MyBase.AddNew()
  End Sub


  ''' <summary>
  ''' Selects every row and column of the table. paramList stays Nothing because the statement has
  ''' no placeholders to bind, and the Boolean returned is whatever LoadFromSql reports.
  ''' </summary>
  Public Function LoadAll() As Boolean

    Dim paramList As ListDictionary = Nothing
    Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
  
  End Function

  ''' <summary>
  ''' Loads the row whose NumAp_ApContHist equals the argument. The final text is the parameter
  ''' declarations produced from paramList, then the SELECT, then the key condition returned by
  ''' GetWherePrimaryKey.
  ''' </summary>
  Public Overridable Function LoadByPrimaryKey(
  ByVal NumAp_ApContHist As Integer) As Boolean

    Dim paramList As ListDictionary = New ListDictionary
    Dim whereSQL As String = ""
    ' The key value is bound through the shared NumAp_ApContHist parameter definition, so the name
    ' and Int type match the column used by the key condition.
    paramList.Add(_AprovacaoContratoHist.Parameters.NumAp_ApContHist, NumAp_ApContHist)

    Dim sqlText As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

    ' whereSQL is still empty at this point, so this line ends with the WHERE keyword. The key
    ' condition is assigned on the next line and only appended when LoadFromSql is called.
    sqlText += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSQL
    whereSQL = MyBase.GetWherePrimaryKey

    Return MyBase.LoadFromSql(sqlText & whereSQL, paramList, UAUADODB.CommandTypeEnum.adCmdText)

  End Function

  ''' <summary>
  ''' A private container of Field slots, one per column, touched only by the typed properties of
  ''' the owning entity through GetField.
  ''' </summary>
  Private Class MyFields

 	Public Property Empresa_ApContHist() As UAUADODB.Field
  
 	Public Property CodCont_ApContHist() As UAUADODB.Field
  
 	Public Property Num_ApContHist() As UAUADODB.Field
  
 	Public Property UsrAprov_ApContHist() As UAUADODB.Field
  
 	Public Property DataAprov_ApContHist() As UAUADODB.Field
  
 	Public Property CodCargo_ApContHist() As UAUADODB.Field
  
 	Public Property CodDep_ApContHist() As UAUADODB.Field
  
 	Public Property NumJusAprov_ApContHist() As UAUADODB.Field
  
 	Public Property NumAp_ApContHist() As UAUADODB.Field
  

  End Class


''' <summary>
''' Each property calls CriaADODBAParameter on every access instead of keeping an instance. Every
''' name is '@' followed by the exact column name; GetInsertCommand and AddJoinCondition strip the
''' '@' to recover the column name, so names must keep that form.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
  Public Class Parameters

  Public Shared ReadOnly Property Empresa_ApContHist() As UAUADODB.Parameter
    Get
		' Empresa_ApContHist is SmallInt, which is why its typed property below uses Short. The
		' size argument is 0 for the fixed-width types SmallInt, Int and DateTime.
		return UAUADODBUtil.CriaADODBAParameter("@Empresa_ApContHist", SqlDbType.SmallInt, 0)
    End Get
  End Property

  Public Shared ReadOnly Property CodCont_ApContHist() As UAUADODB.Parameter
    Get
		return UAUADODBUtil.CriaADODBAParameter("@CodCont_ApContHist", SqlDbType.Int, 0)
    End Get
  End Property

  Public Shared ReadOnly Property Num_ApContHist() As UAUADODB.Parameter
    Get
		return UAUADODBUtil.CriaADODBAParameter("@Num_ApContHist", SqlDbType.Int, 0)
    End Get
  End Property

  Public Shared ReadOnly Property UsrAprov_ApContHist() As UAUADODB.Parameter
    Get
		' The user column is VarChar with a declared length of 8. It is the only column of that
		' length.
		return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_ApContHist", SqlDbType.VarChar, 8)
    End Get
  End Property

  Public Shared ReadOnly Property DataAprov_ApContHist() As UAUADODB.Parameter
    Get
		return UAUADODBUtil.CriaADODBAParameter("@DataAprov_ApContHist", SqlDbType.DateTime, 0)
    End Get
  End Property

  Public Shared ReadOnly Property CodCargo_ApContHist() As UAUADODB.Parameter
    Get
		' CodCargo_ApContHist and CodDep_ApContHist are both VarChar with a declared length of 5.
		return UAUADODBUtil.CriaADODBAParameter("@CodCargo_ApContHist", SqlDbType.VarChar, 5)
    End Get
  End Property

  Public Shared ReadOnly Property CodDep_ApContHist() As UAUADODB.Parameter
    Get
		return UAUADODBUtil.CriaADODBAParameter("@CodDep_ApContHist", SqlDbType.VarChar, 5)
    End Get
  End Property

  Public Shared ReadOnly Property NumJusAprov_ApContHist() As UAUADODB.Parameter
    Get
		return UAUADODBUtil.CriaADODBAParameter("@NumJusAprov_ApContHist", SqlDbType.Int, 0)
    End Get
  End Property

  Public Shared ReadOnly Property NumAp_ApContHist() As UAUADODB.Parameter
    Get
		' The identity column's parameter. CreateParameters appends it last, and GetInsertCommand
		' turns it into an output parameter to receive the generated value.
		return UAUADODBUtil.CriaADODBAParameter("@NumAp_ApContHist", SqlDbType.Int, 0)
    End Get
  End Property

  End Class


''' <summary>
''' These compile-time constants are used by the typed properties, by the nullable checks in AddNew
''' and GetInfoData, and by the where, aggregate and join builders. Each value must match the
''' database column name exactly, and for join conditions it is also the dictionary key.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
  Public Class ColumnNames
	
   Public Const Empresa_ApContHist As String = "Empresa_ApContHist"
   Public Const CodCont_ApContHist As String = "CodCont_ApContHist"
   Public Const Num_ApContHist As String = "Num_ApContHist"
   Public Const UsrAprov_ApContHist As String = "UsrAprov_ApContHist"
   Public Const DataAprov_ApContHist As String = "DataAprov_ApContHist"
   Public Const CodCargo_ApContHist As String = "CodCargo_ApContHist"
   Public Const CodDep_ApContHist As String = "CodDep_ApContHist"
   Public Const NumJusAprov_ApContHist As String = "NumJusAprov_ApContHist"
   Public Const NumAp_ApContHist As String = "NumAp_ApContHist"

  End Class


''' <summary>
''' Carries the same names as ColumnNames, but as instance read-only properties on a ComClass. COM
''' clients see instance members, not shared constants.
''' </summary>
<ComClass()>
  Public Class AprovacaoContratoHistColumnNames


Public ReadOnly Property Empresa_ApContHist() As String
    
	Get
		Return "Empresa_ApContHist"
	End Get
    
End Property

Public ReadOnly Property CodCont_ApContHist() As String
    
	Get
		Return "CodCont_ApContHist"
	End Get
    
End Property

Public ReadOnly Property Num_ApContHist() As String
    
	Get
		Return "Num_ApContHist"
	End Get
    
End Property

Public ReadOnly Property UsrAprov_ApContHist() As String
    
	Get
		Return "UsrAprov_ApContHist"
	End Get
    
End Property

Public ReadOnly Property DataAprov_ApContHist() As String
    
	Get
		Return "DataAprov_ApContHist"
	End Get
    
End Property

Public ReadOnly Property CodCargo_ApContHist() As String
    
	Get
		Return "CodCargo_ApContHist"
	End Get
    
End Property

Public ReadOnly Property CodDep_ApContHist() As String
    
	Get
		Return "CodDep_ApContHist"
	End Get
    
End Property

Public ReadOnly Property NumJusAprov_ApContHist() As String
    
	Get
		Return "NumJusAprov_ApContHist"
	End Get
    
End Property

Public ReadOnly Property NumAp_ApContHist() As String
    
	Get
		Return "NumAp_ApContHist"
	End Get
    
End Property

  End Class


  ''' <summary>
  ''' Created on the first call to ColumnNamesCOM and then reused, so each call on one entity
  ''' returns the same instance.
  ''' </summary>
  Private bt As AprovacaoContratoHistColumnNames
  Public Function ColumnNamesCOM() As AprovacaoContratoHistColumnNames
    
If bt Is Nothing Then bt = New AprovacaoContratoHistColumnNames
Return bt
  
  End Function


  ''' <summary>
  ''' Typed accessors for the current row. Each one resolves the column's Field through GetField and
  ''' converts with the matching base Get or Set helper; Short is used here to match the SmallInt
  ''' parameter.
  ''' </summary>
  Public Overridable Property Empresa_ApContHist() As Short
    Get

		  Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ApContHist, ColumnNames.Empresa_ApContHist))
	
    End Get
    Set(ByVal Value As Short)

  	  MyBase.SetShort(MyBase.GetField(fields.Empresa_ApContHist, ColumnNames.Empresa_ApContHist), Value)
		
    End Set
  End Property

  ''' <summary>
  ''' Int columns go through GetInteger and SetInteger. The same pattern repeats for Num_ApContHist,
  ''' NumJusAprov_ApContHist and NumAp_ApContHist below.
  ''' </summary>
  Public Overridable Property CodCont_ApContHist() As Integer
    Get

		  Return MyBase.GetInteger(MyBase.GetField(fields.CodCont_ApContHist, ColumnNames.CodCont_ApContHist))
	
    End Get
    Set(ByVal Value As Integer)

  	  MyBase.SetInteger(MyBase.GetField(fields.CodCont_ApContHist, ColumnNames.CodCont_ApContHist), Value)
		
    End Set
  End Property

  Public Overridable Property Num_ApContHist() As Integer
    Get

		  Return MyBase.GetInteger(MyBase.GetField(fields.Num_ApContHist, ColumnNames.Num_ApContHist))
	
    End Get
    Set(ByVal Value As Integer)

  	  MyBase.SetInteger(MyBase.GetField(fields.Num_ApContHist, ColumnNames.Num_ApContHist), Value)
		
    End Set
  End Property

  ''' <summary>
  ''' VarChar columns go through GetString and SetString, here and for CodCargo_ApContHist and
  ''' CodDep_ApContHist.
  ''' </summary>
  Public Overridable Property UsrAprov_ApContHist() As String
    Get

		  Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_ApContHist, ColumnNames.UsrAprov_ApContHist))
	
    End Get
    Set(ByVal Value As String)

  	  MyBase.SetString(MyBase.GetField(fields.UsrAprov_ApContHist, ColumnNames.UsrAprov_ApContHist), Value)
		
    End Set
  End Property

  ''' <summary>
  ''' The approval date goes through GetDateTime and SetDateTime, matching the DateTime parameter
  ''' type.
  ''' </summary>
  Public Overridable Property DataAprov_ApContHist() As DateTime
    Get

		  Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_ApContHist, ColumnNames.DataAprov_ApContHist))
	
    End Get
    Set(ByVal Value As DateTime)

  	  MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_ApContHist, ColumnNames.DataAprov_ApContHist), Value)
		
    End Set
  End Property

  Public Overridable Property CodCargo_ApContHist() As String
    Get

		  Return MyBase.GetString(MyBase.GetField(fields.CodCargo_ApContHist, ColumnNames.CodCargo_ApContHist))
	
    End Get
    Set(ByVal Value As String)

  	  MyBase.SetString(MyBase.GetField(fields.CodCargo_ApContHist, ColumnNames.CodCargo_ApContHist), Value)
		
    End Set
  End Property

  Public Overridable Property CodDep_ApContHist() As String
    Get

		  Return MyBase.GetString(MyBase.GetField(fields.CodDep_ApContHist, ColumnNames.CodDep_ApContHist))
	
    End Get
    Set(ByVal Value As String)

  	  MyBase.SetString(MyBase.GetField(fields.CodDep_ApContHist, ColumnNames.CodDep_ApContHist), Value)
		
    End Set
  End Property

  Public Overridable Property NumJusAprov_ApContHist() As Integer
    Get

		  Return MyBase.GetInteger(MyBase.GetField(fields.NumJusAprov_ApContHist, ColumnNames.NumJusAprov_ApContHist))
	
    End Get
    Set(ByVal Value As Integer)

  	  MyBase.SetInteger(MyBase.GetField(fields.NumJusAprov_ApContHist, ColumnNames.NumJusAprov_ApContHist), Value)
		
    End Set
  End Property

  ''' <summary>
  ''' The primary key and identity column. On insert its value comes from the database, because
  ''' GetInsertCommand marks this column's parameter as output and selects SCOPE_IDENTITY() into it.
  ''' </summary>
  Public Overridable Property NumAp_ApContHist() As Integer
    Get

		  Return MyBase.GetInteger(MyBase.GetField(fields.NumAp_ApContHist, ColumnNames.NumAp_ApContHist))
	
    End Get
    Set(ByVal Value As Integer)

  	  MyBase.SetInteger(MyBase.GetField(fields.NumAp_ApContHist, ColumnNames.NumAp_ApContHist), Value)
		
    End Set
  End Property


  ''' <summary>
  ''' String views of the columns, in which the empty string stands for database null in both
  ''' directions. Reading a null column yields String.Empty. Assigning String.Empty sets the column
  ''' null, and any other text goes to SetShortAsString, whose result is stored through the typed
  ''' property. For example, assigning "7" passes "7" to SetShortAsString and assigns the result to
  ''' Empresa_ApContHist.
  ''' </summary>
  Public Overridable Property s_Empresa_ApContHist() As String
    Get
		If Me.IsColumnNull(ColumnNames.Empresa_ApContHist) Then
          Return String.Empty
        End If
		Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ApContHist, ColumnNames.Empresa_ApContHist))
    End Get
    Set(ByVal Value As String)
      ' VB's = on strings treats Nothing as equal to String.Empty, so assigning Nothing also makes
      ' the column null instead of failing.
      If String.Empty = value Then
          Me.SetColumnNull(ColumnNames.Empresa_ApContHist)
        Else
          Me.Empresa_ApContHist = MyBase.SetShortAsString(value)
        End If
    End Set
  End Property

  ''' <summary>
  ''' The Int string views read with GetIntegerAsString and write through SetIntegerAsString. For
  ''' example, "" makes CodCont_ApContHist null, while "42" is converted and assigned to the typed
  ''' property.
  ''' </summary>
  Public Overridable Property s_CodCont_ApContHist() As String
    Get
		If Me.IsColumnNull(ColumnNames.CodCont_ApContHist) Then
          Return String.Empty
        End If
		Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodCont_ApContHist, ColumnNames.CodCont_ApContHist))
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
          Me.SetColumnNull(ColumnNames.CodCont_ApContHist)
        Else
          Me.CodCont_ApContHist = MyBase.SetIntegerAsString(value)
        End If
    End Set
  End Property

  Public Overridable Property s_Num_ApContHist() As String
    Get
		If Me.IsColumnNull(ColumnNames.Num_ApContHist) Then
          Return String.Empty
        End If
		Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ApContHist, ColumnNames.Num_ApContHist))
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
          Me.SetColumnNull(ColumnNames.Num_ApContHist)
        Else
          Me.Num_ApContHist = MyBase.SetIntegerAsString(value)
        End If
    End Set
  End Property

  ''' <summary>
  ''' For string columns the s_ view differs from the typed property only in the null mapping.
  ''' Assigning an empty string here stores null, not an empty value.
  ''' </summary>
  Public Overridable Property s_UsrAprov_ApContHist() As String
    Get
		If Me.IsColumnNull(ColumnNames.UsrAprov_ApContHist) Then
          Return String.Empty
        End If
		Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_ApContHist, ColumnNames.UsrAprov_ApContHist))
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
          Me.SetColumnNull(ColumnNames.UsrAprov_ApContHist)
        Else
          Me.UsrAprov_ApContHist = MyBase.SetStringAsString(value)
        End If
    End Set
  End Property

  ''' <summary>
  ''' Date text is read through GetDateTimeAsString and converted back through SetDateTimeAsString,
  ''' so the accepted and produced formats are whatever those base helpers use.
  ''' </summary>
  Public Overridable Property s_DataAprov_ApContHist() As String
    Get
		If Me.IsColumnNull(ColumnNames.DataAprov_ApContHist) Then
          Return String.Empty
        End If
		Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_ApContHist, ColumnNames.DataAprov_ApContHist))
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
          Me.SetColumnNull(ColumnNames.DataAprov_ApContHist)
        Else
          Me.DataAprov_ApContHist = MyBase.SetDateTimeAsString(value)
        End If
    End Set
  End Property

  Public Overridable Property s_CodCargo_ApContHist() As String
    Get
		If Me.IsColumnNull(ColumnNames.CodCargo_ApContHist) Then
          Return String.Empty
        End If
		Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_ApContHist, ColumnNames.CodCargo_ApContHist))
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
          Me.SetColumnNull(ColumnNames.CodCargo_ApContHist)
        Else
          Me.CodCargo_ApContHist = MyBase.SetStringAsString(value)
        End If
    End Set
  End Property

  Public Overridable Property s_CodDep_ApContHist() As String
    Get
		If Me.IsColumnNull(ColumnNames.CodDep_ApContHist) Then
          Return String.Empty
        End If
		Return MyBase.GetStringAsString(MyBase.GetField(fields.CodDep_ApContHist, ColumnNames.CodDep_ApContHist))
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
          Me.SetColumnNull(ColumnNames.CodDep_ApContHist)
        Else
          Me.CodDep_ApContHist = MyBase.SetStringAsString(value)
        End If
    End Set
  End Property

  Public Overridable Property s_NumJusAprov_ApContHist() As String
    Get
		If Me.IsColumnNull(ColumnNames.NumJusAprov_ApContHist) Then
          Return String.Empty
        End If
		Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumJusAprov_ApContHist, ColumnNames.NumJusAprov_ApContHist))
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
          Me.SetColumnNull(ColumnNames.NumJusAprov_ApContHist)
        Else
          Me.NumJusAprov_ApContHist = MyBase.SetIntegerAsString(value)
        End If
    End Set
  End Property

  ''' <summary>
  ''' The identity column also has a string view, and assigning "" to it marks the key column null
  ''' in the current row.
  ''' </summary>
  Public Overridable Property s_NumAp_ApContHist() As String
    Get
		If Me.IsColumnNull(ColumnNames.NumAp_ApContHist) Then
          Return String.Empty
        End If
		Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAp_ApContHist, ColumnNames.NumAp_ApContHist))
    End Get
    Set(ByVal Value As String)
      If String.Empty = value Then
          Me.SetColumnNull(ColumnNames.NumAp_ApContHist)
        Else
          Me.NumAp_ApContHist = MyBase.SetIntegerAsString(value)
        End If
    End Set
  End Property


  ''' <summary>
  ''' Builds equality filters for a dynamic query on this table. The TearOff properties create and
  ''' register a new WhereParameter on every access. The same-named properties on WhereClause cache
  ''' the first one, so repeated access through them configures one condition per column instead of
  ''' stacking duplicates.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class WhereClause

    ''' <summary>
    ''' The entity supplies both the Query that collects the parameters and the QuerySource table
    ''' name each parameter is registered under.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
      Me._entity = entity
    End Sub
    
    ''' <summary>
    ''' The tear-off is created on first use and kept for the life of this WhereClause. It holds a
    ''' reference back to this clause so it can reach the entity.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffWhereParameter
      Get
        If _tearOff Is Nothing Then
              _tearOff = new TearOffWhereParameter(Me)
End If

        Return _tearOff
      End Get
    End Property

<System.Runtime.InteropServices.ComVisible(False)>
	Public Class TearOffWhereParameter

  	  Public Sub New(ByVal clause As WhereClause)
    	Me._clause = clause
  	  End Sub

    	''' <summary>
    	''' Each access creates a WhereParameter with Operand.Equal and adds it to the entity's
    	''' Query under the table name. A second access adds a second condition on the same column
    	''' rather than returning the first.
    	''' </summary>
    	Public ReadOnly Property Empresa_ApContHist() As WhereParameter
      	  Get
        		Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ApContHist, Parameters.Empresa_ApContHist, WhereParameter.Operand.Equal)
        		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property CodCont_ApContHist() As WhereParameter
      	  Get
        		Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCont_ApContHist, Parameters.CodCont_ApContHist, WhereParameter.Operand.Equal)
        		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property Num_ApContHist() As WhereParameter
      	  Get
        		Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ApContHist, Parameters.Num_ApContHist, WhereParameter.Operand.Equal)
        		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property UsrAprov_ApContHist() As WhereParameter
      	  Get
        		Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_ApContHist, Parameters.UsrAprov_ApContHist, WhereParameter.Operand.Equal)
        		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property DataAprov_ApContHist() As WhereParameter
      	  Get
        		Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_ApContHist, Parameters.DataAprov_ApContHist, WhereParameter.Operand.Equal)
        		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property CodCargo_ApContHist() As WhereParameter
      	  Get
        		Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_ApContHist, Parameters.CodCargo_ApContHist, WhereParameter.Operand.Equal)
        		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property CodDep_ApContHist() As WhereParameter
      	  Get
        		Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDep_ApContHist, Parameters.CodDep_ApContHist, WhereParameter.Operand.Equal)
        		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property NumJusAprov_ApContHist() As WhereParameter
      	  Get
        		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumJusAprov_ApContHist, Parameters.NumJusAprov_ApContHist, WhereParameter.Operand.Equal)
        		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property NumAp_ApContHist() As WhereParameter
      	  Get
        		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAp_ApContHist, Parameters.NumAp_ApContHist, WhereParameter.Operand.Equal)
        		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
        		Return where
      	  End Get
    	End Property

    
    	Private _clause as WhereClause
  	End Class

    ''' <summary>
    ''' Returns the cached condition. The tear-off registers a new one only on the first access
    ''' after construction or after WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Empresa_ApContHist() As WhereParameter 
      Get
        If _Empresa_ApContHist_W Is Nothing Then
            _Empresa_ApContHist_W = TearOff.Empresa_ApContHist
          End If
        Return _Empresa_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property CodCont_ApContHist() As WhereParameter 
      Get
        If _CodCont_ApContHist_W Is Nothing Then
            _CodCont_ApContHist_W = TearOff.CodCont_ApContHist
          End If
        Return _CodCont_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property Num_ApContHist() As WhereParameter 
      Get
        If _Num_ApContHist_W Is Nothing Then
            _Num_ApContHist_W = TearOff.Num_ApContHist
          End If
        Return _Num_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property UsrAprov_ApContHist() As WhereParameter 
      Get
        If _UsrAprov_ApContHist_W Is Nothing Then
            _UsrAprov_ApContHist_W = TearOff.UsrAprov_ApContHist
          End If
        Return _UsrAprov_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property DataAprov_ApContHist() As WhereParameter 
      Get
        If _DataAprov_ApContHist_W Is Nothing Then
            _DataAprov_ApContHist_W = TearOff.DataAprov_ApContHist
          End If
        Return _DataAprov_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property CodCargo_ApContHist() As WhereParameter 
      Get
        If _CodCargo_ApContHist_W Is Nothing Then
            _CodCargo_ApContHist_W = TearOff.CodCargo_ApContHist
          End If
        Return _CodCargo_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property CodDep_ApContHist() As WhereParameter 
      Get
        If _CodDep_ApContHist_W Is Nothing Then
            _CodDep_ApContHist_W = TearOff.CodDep_ApContHist
          End If
        Return _CodDep_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property NumJusAprov_ApContHist() As WhereParameter 
      Get
        If _NumJusAprov_ApContHist_W Is Nothing Then
            _NumJusAprov_ApContHist_W = TearOff.NumJusAprov_ApContHist
          End If
        Return _NumJusAprov_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property NumAp_ApContHist() As WhereParameter 
      Get
        If _NumAp_ApContHist_W Is Nothing Then
            _NumAp_ApContHist_W = TearOff.NumAp_ApContHist
          End If
        Return _NumAp_ApContHist_W
      End Get
    End Property

  Private _Empresa_ApContHist_W As WhereParameter = Nothing
  Private _CodCont_ApContHist_W As WhereParameter = Nothing
  Private _Num_ApContHist_W As WhereParameter = Nothing
  Private _UsrAprov_ApContHist_W As WhereParameter = Nothing
  Private _DataAprov_ApContHist_W As WhereParameter = Nothing
  Private _CodCargo_ApContHist_W As WhereParameter = Nothing
  Private _CodDep_ApContHist_W As WhereParameter = Nothing
  Private _NumJusAprov_ApContHist_W As WhereParameter = Nothing
  Private _NumAp_ApContHist_W As WhereParameter = Nothing

    ''' <summary>
    ''' The caches and the Query are cleared together. Flushing alone would leave cached parameters
    ''' that are no longer in the query, so later settings on them would have no effect. Clearing
    ''' only the caches would leave the old conditions in the query, and the next access would add
    ''' duplicates beside them.
    ''' </summary>
    Public Sub WhereClauseReset()

      _Empresa_ApContHist_W = Nothing
    
      _CodCont_ApContHist_W = Nothing
    
      _Num_ApContHist_W = Nothing
    
      _UsrAprov_ApContHist_W = Nothing
    
      _DataAprov_ApContHist_W = Nothing
    
      _CodCargo_ApContHist_W = Nothing
    
      _CodDep_ApContHist_W = Nothing
    
      _NumJusAprov_ApContHist_W = Nothing
    
      _NumAp_ApContHist_W = Nothing
    
      Me._entity.Query.FlushWhereParameters()

    End Sub
	
  Private _entity as BusinessEntity
  Private _tearOff As TearOffWhereParameter
	
  End Class


  ''' <summary>
  ''' Uses the same two-level scheme as WhereClause. The parameters are AggregateParameter objects
  ''' added with AddAggregateParameter, which takes no table name.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class AggregateClause

    ''' <summary>
    ''' The entity's Query receives every aggregate parameter built through this clause.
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

    <System.Runtime.InteropServices.ComVisible(False)>
	Public Class TearOffAggregateParameter

  	  Public Sub New(ByVal clause As AggregateClause)
    	Me._clause = clause
  	  End Sub

    	''' <summary>
    	''' Adds a new aggregate parameter to the query on every access. The AggregateClause
    	''' properties below cache the first one so it is added only once.
    	''' </summary>
    	Public ReadOnly Property Empresa_ApContHist() As AggregateParameter
      	  Get
        		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ApContHist, Parameters.Empresa_ApContHist)
        		Me._clause._entity.Query.AddAggregateParameter(where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property CodCont_ApContHist() As AggregateParameter
      	  Get
        		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCont_ApContHist, Parameters.CodCont_ApContHist)
        		Me._clause._entity.Query.AddAggregateParameter(where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property Num_ApContHist() As AggregateParameter
      	  Get
        		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ApContHist, Parameters.Num_ApContHist)
        		Me._clause._entity.Query.AddAggregateParameter(where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property UsrAprov_ApContHist() As AggregateParameter
      	  Get
        		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_ApContHist, Parameters.UsrAprov_ApContHist)
        		Me._clause._entity.Query.AddAggregateParameter(where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property DataAprov_ApContHist() As AggregateParameter
      	  Get
        		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_ApContHist, Parameters.DataAprov_ApContHist)
        		Me._clause._entity.Query.AddAggregateParameter(where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property CodCargo_ApContHist() As AggregateParameter
      	  Get
        		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_ApContHist, Parameters.CodCargo_ApContHist)
        		Me._clause._entity.Query.AddAggregateParameter(where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property CodDep_ApContHist() As AggregateParameter
      	  Get
        		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDep_ApContHist, Parameters.CodDep_ApContHist)
        		Me._clause._entity.Query.AddAggregateParameter(where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property NumJusAprov_ApContHist() As AggregateParameter
      	  Get
        		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJusAprov_ApContHist, Parameters.NumJusAprov_ApContHist)
        		Me._clause._entity.Query.AddAggregateParameter(where)
        		Return where
      	  End Get
    	End Property

    	Public ReadOnly Property NumAp_ApContHist() As AggregateParameter
      	  Get
        		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAp_ApContHist, Parameters.NumAp_ApContHist)
        		Me._clause._entity.Query.AddAggregateParameter(where)
        		Return where
      	  End Get
    	End Property

    
    	Private _clause as AggregateClause
  	End Class

    ''' <summary>
    ''' The first access registers the parameter through TearOff, and later accesses return the same
    ''' object until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Empresa_ApContHist() As AggregateParameter 
      Get
        If _Empresa_ApContHist_W Is Nothing Then
            _Empresa_ApContHist_W = TearOff.Empresa_ApContHist
          End If
        Return _Empresa_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property CodCont_ApContHist() As AggregateParameter 
      Get
        If _CodCont_ApContHist_W Is Nothing Then
            _CodCont_ApContHist_W = TearOff.CodCont_ApContHist
          End If
        Return _CodCont_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property Num_ApContHist() As AggregateParameter 
      Get
        If _Num_ApContHist_W Is Nothing Then
            _Num_ApContHist_W = TearOff.Num_ApContHist
          End If
        Return _Num_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property UsrAprov_ApContHist() As AggregateParameter 
      Get
        If _UsrAprov_ApContHist_W Is Nothing Then
            _UsrAprov_ApContHist_W = TearOff.UsrAprov_ApContHist
          End If
        Return _UsrAprov_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property DataAprov_ApContHist() As AggregateParameter 
      Get
        If _DataAprov_ApContHist_W Is Nothing Then
            _DataAprov_ApContHist_W = TearOff.DataAprov_ApContHist
          End If
        Return _DataAprov_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property CodCargo_ApContHist() As AggregateParameter 
      Get
        If _CodCargo_ApContHist_W Is Nothing Then
            _CodCargo_ApContHist_W = TearOff.CodCargo_ApContHist
          End If
        Return _CodCargo_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property CodDep_ApContHist() As AggregateParameter 
      Get
        If _CodDep_ApContHist_W Is Nothing Then
            _CodDep_ApContHist_W = TearOff.CodDep_ApContHist
          End If
        Return _CodDep_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property NumJusAprov_ApContHist() As AggregateParameter 
      Get
        If _NumJusAprov_ApContHist_W Is Nothing Then
            _NumJusAprov_ApContHist_W = TearOff.NumJusAprov_ApContHist
          End If
        Return _NumJusAprov_ApContHist_W
      End Get
    End Property

    Public ReadOnly Property NumAp_ApContHist() As AggregateParameter 
      Get
        If _NumAp_ApContHist_W Is Nothing Then
            _NumAp_ApContHist_W = TearOff.NumAp_ApContHist
          End If
        Return _NumAp_ApContHist_W
      End Get
    End Property


  Private _Empresa_ApContHist_W As AggregateParameter = Nothing
  Private _CodCont_ApContHist_W As AggregateParameter = Nothing
  Private _Num_ApContHist_W As AggregateParameter = Nothing
  Private _UsrAprov_ApContHist_W As AggregateParameter = Nothing
  Private _DataAprov_ApContHist_W As AggregateParameter = Nothing
  Private _CodCargo_ApContHist_W As AggregateParameter = Nothing
  Private _CodDep_ApContHist_W As AggregateParameter = Nothing
  Private _NumJusAprov_ApContHist_W As AggregateParameter = Nothing
  Private _NumAp_ApContHist_W As AggregateParameter = Nothing

    ''' <summary>
    ''' Drops the cached parameters and flushes the query's aggregate list in one step, for the same
    ''' reason WhereClauseReset clears both sides.
    ''' </summary>
    Public Sub AggregateClauseReset()

      _Empresa_ApContHist_W = Nothing
    
      _CodCont_ApContHist_W = Nothing
    
      _Num_ApContHist_W = Nothing
    
      _UsrAprov_ApContHist_W = Nothing
    
      _DataAprov_ApContHist_W = Nothing
    
      _CodCargo_ApContHist_W = Nothing
    
      _CodDep_ApContHist_W = Nothing
    
      _NumJusAprov_ApContHist_W = Nothing
    
      _NumAp_ApContHist_W = Nothing
    
      Me._entity.Query.FlushAggregateParameters()

    End Sub
	
  Private _entity as BusinessEntity
  Private _tearOff As TearOffAggregateParameter
	
  End Class

  
  ''' <summary>
  ''' Wraps one JoinParameter taken from the Joins list and adds conditions on this table's columns
  ''' to it. Unlike the where and aggregate tear-offs, the join tear-off first looks for an existing
  ''' condition by column name in JoinConditions. Repeated access therefore returns the same
  ''' JoinCondition even through a fresh JoinClause wrapper.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class JoinClause

    Public Sub New(byVal JParameter as JoinParameter)
      Me._joinparameter = JParameter
    End Sub
  		
        ''' <summary>
        ''' Created lazily. It is built from the JoinParameter itself, not from this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
              Get
                  if _tearOff is Nothing Then
                      _tearOff = new TearOffJoinParameter(Me._joinparameter)
              End If

                  Return _tearOff
              End Get
    End Property

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TearOffJoinParameter

              ''' <summary>
              ''' Holds the JoinParameter directly, so its lookups and additions go straight to that
              ''' parameter's JoinConditions dictionary.
              ''' </summary>
              Public Sub New(ByVal clause as Talledex.UAU.DAL.JoinParameter)
          Me._clause = clause
              End Sub
        	
          ''' <summary>
          ''' Returns the condition already stored under this bare column name, or creates one with
          ''' Operand.Equal tied to the AprovacaoContratoHist table and adds it to the join. The
          ''' same lookup-or-add rule applies to each column below.
          ''' </summary>
          Public ReadOnly Property Empresa_ApContHist() As JoinCondition
              Get
                  Dim where As JoinCondition = Nothing
                  If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ApContHist)
                      where = _clause.JoinConditions(ColumnNames.Empresa_ApContHist)
                  Else
                      where = New JoinCondition(ColumnNames.Empresa_ApContHist, Parameters.Empresa_ApContHist, "", WhereParameter.Operand.Equal ,false, Nothing, "AprovacaoContratoHist")
                      _clause.AddJoinCondition(where)
                  End If 
                  Return where
              End Get
          End Property

          Public ReadOnly Property CodCont_ApContHist() As JoinCondition
              Get
                  Dim where As JoinCondition = Nothing
                  If _clause.JoinConditions.ContainsKey(ColumnNames.CodCont_ApContHist)
                      where = _clause.JoinConditions(ColumnNames.CodCont_ApContHist)
                  Else
                      where = New JoinCondition(ColumnNames.CodCont_ApContHist, Parameters.CodCont_ApContHist, "", WhereParameter.Operand.Equal ,false, Nothing, "AprovacaoContratoHist")
                      _clause.AddJoinCondition(where)
                  End If 
                  Return where
              End Get
          End Property

          Public ReadOnly Property Num_ApContHist() As JoinCondition
              Get
                  Dim where As JoinCondition = Nothing
                  If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ApContHist)
                      where = _clause.JoinConditions(ColumnNames.Num_ApContHist)
                  Else
                      where = New JoinCondition(ColumnNames.Num_ApContHist, Parameters.Num_ApContHist, "", WhereParameter.Operand.Equal ,false, Nothing, "AprovacaoContratoHist")
                      _clause.AddJoinCondition(where)
                  End If 
                  Return where
              End Get
          End Property

          Public ReadOnly Property UsrAprov_ApContHist() As JoinCondition
              Get
                  Dim where As JoinCondition = Nothing
                  If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_ApContHist)
                      where = _clause.JoinConditions(ColumnNames.UsrAprov_ApContHist)
                  Else
                      where = New JoinCondition(ColumnNames.UsrAprov_ApContHist, Parameters.UsrAprov_ApContHist, "", WhereParameter.Operand.Equal ,false, Nothing, "AprovacaoContratoHist")
                      _clause.AddJoinCondition(where)
                  End If 
                  Return where
              End Get
          End Property

          Public ReadOnly Property DataAprov_ApContHist() As JoinCondition
              Get
                  Dim where As JoinCondition = Nothing
                  If _clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_ApContHist)
                      where = _clause.JoinConditions(ColumnNames.DataAprov_ApContHist)
                  Else
                      where = New JoinCondition(ColumnNames.DataAprov_ApContHist, Parameters.DataAprov_ApContHist, "", WhereParameter.Operand.Equal ,false, Nothing, "AprovacaoContratoHist")
                      _clause.AddJoinCondition(where)
                  End If 
                  Return where
              End Get
          End Property

          Public ReadOnly Property CodCargo_ApContHist() As JoinCondition
              Get
                  Dim where As JoinCondition = Nothing
                  If _clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_ApContHist)
                      where = _clause.JoinConditions(ColumnNames.CodCargo_ApContHist)
                  Else
                      where = New JoinCondition(ColumnNames.CodCargo_ApContHist, Parameters.CodCargo_ApContHist, "", WhereParameter.Operand.Equal ,false, Nothing, "AprovacaoContratoHist")
                      _clause.AddJoinCondition(where)
                  End If 
                  Return where
              End Get
          End Property

          Public ReadOnly Property CodDep_ApContHist() As JoinCondition
              Get
                  Dim where As JoinCondition = Nothing
                  If _clause.JoinConditions.ContainsKey(ColumnNames.CodDep_ApContHist)
                      where = _clause.JoinConditions(ColumnNames.CodDep_ApContHist)
                  Else
                      where = New JoinCondition(ColumnNames.CodDep_ApContHist, Parameters.CodDep_ApContHist, "", WhereParameter.Operand.Equal ,false, Nothing, "AprovacaoContratoHist")
                      _clause.AddJoinCondition(where)
                  End If 
                  Return where
              End Get
          End Property

          Public ReadOnly Property NumJusAprov_ApContHist() As JoinCondition
              Get
                  Dim where As JoinCondition = Nothing
                  If _clause.JoinConditions.ContainsKey(ColumnNames.NumJusAprov_ApContHist)
                      where = _clause.JoinConditions(ColumnNames.NumJusAprov_ApContHist)
                  Else
                      where = New JoinCondition(ColumnNames.NumJusAprov_ApContHist, Parameters.NumJusAprov_ApContHist, "", WhereParameter.Operand.Equal ,false, Nothing, "AprovacaoContratoHist")
                      _clause.AddJoinCondition(where)
                  End If 
                  Return where
              End Get
          End Property

          Public ReadOnly Property NumAp_ApContHist() As JoinCondition
              Get
                  Dim where As JoinCondition = Nothing
                  If _clause.JoinConditions.ContainsKey(ColumnNames.NumAp_ApContHist)
                      where = _clause.JoinConditions(ColumnNames.NumAp_ApContHist)
                  Else
                      where = New JoinCondition(ColumnNames.NumAp_ApContHist, Parameters.NumAp_ApContHist, "", WhereParameter.Operand.Equal ,false, Nothing, "AprovacaoContratoHist")
                      _clause.AddJoinCondition(where)
                  End If 
                  Return where
              End Get
          End Property

          
            Private _clause as Talledex.UAU.DAL.JoinParameter
    	End Class
    
		  ''' <summary>
		  ''' Forwards to the JoinParameter so the named column of the joined table is included
		  ''' among the result columns.
		  ''' </summary>
		  Public Sub AddResultColumn(ByVal ColumnName As String)
              _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
      End Sub
		
      ''' <summary>
      ''' Removes every result column previously added from the joined table.
      ''' </summary>
      Public Sub ClearResultColumn()
              _joinparameter.ClearResultColumnFromJoinedTable()
      End Sub

      ''' <summary>
      ''' Empties the JoinParameter's dictionary and the cached _J fields together. Without the
      ''' second half, the cached properties would keep handing back conditions that are no longer
      ''' part of the join.
      ''' </summary>
      Protected Sub ClearJoinConditions()
        _joinparameter.JoinConditions.Clear()
        _Empresa_ApContHist_J = Nothing
        _CodCont_ApContHist_J = Nothing
        _Num_ApContHist_J = Nothing
        _UsrAprov_ApContHist_J = Nothing
        _DataAprov_ApContHist_J = Nothing
        _CodCargo_ApContHist_J = Nothing
        _CodDep_ApContHist_J = Nothing
        _NumJusAprov_ApContHist_J = Nothing
        _NumAp_ApContHist_J = Nothing
      End Sub
Public Function AddJoinCondition(ByVal FromJoinClause as _AprovacaoContratoHist.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ColumnName As String '[Cargos].[Nome]
            If FromJoinClause Is Nothing
                ColumnName = ColumnParameter.Name.Replace("@",  "") 'Nome  
            Else                  
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@",  "") & "]" ' [Cargos].[Nome]
            End If 

                Dim join As JoinCondition = Nothing
                If _joinparameter.JoinConditions.ContainsKey(ColumnName)
                    join = _joinparameter.JoinConditions(ColumnName)
                Else
                    ' Unlike the tear-off conditions, this condition receives Nothing for the
                    ' table argument.
                    join = new JoinCondition(ColumnName, ColumnParameter,"",Operand,false,Nothing,Nothing)
                    _joinparameter.AddJoinCondition(join)
                End If
 
                Return join
        End Function 

      Private _joinparameter As JoinParameter

    ''' <summary>
    ''' Cached per JoinClause instance. Because JoinsProxy builds a new wrapper on each lookup, the
    ''' cache itself starts empty each time, and the tear-off's dictionary lookup is what keeps one
    ''' condition per column.
    ''' </summary>
    Public ReadOnly Property Empresa_ApContHist() As JoinCondition
      Get
        If _Empresa_ApContHist_J Is Nothing Then
            _Empresa_ApContHist_J = TearOff.Empresa_ApContHist
          End If
        Return _Empresa_ApContHist_J
      End Get
    End Property

    Public ReadOnly Property CodCont_ApContHist() As JoinCondition
      Get
        If _CodCont_ApContHist_J Is Nothing Then
            _CodCont_ApContHist_J = TearOff.CodCont_ApContHist
          End If
        Return _CodCont_ApContHist_J
      End Get
    End Property

    Public ReadOnly Property Num_ApContHist() As JoinCondition
      Get
        If _Num_ApContHist_J Is Nothing Then
            _Num_ApContHist_J = TearOff.Num_ApContHist
          End If
        Return _Num_ApContHist_J
      End Get
    End Property

    Public ReadOnly Property UsrAprov_ApContHist() As JoinCondition
      Get
        If _UsrAprov_ApContHist_J Is Nothing Then
            _UsrAprov_ApContHist_J = TearOff.UsrAprov_ApContHist
          End If
        Return _UsrAprov_ApContHist_J
      End Get
    End Property

    Public ReadOnly Property DataAprov_ApContHist() As JoinCondition
      Get
        If _DataAprov_ApContHist_J Is Nothing Then
            _DataAprov_ApContHist_J = TearOff.DataAprov_ApContHist
          End If
        Return _DataAprov_ApContHist_J
      End Get
    End Property

    Public ReadOnly Property CodCargo_ApContHist() As JoinCondition
      Get
        If _CodCargo_ApContHist_J Is Nothing Then
            _CodCargo_ApContHist_J = TearOff.CodCargo_ApContHist
          End If
        Return _CodCargo_ApContHist_J
      End Get
    End Property

    Public ReadOnly Property CodDep_ApContHist() As JoinCondition
      Get
        If _CodDep_ApContHist_J Is Nothing Then
            _CodDep_ApContHist_J = TearOff.CodDep_ApContHist
          End If
        Return _CodDep_ApContHist_J
      End Get
    End Property

    Public ReadOnly Property NumJusAprov_ApContHist() As JoinCondition
      Get
        If _NumJusAprov_ApContHist_J Is Nothing Then
            _NumJusAprov_ApContHist_J = TearOff.NumJusAprov_ApContHist
          End If
        Return _NumJusAprov_ApContHist_J
      End Get
    End Property

    Public ReadOnly Property NumAp_ApContHist() As JoinCondition
      Get
        If _NumAp_ApContHist_J Is Nothing Then
            _NumAp_ApContHist_J = TearOff.NumAp_ApContHist
          End If
        Return _NumAp_ApContHist_J
      End Get
    End Property

  Private _Empresa_ApContHist_J As JoinCondition = Nothing
  Private _CodCont_ApContHist_J As JoinCondition = Nothing
  Private _Num_ApContHist_J As JoinCondition = Nothing
  Private _UsrAprov_ApContHist_J As JoinCondition = Nothing
  Private _DataAprov_ApContHist_J As JoinCondition = Nothing
  Private _CodCargo_ApContHist_J As JoinCondition = Nothing
  Private _CodDep_ApContHist_J As JoinCondition = Nothing
  Private _NumJusAprov_ApContHist_J As JoinCondition = Nothing
  Private _NumAp_ApContHist_J As JoinCondition = Nothing
  Private _tearOff As TearOffJoinParameter
    
	End Class
	
  ''' <summary>
  ''' The indexer returns a new JoinClause wrapper on each call, or Nothing when no join has that
  ''' alias. Callers must check for Nothing before using the result.
  ''' </summary>
  <System.Runtime.InteropServices.ComVisible(False)>
  Public Class JoinsProxy
        Inherits  Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

    	Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause 
          Get
            	If MyBase.Contains(JoinedAlias)   
                	Return New JoinClause(MyBase.Item(JoinedAlias))
                  Else
                	Return Nothing
            	End If
          End Get
    	End Property

  End Class
	
	
  Private _whereClause As WhereClause = Nothing
  ''' <summary>
  ''' Created once per entity and given Me, so its conditions go into this entity's Query.
  ''' </summary>
  Public ReadOnly Property Where() As WhereClause
    Get
      If _whereClause Is Nothing Then
          _whereClause = New WhereClause(Me)
        End If
      Return _whereClause
    End Get
  End Property

  Private _aggregateClause As AggregateClause = Nothing
  ''' <summary>
  ''' Created once per entity, like Where, and bound to this entity's Query.
  ''' </summary>
  Public ReadOnly Property Aggregate() As AggregateClause
    Get
      If _aggregateClause Is Nothing Then
          _aggregateClause = New AggregateClause(Me)
        End If
      Return _aggregateClause
    End Get
  End Property
	
  ''' <summary>
  ''' Builds a parameterized INSERT that leaves out the identity column and returns the generated
  ''' key in the same batch. CreateParameters fills the collection, the loop below turns each
  ''' non-identity parameter into a column name and a placeholder, and the identity parameter is
  ''' bound to the trailing SELECT.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As UAUADODB.Command
  		
      Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
      Dim sCols As StringBuilder = new StringBuilder
      Dim sParams As StringBuilder = new StringBuilder
      cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
  
      Me.CreateParameters(cmd)
      ' For each of the eight non-identity parameters, this appends "[name]," with the '@' removed
      ' and one "?," placeholder, keeping the two lists in the same order as the parameter
      ' collection.
      For Each p As UAUADODB.Parameter In cmd.Parameters
          If p.Name <> _AprovacaoContratoHist.Parameters.NumAp_ApContHist.Name then
              sCols.Append("[")
              sCols.Append(p.Name.Replace("@", ""))
              sCols.Append("],")
              sParams.Append("?,")
          End If 
      Next
Dim p_NumAp_ApContHist as UAUADODB.Parameter = new UAUADODB.ParameterClass
    ' This parameter becomes an output parameter to receive SCOPE_IDENTITY(). CreateParameters
    ' appended it last, which lines it up with the final ? in the text, since ADO binds ? markers
    ' by position.
    cmd.Parameters(_AprovacaoContratoHist.Parameters.NumAp_ApContHist.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
    ' ToString(0, Length - 1) drops the trailing comma from each list. With the eight non-identity
    ' columns this gives eight bracketed names and ?,?,?,?,?,?,?,?, so neither list is ever empty
    ' here.
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", 
        New Object() {Me.QuerySource, sCols.ToString(0, sCols.Length - 1), sParams.ToString(0, sParams.Length - 1), "?"})
      Return cmd
  
  End Function

  ''' <summary>
  ''' Appends all nine parameters and lets the base GetSQLUpdate build the statement text from that
  ''' collection.
  ''' </summary>
  Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
  	
    Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
    Me.CreateParameters(cmd)
    cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters )
    Return cmd
  
  End Function
	
  ''' <summary>
  ''' Only the key parameter is appended. The declarations produced from it come first, followed by
  ''' the DELETE whose WHERE part comes from GetWherePrimaryKey.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
  	
      Dim whereSQL As StringBuilder = new StringBuilder()
      Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
      cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

cmd.Parameters.Append(_AprovacaoContratoHist.Parameters.NumAp_ApContHist)
cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

      cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
      Return cmd
  
  End Function

  ''' <summary>
  ''' Appends the nine parameters in column order with the identity column last. GetInsertCommand
  ''' depends on that last position for its output placeholder, so a new column must be added before
  ''' NumAp_ApContHist.
  ''' </summary>
  Private Sub CreateParameters(byVal cmd As UAUADODB.Command)
  	
cmd.Parameters.Append(_AprovacaoContratoHist.Parameters.Empresa_ApContHist)
cmd.Parameters.Append(_AprovacaoContratoHist.Parameters.CodCont_ApContHist)
cmd.Parameters.Append(_AprovacaoContratoHist.Parameters.Num_ApContHist)
cmd.Parameters.Append(_AprovacaoContratoHist.Parameters.UsrAprov_ApContHist)
cmd.Parameters.Append(_AprovacaoContratoHist.Parameters.DataAprov_ApContHist)
cmd.Parameters.Append(_AprovacaoContratoHist.Parameters.CodCargo_ApContHist)
cmd.Parameters.Append(_AprovacaoContratoHist.Parameters.CodDep_ApContHist)
cmd.Parameters.Append(_AprovacaoContratoHist.Parameters.NumJusAprov_ApContHist)
cmd.Parameters.Append(_AprovacaoContratoHist.Parameters.NumAp_ApContHist)
  	
  End Sub

  ''' <summary>
  ''' The key list has a single entry, so loading and deleting by key need only NumAp_ApContHist.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
  
      Return New String() {"NumAp_ApContHist"}
  
  End Function

  ''' <summary>
  ''' The identity column has the same name as the single primary key column.
  ''' </summary>
  Protected Overrides Function GetIdentityField() As String
  
    Return "NumAp_ApContHist"
  
  End Function

  ''' <summary>
  ''' Moves the cursor to the row at zero-based Index by rewinding and stepping forward. A negative
  ''' Index and 0 both end on the first row.
  ''' </summary>
  Public Sub Item(ByVal Index as Integer)

    ' Any Index at or past RowCount moves RowCount - 1 times from the first row, which leaves
    ' the cursor on the last row. For example, RowCount 3 with Index 5 gives a rewind and
    ' then two MoveNext calls.
    If Index >= Me.RowCount Then
          Me.Rewind()
          ' With RowCount 0 or 1 this loop runs no times, so the cursor stays where Rewind left
          ' it.
          For i as Integer = 0 To Me.RowCount - 2
            Me.MoveNext()
          Next
    ElseIf Index <= 0 Then
      Me.Rewind()
    Else
      Me.Rewind()
      
      ' Makes Index MoveNext calls from the first row. For example, Index 2 with RowCount 5
      ' rewinds and steps twice, ending on the third row.
      For i as Integer = 0 To Index - 1
        Me.MoveNext()
      Next
    End If
    
  End Sub

  Private _joins As JoinsProxy = Nothing
  ''' <summary>
  ''' The proxy is created once and handed to Query.SetJoins at that moment, so joins added through
  ''' it are the ones the query sees.
  ''' </summary>
  Public ReadOnly Property Joins as JoinsProxy
    Get
      If _joins Is Nothing
          _joins = new JoinsProxy()
          Query.SetJoins(_joins)
        End If
      Return _joins
    End Get
  End Property

  ''' <summary>
  ''' Runs only the not-null check. Throw inside Catch rethrows the same exception with its original
  ''' stack trace, and AddNew, Insert and Alter all call this first.
  ''' </summary>
  Private Sub ValidaDados(ByVal objAprovacaoContratoHistInfo As AprovacaoContratoHistInfo)
    Try
      ValidaDadosNotNull(objAprovacaoContratoHistInfo)
    Catch
      Throw
    End Try  
  End Sub

  Private Sub ValidaDELETE(ByVal NumAp_ApContHist As Integer)
    Try
      
    Catch
      Throw
    End Try  
  End Sub

  ''' <summary>
  ''' Collects the names of missing required fields into one string, each name followed by a comma,
  ''' and throws a single ExceptionValoresInvalidos carrying it. For example, when only the user is
  ''' Nothing the message list is "UsrAprov_ApContHist,", and the date check below adds its own name
  ''' the same way.
  ''' </summary>
  Private Sub ValidaDadosNotNull(ByVal objAprovacaoContratoHistInfo As AprovacaoContratoHistInfo)
    Dim msgErro As String = ""
    Try
      If objAprovacaoContratoHistInfo.UsrAprov_ApContHist Is Nothing Then
        msgErro += "UsrAprov_ApContHist,"
      End If
      If objAprovacaoContratoHistInfo.DataAprov_ApContHist = "#12:00:00 AM#" Then
        msgErro += "DataAprov_ApContHist,"
      End If
      If msgErro <> "" Then
        Throw New ExceptionValoresInvalidos("", msgErro)
      End If
    Catch
      Throw
    End Try  
  End Sub

  ''' <summary>
  ''' Validates, then either reuses or creates the current row before copying the fields. With rows
  ''' loaded, FindByPrimaryKey searches for the info's key, and a new row is added only when the
  ''' search ends at EOF; when a match is found, the assignments below overwrite that row.
  ''' NumAp_ApContHist is never copied here.
  ''' </summary>
  Public Overloads Sub AddNew(ByVal objAprovacaoContratoHistInfo As AprovacaoContratoHistInfo)
    
    Try
      ValidaDados(objAprovacaoContratoHistInfo)
      
      ' RowCount is an Integer used as a condition, so any nonzero count is True and 0 goes
      ' straight to adding a row.
      If Me.RowCount Then
        Me.FindByPrimaryKey(objAprovacaoContratoHistInfo)    
        If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
          MyBase.AddNew()    
        End If
      Else
        MyBase.AddNew()
      End If
      
        Me.Empresa_ApContHist = objAprovacaoContratoHistInfo.Empresa_ApContHist
      
        Me.CodCont_ApContHist = objAprovacaoContratoHistInfo.CodCont_ApContHist
      
        Me.Num_ApContHist = objAprovacaoContratoHistInfo.Num_ApContHist
      
        Me.UsrAprov_ApContHist = objAprovacaoContratoHistInfo.UsrAprov_ApContHist
      
        Me.DataAprov_ApContHist = objAprovacaoContratoHistInfo.DataAprov_ApContHist
      
        ' For the three nullable columns, a null on the info object is carried over as null
        ' instead of copying the property's value.
        If objAprovacaoContratoHistInfo.IsColumnNull(objAprovacaoContratoHistInfo.ColumnNames().CodCargo_ApContHist) Then
          Me.SetColumnNull(objAprovacaoContratoHistInfo.ColumnNames().CodCargo_ApContHist)
        Else
          Me.CodCargo_ApContHist = objAprovacaoContratoHistInfo.CodCargo_ApContHist
        End If
      
        If objAprovacaoContratoHistInfo.IsColumnNull(objAprovacaoContratoHistInfo.ColumnNames().CodDep_ApContHist) Then
          Me.SetColumnNull(objAprovacaoContratoHistInfo.ColumnNames().CodDep_ApContHist)
        Else
          Me.CodDep_ApContHist = objAprovacaoContratoHistInfo.CodDep_ApContHist
        End If
      
        If objAprovacaoContratoHistInfo.IsColumnNull(objAprovacaoContratoHistInfo.ColumnNames().NumJusAprov_ApContHist) Then
          Me.SetColumnNull(objAprovacaoContratoHistInfo.ColumnNames().NumJusAprov_ApContHist)
        Else
          Me.NumJusAprov_ApContHist = objAprovacaoContratoHistInfo.NumJusAprov_ApContHist
        End If
    
    Catch
      Throw
    End Try  
  End Sub

  ''' <summary>
  ''' Validates, hands the info to the base Insert, and returns the NumAp_ApContHist that the info
  ''' object holds afterwards. Any exception from either step reaches the caller unchanged.
  ''' </summary>
  Public Function Insert(ByVal objAprovacaoContratoHistInfo As AprovacaoContratoHistInfo) As Integer
  Try
      ValidaDados(objAprovacaoContratoHistInfo)
      MyBase.Insert(objAprovacaoContratoHistInfo)
      Return objAprovacaoContratoHistInfo.NumAp_ApContHist
    Catch
      Throw
    End Try  
  End Function

  ''' <summary>
  ''' Validates and then passes the whole info object to the base Alter. The same validation rules
  ''' apply here as for inserting.
  ''' </summary>
  Public Sub Alter(ByVal objAprovacaoContratoHistInfo As AprovacaoContratoHistInfo)
  Try
      ValidaDados(objAprovacaoContratoHistInfo)
      MyBase.Alter(objAprovacaoContratoHistInfo)
    Catch
      Throw
    End Try  
  End Sub

  ''' <summary>
  ''' Builds an info object that carries only the key and delegates to the info overload, so both
  ''' delete paths share the base delete and the in-memory cleanup.
  ''' </summary>
  Public Sub Delete(ByVal NumAp_ApContHist As Integer)
  Try
      ValidaDELETE(NumAp_ApContHist)
      Dim objAprovacaoContratoHistInfo As New AprovacaoContratoHistInfo
      objAprovacaoContratoHistInfo.NumAp_ApContHist = NumAp_ApContHist
      Me.Delete(objAprovacaoContratoHistInfo)
    Catch
      Throw
    End Try  
  End Sub

  ''' <summary>
  ''' Deletes through the base class, then removes the same row from the loaded recordset so the
  ''' entity stops showing it. The local step runs only when rows are loaded.
  ''' </summary>
  Public Sub Delete(ByVal objAprovacaoContratoHistInfo As AprovacaoContratoHistInfo)
    Dim objAprovacaoContratoHist As New AprovacaoContratoHist
  	
    Try
      ValidaDELETE(objAprovacaoContratoHistInfo.NumAp_ApContHist)
      MyBase.Delete(objAprovacaoContratoHistInfo)
  	
      If Me.RowCount Then
        ' Saving position and filter first lets the key search move the cursor and still return
        ' the caller to the same place through RestaurarPosicaoFiltro.
        Me.ArmazenarPosicaoEFiltro()    
        Dim objAprovacaoContratoHistInfo2 As New AprovacaoContratoHistInfo
      		
        objAprovacaoContratoHistInfo2.NumAp_ApContHist = objAprovacaoContratoHistInfo.NumAp_ApContHist
        Me.FindByPrimaryKey(objAprovacaoContratoHistInfo2)
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
          ' Deletes only the current row, the one the key search found, and accepts just that
          ' change locally.
          CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
          Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
        End If
        Me.RestaurarPosicaoFiltro()
      End If
    
        
    Catch
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Copies the current row into a new info object. Nullable columns are copied only when not null,
  ''' so the info keeps its own default for them.
  ''' </summary>
  Public Function GetInfoData() As AprovacaoContratoHistInfo
    Dim objAprovacaoContratoHistInfo As New AprovacaoContratoHistInfo
    ' With EOF or BOF true the recordset has no current row, and an info object with
    ' default values is returned instead of reading fields from it.
    If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF OR CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
      Return objAprovacaoContratoHistInfo
    End If
    objAprovacaoContratoHistInfo.Empresa_ApContHist = Me.Empresa_ApContHist
    objAprovacaoContratoHistInfo.CodCont_ApContHist = Me.CodCont_ApContHist
    objAprovacaoContratoHistInfo.Num_ApContHist = Me.Num_ApContHist
    objAprovacaoContratoHistInfo.UsrAprov_ApContHist = Me.UsrAprov_ApContHist
    objAprovacaoContratoHistInfo.DataAprov_ApContHist = Me.DataAprov_ApContHist
    If Not Me.IsColumnNull("CodCargo_ApContHist") Then
      objAprovacaoContratoHistInfo.CodCargo_ApContHist = Me.CodCargo_ApContHist
    End If
    If Not Me.IsColumnNull("CodDep_ApContHist") Then
      objAprovacaoContratoHistInfo.CodDep_ApContHist = Me.CodDep_ApContHist
    End If
    If Not Me.IsColumnNull("NumJusAprov_ApContHist") Then
      objAprovacaoContratoHistInfo.NumJusAprov_ApContHist = Me.NumJusAprov_ApContHist
    End If
    objAprovacaoContratoHistInfo.NumAp_ApContHist = Me.NumAp_ApContHist
    Return objAprovacaoContratoHistInfo
  End Function

End Class
