' Maps the ProvDescCalcReajuste table, six columns with a three-column key, onto a cursor-based
' entity derived from SqlClientEntity. Load methods fill the in-memory set with generated SELECT
' text, and the typed and s_ string properties then read and write whichever row is current.
' AddNew, Insert and Alter validate an info object before acting, and Delete removes the row
' through the base class and then also drops the matching loaded row. Insert, update and delete
' commands are assembled from the Parameters definitions in a fixed order. Where, Aggregate and
' Joins hand out per-column builders that register conditions on the entity's shared Query, with
' caches that keep each column registered once until the matching reset runs.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClientUtil
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base for the table's entity; the concrete ProvDescCalcReajuste, which Delete
''' instantiates, derives from it. The current row of the loaded set is the implicit target of every
''' typed property, of AddNew and of GetInfoData.
''' </summary>
Public MustInherit Class _ProvDescCalcReajuste
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Each property passes its slot together with the column name to
    ''' GetField, so all accessors on this instance share these six slots.
    ''' </summary>
    Private fields As New MyFields()
    Public Sub New() 
        ' QuerySource is the table name placed in brackets in every SQL string this class builds,
        ' including LoadAll, LoadByPrimaryKey and the insert and delete commands.
        Me.QuerySource = "ProvDescCalcReajuste"
    End Sub
    Public Overrides Sub AddNew() 
        MyBase.AddNew()
    End Sub
    ''' <summary>
    ''' Loads every row of the table with a plain SELECT *. No values are bound, so parameters stays
    ''' Nothing, and the Boolean comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing 

        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parameters, CommandTypeEnum.adCmdText)

    End Function
    
    ''' <summary>
    ''' Loads only the rows matching the three key values. The values go into a dictionary keyed by
    ''' the shared Parameters definitions, and CriaDeclaracaoParametros turns that dictionary into
    ''' SQL text placed ahead of the SELECT.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal CodProvDesc_PDCReaj As Int16, ByVal DataFolha_PDCReaj As DateTime, ByVal NumCapRH_PDCReaj As Int32) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim whereClause As String = ""
        Dim expression As String = ""
        parameters.Add(_ProvDescCalcReajuste.Parameters.CodProvDesc_PDCReaj, CodProvDesc_PDCReaj)
        parameters.Add(_ProvDescCalcReajuste.Parameters.NumCapRH_PDCReaj, NumCapRH_PDCReaj)
        parameters.Add(_ProvDescCalcReajuste.Parameters.DataFolha_PDCReaj, DataFolha_PDCReaj)
        
        Dim sqlWhere As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        
        ' whereClause is still empty here, so this text ends in "WHERE " and relies on the
        ' GetWherePrimaryKey expression appended below to supply the whole condition.
        sqlWhere = sqlWhere & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereClause
        
        expression = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlWhere & expression, parameters, CommandTypeEnum.adCmdText)
        
    End Function
    
    Dim _ProvDescCalcReajusteColumnNames As ProvDescCalcReajusteColumnNames
    ''' <summary>
    ''' Built on the first call and reused afterwards, so every caller receives the same column-name
    ''' object for this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProvDescCalcReajusteColumnNames
        If _ProvDescCalcReajusteColumnNames is Nothing Then
            _ProvDescCalcReajusteColumnNames = New ProvDescCalcReajusteColumnNames()
        End If
        Return _ProvDescCalcReajusteColumnNames
    End Function


    ''' <summary>
    ''' Typed accessors act on the current row. The key columns use Short, Integer and DateTime,
    ''' matching the SmallInt, Int and DateTime parameters declared in Parameters.
    ''' </summary>
    Public Overridable Property CodProvDesc_PDCReaj As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_PDCReaj, "CodProvDesc_PDCReaj"))
        End Get
        Set(ByVal Value As Int16)     
            MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_PDCReaj, "CodProvDesc_PDCReaj"), Value)
        End Set
    End Property

    Public Overridable Property NumCapRH_PDCReaj As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_PDCReaj, "NumCapRH_PDCReaj"))
        End Get
        Set(ByVal Value As Int32)     
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_PDCReaj, "NumCapRH_PDCReaj"), Value)
        End Set
    End Property

    Public Overridable Property DataFolha_PDCReaj As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_PDCReaj, "DataFolha_PDCReaj"))
        End Get
        Set(ByVal Value As DateTime)     
            MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_PDCReaj, "DataFolha_PDCReaj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Valor and Qtde are both Double; their parameters are declared as adDouble rather than with a
    ''' SqlDbType.
    ''' </summary>
    Public Overridable Property Valor_PDCReaj As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_PDCReaj, "Valor_PDCReaj"))
        End Get
        Set(ByVal Value As Double)     
            MyBase.SetDouble(MyBase.GetField(fields.Valor_PDCReaj, "Valor_PDCReaj"), Value)
        End Set
    End Property

    Public Overridable Property Qtde_PDCReaj As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_PDCReaj, "Qtde_PDCReaj"))
        End Get
        Set(ByVal Value As Double)     
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_PDCReaj, "Qtde_PDCReaj"), Value)
        End Set
    End Property

    ''' <summary>
    ''' CodESocial is the only text column; its parameter is declared VarChar with size argument 30.
    ''' </summary>
    Public Overridable Property CodESocial_PDCReaj As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodESocial_PDCReaj, "CodESocial_PDCReaj"))
        End Get
        Set(ByVal Value As String)     
            MyBase.SetString(MyBase.GetField(fields.CodESocial_PDCReaj, "CodESocial_PDCReaj"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String views of the columns: a null column reads as String.Empty, and assigning String.Empty
    ''' stores DB null. Any other text is converted by the matching SetXAsString helper and written
    ''' through the typed property, so conversion failures surface from that helper.
    ''' </summary>
    Public Overridable Property s_CodProvDesc_PDCReaj As String
        Get
            If Me.IsColumnNull("CodProvDesc_PDCReaj") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc_PDCReaj, "CodProvDesc_PDCReaj"))
            End If
        End Get
        Set(ByVal Value As String)         
            ' VB's = treats Nothing as equal to String.Empty, so assigning Nothing also nulls the
            ' column.
            If String.Empty = value Then
                Me.SetColumnNull("CodProvDesc_PDCReaj")
            Else
                Me.CodProvDesc_PDCReaj = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_NumCapRH_PDCReaj As String
        Get
            If Me.IsColumnNull("NumCapRH_PDCReaj") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_PDCReaj, "NumCapRH_PDCReaj"))
            End If
        End Get
        Set(ByVal Value As String)         
            If String.Empty = value Then
                Me.SetColumnNull("NumCapRH_PDCReaj")
            Else
                Me.NumCapRH_PDCReaj = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_DataFolha_PDCReaj As String
        Get
            If Me.IsColumnNull("DataFolha_PDCReaj") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha_PDCReaj, "DataFolha_PDCReaj"))
            End If
        End Get
        Set(ByVal Value As String)         
            If String.Empty = value Then
                Me.SetColumnNull("DataFolha_PDCReaj")
            Else
                Me.DataFolha_PDCReaj = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_Valor_PDCReaj As String
        Get
            If Me.IsColumnNull("Valor_PDCReaj") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_PDCReaj, "Valor_PDCReaj"))
            End If
        End Get
        Set(ByVal Value As String)         
            If String.Empty = value Then
                Me.SetColumnNull("Valor_PDCReaj")
            Else
                Me.Valor_PDCReaj = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_Qtde_PDCReaj As String
        Get
            If Me.IsColumnNull("Qtde_PDCReaj") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_PDCReaj, "Qtde_PDCReaj"))
            End If
        End Get
        Set(ByVal Value As String)         
            If String.Empty = value Then
                Me.SetColumnNull("Qtde_PDCReaj")
            Else
                Me.Qtde_PDCReaj = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' An empty text value can never be stored through this property: the setter turns it into DB
    ''' null, and the getter returns String.Empty for null.
    ''' </summary>
    Public Overridable Property s_CodESocial_PDCReaj As String
        Get
            If Me.IsColumnNull("CodESocial_PDCReaj") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodESocial_PDCReaj, "CodESocial_PDCReaj"))
            End If
        End Get
        Set(ByVal Value As String)         
            If String.Empty = value Then
                Me.SetColumnNull("CodESocial_PDCReaj")
            Else
                Me.CodESocial_PDCReaj = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first read and kept for the entity's lifetime, so the WhereParameters it caches
    ''' stay registered on Query until WhereClauseReset runs.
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
    ''' Same lazy single-instance pattern as Where, applied to aggregate parameters;
    ''' AggregateClauseReset clears what it registered.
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
    ''' Builds a positional INSERT. Each parameter appended by CreateParameters yields one bracketed
    ''' column name, which is the parameter name without "@", and one "?" placeholder, so values
    ''' must be bound in that same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim fields As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        Dim parameter As Parameter
        For Each parameter In cmd.Parameters
            fields.Append("[")
            fields.Append(parameter.Name.Replace("@", ""))
            fields.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the six parameters this gives
        ' "[CodProvDesc_PDCReaj],...,[CodESocial_PDCReaj]" and "?,?,?,?,?,?". An empty list would
        ' make the length -1 and throw, a case CreateParameters rules out by always adding six.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same six parameters in the same order as the insert; the SQL text itself comes from
    ''' GetSQLUpdate in the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        
        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the three key parameters. CriaDeclaracaoParametros produces the leading text from
    ''' them, and GetWherePrimaryKey supplies the condition that completes the DELETE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim deleteSql As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.CodProvDesc_PDCReaj)
        cmd.Parameters.Append(Parameters.NumCapRH_PDCReaj)
        cmd.Parameters.Append(Parameters.DataFolha_PDCReaj)
        
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        
        Return cmd
    End Function
    
    ''' <summary>
    ''' Fixed order shared by insert and update: the keys first, then Valor, Qtde and CodESocial.
    ''' Reordering these lines changes both the INSERT column list and the placeholder positions.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.CodProvDesc_PDCReaj)
        cmd.Parameters.Append(Parameters.NumCapRH_PDCReaj)
        cmd.Parameters.Append(Parameters.DataFolha_PDCReaj)
        cmd.Parameters.Append(Parameters.Valor_PDCReaj)
        cmd.Parameters.Append(Parameters.Qtde_PDCReaj)
        cmd.Parameters.Append(Parameters.CodESocial_PDCReaj)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String() 
        ' New String(2) gives an upper bound of 2, so the array holds exactly three key names.
        Return New String(2) {"CodProvDesc_PDCReaj", "DataFolha_PDCReaj", "NumCapRH_PDCReaj"}
    End Function
    
    ''' <summary>
    ''' Moves the cursor to a zero-based row. Index 3 means three MoveNext calls from the first
    ''' row, landing on the fourth. Zero or a negative value stays on the first row. Index &gt;=
    ''' RowCount takes RowCount - 1 steps, ending on the last row.
    ''' </summary>
    Public Sub Item(Index As Integer)
        Dim contador As Integer            
        If Index >= Me.RowCount Then
    
            Me.Rewind()
            ' The bound RowCount - 2 gives RowCount - 1 MoveNext calls: with RowCount 5, contador
            ' runs from 0 to 3. With RowCount 0 the range 0 To -2 is empty, so only Rewind runs.
            For contador = 0 To (Me.RowCount - 2)
            
                Me.MoveNext()
            Next
        Else If Index <= 0 Then  
            Me.Rewind()
        Else      
            Me.Rewind()             
            ' Index 1 runs the loop once (0 To 0), which reaches the second row.
            For contador = 0 To (Index - 1)                
                Me.MoveNext()
            Next
        End If
    End Sub

    Dim _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' On first access the proxy is created and handed to Query.SetJoins once. Later reads return
    ''' the same registered proxy, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get                    
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Validation entry point used by AddNew, Insert and Alter. The Catch only rethrows, so
    ''' exceptions from ValidaDadosNotNull reach the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objProvDescCalcReajusteInfo As ProvDescCalcReajusteInfo)
        Try
            ValidaDadosNotNull(objProvDescCalcReajusteInfo)


        Catch oexcp As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal CodProvDesc_PDCReaj As System.Int16, ByVal DataFolha_PDCReaj As System.DateTime, ByVal NumCapRH_PDCReaj As System.Int32)
    End Sub
    ''' <summary>
    ''' Collects the names of failing required columns into a comma-terminated list and throws
    ''' ExceptionValoresInvalidos with it. Only DataFolha_PDCReaj is tested; when its test holds,
    ''' the list is "DataFolha_PDCReaj," and the first argument is empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProvDescCalcReajusteInfo As ProvDescCalcReajusteInfo)
        Dim strCamposNull As String = ""
        Try
            If objProvDescCalcReajusteInfo.DataFolha_PDCReaj = "#12:00:00 AM#" Then
            
                strCamposNull += "DataFolha_PDCReaj,"
            End If
            
            If strCamposNull <> "" Then
                Throw New ExceptionValoresInvalidos("", strCamposNull)                
            End If
        Catch oexcp As Exception
            Throw
        End Try
    End Sub

''' <summary>
''' Upserts into the loaded set. When rows are loaded, FindByPrimaryKey looks for the info's key,
''' and only a miss (EOF) adds a row; a hit leaves the cursor on the existing row, whose columns are
''' then overwritten. An empty set always gets a new row. For example, three loaded rows with one
''' sharing the key leave RowCount at 3 and update that row.
''' </summary>
Public Overloads Sub AddNew(ByVal objProvDescCalcReajusteInfo as ProvDescCalcReajusteInfo)
Try
ValidaDados(objProvDescCalcReajusteInfo)
If Not(Me.RowCount = 0) Then
	Me.FindByPrimaryKey(objProvDescCalcReajusteInfo)
	If Me.DefaultView.EOF Then
		MyBase.AddNew()
	End If
Else
	MyBase.AddNew()
End If	
' Key columns are copied unconditionally. The other three follow the info's null state, so a null
' on the info clears the row's value instead of keeping the old one.
Me.CodProvDesc_PDCReaj = objProvDescCalcReajusteInfo.CodProvDesc_PDCReaj
Me.NumCapRH_PDCReaj = objProvDescCalcReajusteInfo.NumCapRH_PDCReaj
Me.DataFolha_PDCReaj = objProvDescCalcReajusteInfo.DataFolha_PDCReaj

If objProvDescCalcReajusteInfo.IsColumnNull(objProvDescCalcReajusteInfo.ColumnNames.Valor_PDCReaj) Then
	Me.SetColumnNull(objProvDescCalcReajusteInfo.ColumnNames.Valor_PDCReaj)
Else
	Me.Valor_PDCReaj = objProvDescCalcReajusteInfo.Valor_PDCReaj				
End If

If objProvDescCalcReajusteInfo.IsColumnNull(objProvDescCalcReajusteInfo.ColumnNames.Qtde_PDCReaj) Then
	Me.SetColumnNull(objProvDescCalcReajusteInfo.ColumnNames.Qtde_PDCReaj)
Else
	Me.Qtde_PDCReaj = objProvDescCalcReajusteInfo.Qtde_PDCReaj				
End If

If objProvDescCalcReajusteInfo.IsColumnNull(objProvDescCalcReajusteInfo.ColumnNames.CodESocial_PDCReaj) Then
	Me.SetColumnNull(objProvDescCalcReajusteInfo.ColumnNames.CodESocial_PDCReaj)
Else
	Me.CodESocial_PDCReaj = objProvDescCalcReajusteInfo.CodESocial_PDCReaj				
End If
Catch oexcp As Exception
Throw
End Try
End Sub

''' <summary>
''' Validates first, so an info that fails ValidaDados never reaches MyBase.Insert.
''' </summary>
Public Sub Insert(ByVal objProvDescCalcReajusteInfo As ProvDescCalcReajusteInfo)
Try
ValidaDados(objProvDescCalcReajusteInfo)
MyBase.Insert(objProvDescCalcReajusteInfo)
Catch oexcp As Exception
Throw
End Try
End Sub

''' <summary>
''' Same validate-then-delegate order as Insert, for updates through MyBase.Alter.
''' </summary>
Public Sub Alter(ByVal objProvDescCalcReajusteInfo As ProvDescCalcReajusteInfo)
Try
ValidaDados(objProvDescCalcReajusteInfo)
MyBase.Alter(objProvDescCalcReajusteInfo)	
Catch oexcp As Exception
Throw
End Try
End Sub

''' <summary>
''' Builds an info holding only the three key values and hands it to the info overload, so both
''' delete paths share one body; the non-key columns stay unset.
''' </summary>
Public Overloads Sub Delete(ByVal CodProvDesc_PDCReaj As System.Int16, ByVal DataFolha_PDCReaj As System.DateTime, ByVal NumCapRH_PDCReaj As System.Int32)
Try
ValidaDELETE(CodProvDesc_PDCReaj, DataFolha_PDCReaj, NumCapRH_PDCReaj)
Dim objProvDescCalcReajusteInfo as New ProvDescCalcReajusteInfo

objProvDescCalcReajusteInfo.CodProvDesc_PDCReaj = CodProvDesc_PDCReaj
objProvDescCalcReajusteInfo.NumCapRH_PDCReaj = NumCapRH_PDCReaj
objProvDescCalcReajusteInfo.DataFolha_PDCReaj = DataFolha_PDCReaj
Delete(objProvDescCalcReajusteInfo)
Catch oexcp As Exception
Throw
End Try
End Sub

''' <summary>
''' Deletes through the base class, then keeps the loaded set in step. If rows are loaded, it saves
''' the cursor position and filter, finds the row with the same key, removes it from DefaultView and
''' accepts that change, and finally restores the position and filter. With no loaded rows, only the
''' base delete runs.
''' </summary>
Public Overloads Sub Delete(ByVal objProvDescCalcReajusteInfo As ProvDescCalcReajusteInfo)
Dim obsObjeto As New ProvDescCalcReajuste()
Try
ValidaDELETE(objProvDescCalcReajusteInfo.CodProvDesc_PDCReaj, objProvDescCalcReajusteInfo.DataFolha_PDCReaj, objProvDescCalcReajusteInfo.NumCapRH_PDCReaj)
MyBase.Delete(objProvDescCalcReajusteInfo)
If Not (Me.RowCount = 0) Then
	' Saving comes before FindByPrimaryKey because the find repositions the cursor;
	' RestaurarPosicaoFiltro puts the caller's position and filter back afterwards.
	Me.ArmazenarPosicaoEFiltro()
	' A copy carrying only the three key values is what gets passed to the find.
	Dim objProvDescCalcReajusteInfoPK As New ProvDescCalcReajusteInfo

	objProvDescCalcReajusteInfoPK.CodProvDesc_PDCReaj = objProvDescCalcReajusteInfo.CodProvDesc_PDCReaj
	objProvDescCalcReajusteInfoPK.NumCapRH_PDCReaj = objProvDescCalcReajusteInfo.NumCapRH_PDCReaj
	objProvDescCalcReajusteInfoPK.DataFolha_PDCReaj = objProvDescCalcReajusteInfo.DataFolha_PDCReaj
	Me.FindByPrimaryKey(objProvDescCalcReajusteInfoPK)
	' No match (EOF) leaves the loaded set unchanged; adAffectCurrent limits both the delete and
	' the accept to the row that was found.
	If Not Me.DefaultView.EOF Then				
		Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
		Me.AcceptChanges(AffectEnum.adAffectCurrent)				
	End If
	Me.RestaurarPosicaoFiltro()				
End If

Catch oexcp As Exception
Throw
End Try
End Sub

''' <summary>
''' Copies the current row into a new info. When there is no current row, so BOF or EOF
''' holds, the info comes back with nothing set. Null value, quantity or code columns are
''' left unset on the info.
''' </summary>
Public Function GetInfoData() As ProvDescCalcReajusteInfo
Dim objProvDescCalcReajusteInfo As New ProvDescCalcReajusteInfo()
If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then

	objProvDescCalcReajusteInfo.CodProvDesc_PDCReaj = Me.CodProvDesc_PDCReaj
	objProvDescCalcReajusteInfo.NumCapRH_PDCReaj = Me.NumCapRH_PDCReaj
	objProvDescCalcReajusteInfo.DataFolha_PDCReaj = Me.DataFolha_PDCReaj
	If Not Me.IsColumnNull("Valor_PDCReaj") Then
		objProvDescCalcReajusteInfo.Valor_PDCReaj = Me.Valor_PDCReaj			
	End If
	If Not Me.IsColumnNull("Qtde_PDCReaj") Then
		objProvDescCalcReajusteInfo.Qtde_PDCReaj = Me.Qtde_PDCReaj			
	End If
	If Not Me.IsColumnNull("CodESocial_PDCReaj") Then
		objProvDescCalcReajusteInfo.CodESocial_PDCReaj = Me.CodESocial_PDCReaj			
	End If
End If
Return objProvDescCalcReajusteInfo
End Function

''' <summary>
''' Parameter definitions shared by the commands, the key dictionary and the Where, Aggregate and
''' Join builders. Each getter calls CriaADODBAParameter on every read rather than caching a result.
''' </summary>
<ComVisible(False)> Public Class Parameters 	

Public Shared ReadOnly Property CodProvDesc_PDCReaj As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_PDCReaj", SqlDbType.SmallInt, 0)
End Get
End Property
Public Shared ReadOnly Property NumCapRH_PDCReaj As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_PDCReaj", SqlDbType.Int, 0)
End Get
End Property
Public Shared ReadOnly Property DataFolha_PDCReaj As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_PDCReaj", SqlDbType.DateTime, 0)
End Get
End Property
Public Shared ReadOnly Property Valor_PDCReaj As Parameter
Get
	' Valor and Qtde pass DataTypeEnum.adDouble with arguments 18 and 6, unlike the SqlDbType
	' values used for the other four columns.
	Return UAUADODBUtil.CriaADODBAParameter("@Valor_PDCReaj", DataTypeEnum.adDouble, 18, 6)
End Get
End Property
Public Shared ReadOnly Property Qtde_PDCReaj As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Qtde_PDCReaj", DataTypeEnum.adDouble, 18, 6)
End Get
End Property
Public Shared ReadOnly Property CodESocial_PDCReaj As Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@CodESocial_PDCReaj", SqlDbType.VarChar, 30)
End Get
End Property
End Class


''' <summary>
''' Instance-property form of the column names for COM callers, returned by ColumnNamesCOM.
''' ColumnNames below holds the same six strings as constants and is hidden from COM.
''' </summary>
<ComClass()> Public Class ProvDescCalcReajusteColumnNames

Public ReadOnly Property CodProvDesc_PDCReaj() As String
Get
	Return "CodProvDesc_PDCReaj"
End Get
End Property
Public ReadOnly Property NumCapRH_PDCReaj() As String
Get
	Return "NumCapRH_PDCReaj"
End Get
End Property
Public ReadOnly Property DataFolha_PDCReaj() As String
Get
	Return "DataFolha_PDCReaj"
End Get
End Property
Public ReadOnly Property Valor_PDCReaj() As String
Get
	Return "Valor_PDCReaj"
End Get
End Property
Public ReadOnly Property Qtde_PDCReaj() As String
Get
	Return "Qtde_PDCReaj"
End Get
End Property
Public ReadOnly Property CodESocial_PDCReaj() As String
Get
	Return "CodESocial_PDCReaj"
End Get
End Property
End Class
''' <summary>
''' Constants used by the Where and Aggregate tear-offs. They must equal the Parameters names
''' without "@", because the insert derives its column names from the parameter names.
''' </summary>
<ComVisible(False)> Public Class ColumnNames
Public Const CodProvDesc_PDCReaj As String = "CodProvDesc_PDCReaj"
Public Const NumCapRH_PDCReaj As String = "NumCapRH_PDCReaj"
Public Const DataFolha_PDCReaj As String = "DataFolha_PDCReaj"
Public Const Valor_PDCReaj As String = "Valor_PDCReaj"
Public Const Qtde_PDCReaj As String = "Qtde_PDCReaj"
Public Const CodESocial_PDCReaj As String = "CodESocial_PDCReaj"
End Class


''' <summary>
''' Holds one Field reference per column. The class is private, so only the typed properties reach
''' these slots.
''' </summary>
Private Class MyFields
Public Property CodProvDesc_PDCReaj As Field
Public Property NumCapRH_PDCReaj As Field
Public Property DataFolha_PDCReaj As Field
Public Property Valor_PDCReaj As Field
Public Property Qtde_PDCReaj As Field
Public Property CodESocial_PDCReaj As Field
End Class	

''' <summary>
''' Per-column equality filters for this entity. TearOff properties create and register a new
''' WhereParameter on each read, while the same-named properties here cache the first one, so
''' reading Where.Valor_PDCReaj twice registers it only once.
''' </summary>
<ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
<ComVisible(False)> Public Class TearOffWhereParameter

Public Sub New(ByVal clause As WhereClause)
	Me._clause = clause
End Sub


Public ReadOnly Property CodProvDesc_PDCReaj() As Talledex.UAU.DAL.WhereParameter
	Get
		' Every read adds another Equal condition for this column to the entity's Query, tagged
		' with its QuerySource. Reading TearOff.CodProvDesc_PDCReaj twice therefore leaves two
		' conditions.
		Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodProvDesc_PDCReaj, Parameters.CodProvDesc_PDCReaj, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
		Return where
	End Get
End Property

Public ReadOnly Property NumCapRH_PDCReaj() As Talledex.UAU.DAL.WhereParameter
	Get
		Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCapRH_PDCReaj, Parameters.NumCapRH_PDCReaj, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
		Return where
	End Get
End Property

Public ReadOnly Property DataFolha_PDCReaj() As Talledex.UAU.DAL.WhereParameter
	Get
		Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataFolha_PDCReaj, Parameters.DataFolha_PDCReaj, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
		Return where
	End Get
End Property

Public ReadOnly Property Valor_PDCReaj() As Talledex.UAU.DAL.WhereParameter
	Get
		Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Valor_PDCReaj, Parameters.Valor_PDCReaj, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
		Return where
	End Get
End Property

Public ReadOnly Property Qtde_PDCReaj() As Talledex.UAU.DAL.WhereParameter
	Get
		Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Qtde_PDCReaj, Parameters.Qtde_PDCReaj, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
		Return where
	End Get
End Property

Public ReadOnly Property CodESocial_PDCReaj() As Talledex.UAU.DAL.WhereParameter
	Get
		Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodESocial_PDCReaj, Parameters.CodESocial_PDCReaj, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
		Return where
	End Get
End Property

Private _clause as WhereClause
End Class

''' <summary>
''' One tear-off per clause, created on first use and shared by all six cached properties.
''' </summary>
Public ReadOnly Property TearOff As TearOffWhereParameter
Get
	If _tearOff Is Nothing Then
		_tearOff = new TearOffWhereParameter(Me)
	End If

	Return _tearOff
End Get
End Property

Dim _tearOff As TearOffWhereParameter
#End Region	

''' <summary>
''' The first read goes through TearOff and registers the parameter. Later reads return that same
''' object, so its value can be set repeatedly without adding conditions.
''' </summary>
Public ReadOnly Property CodProvDesc_PDCReaj() As Talledex.UAU.DAL.WhereParameter 
Get 
	If _CodProvDesc_PDCReaj_W Is Nothing Then
		_CodProvDesc_PDCReaj_W = TearOff.CodProvDesc_PDCReaj
	End If
	Return _CodProvDesc_PDCReaj_W
End Get
End Property

Public ReadOnly Property NumCapRH_PDCReaj() As Talledex.UAU.DAL.WhereParameter 
Get 
	If _NumCapRH_PDCReaj_W Is Nothing Then
		_NumCapRH_PDCReaj_W = TearOff.NumCapRH_PDCReaj
	End If
	Return _NumCapRH_PDCReaj_W
End Get
End Property

Public ReadOnly Property DataFolha_PDCReaj() As Talledex.UAU.DAL.WhereParameter 
Get 
	If _DataFolha_PDCReaj_W Is Nothing Then
		_DataFolha_PDCReaj_W = TearOff.DataFolha_PDCReaj
	End If
	Return _DataFolha_PDCReaj_W
End Get
End Property

Public ReadOnly Property Valor_PDCReaj() As Talledex.UAU.DAL.WhereParameter 
Get 
	If _Valor_PDCReaj_W Is Nothing Then
		_Valor_PDCReaj_W = TearOff.Valor_PDCReaj
	End If
	Return _Valor_PDCReaj_W
End Get
End Property

Public ReadOnly Property Qtde_PDCReaj() As Talledex.UAU.DAL.WhereParameter 
Get 
	If _Qtde_PDCReaj_W Is Nothing Then
		_Qtde_PDCReaj_W = TearOff.Qtde_PDCReaj
	End If
	Return _Qtde_PDCReaj_W
End Get
End Property

Public ReadOnly Property CodESocial_PDCReaj() As Talledex.UAU.DAL.WhereParameter 
Get 
	If _CodESocial_PDCReaj_W Is Nothing Then
		_CodESocial_PDCReaj_W = TearOff.CodESocial_PDCReaj
	End If
	Return _CodESocial_PDCReaj_W
End Get
End Property

Private _CodProvDesc_PDCReaj_W As Talledex.UAU.DAL.WhereParameter = Nothing
Private _NumCapRH_PDCReaj_W As Talledex.UAU.DAL.WhereParameter = Nothing
Private _DataFolha_PDCReaj_W As Talledex.UAU.DAL.WhereParameter = Nothing
Private _Valor_PDCReaj_W As Talledex.UAU.DAL.WhereParameter = Nothing
Private _Qtde_PDCReaj_W As Talledex.UAU.DAL.WhereParameter = Nothing
Private _CodESocial_PDCReaj_W As Talledex.UAU.DAL.WhereParameter = Nothing
''' <summary>
''' Clears both the cached parameters and the query's where list. Doing only the flush would leave
''' cached parameters that are no longer in the query; doing only the cache clear would leave the
''' old conditions in place while new reads add more.
''' </summary>
Public Sub WhereClauseReset()

_CodProvDesc_PDCReaj_W = Nothing
_NumCapRH_PDCReaj_W = Nothing
_DataFolha_PDCReaj_W = Nothing
_Valor_PDCReaj_W = Nothing
_Qtde_PDCReaj_W = Nothing
_CodESocial_PDCReaj_W = Nothing
	Me._entity.Query.FlushWhereParameters()

End Sub

Private _entity As Talledex.UAU.DAL.BusinessEntity
''' <summary>
''' The entity whose Query receives every parameter; the entity's Where property passes itself in.
''' </summary>
Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity) 
	Me._entity = entity
End Sub		
End Class

''' <summary>
''' Mirrors WhereClause for aggregate parameters. Tear-off reads register a new AggregateParameter
''' with the Query each time, the cached properties register once, and AggregateClauseReset clears
''' the caches and the query's aggregate list together.
''' </summary>
<ComVisible(False)> Public Class AggregateClause

#Region "AggregateParameter TearOff's"
<ComVisible(False)> Public Class TearOffAggregateParameter

Public Sub New(ByVal clause As AggregateClause)
	Me._clause = clause
End Sub


Public ReadOnly Property CodProvDesc_PDCReaj() As Talledex.UAU.DAL.AggregateParameter
Get
Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodProvDesc_PDCReaj, Parameters.CodProvDesc_PDCReaj)
' Unlike the where tear-offs, this call passes no QuerySource and no operand.
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property NumCapRH_PDCReaj() As Talledex.UAU.DAL.AggregateParameter
Get
Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCapRH_PDCReaj, Parameters.NumCapRH_PDCReaj)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property DataFolha_PDCReaj() As Talledex.UAU.DAL.AggregateParameter
Get
Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataFolha_PDCReaj, Parameters.DataFolha_PDCReaj)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Valor_PDCReaj() As Talledex.UAU.DAL.AggregateParameter
Get
Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Valor_PDCReaj, Parameters.Valor_PDCReaj)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property Qtde_PDCReaj() As Talledex.UAU.DAL.AggregateParameter
Get
Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Qtde_PDCReaj, Parameters.Qtde_PDCReaj)
Me._clause._entity.Query.AddAggregateParameter(where)
Return where
End Get
End Property

Public ReadOnly Property CodESocial_PDCReaj() As Talledex.UAU.DAL.AggregateParameter
Get
Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodESocial_PDCReaj, Parameters.CodESocial_PDCReaj)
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

Dim _tearOff As TearOffAggregateParameter
#End Region	

Public ReadOnly Property CodProvDesc_PDCReaj() As Talledex.UAU.DAL.AggregateParameter
Get 
	If _CodProvDesc_PDCReaj_W Is Nothing Then
		_CodProvDesc_PDCReaj_W = TearOff.CodProvDesc_PDCReaj
	End If
	Return _CodProvDesc_PDCReaj_W
End Get
End Property
Public ReadOnly Property NumCapRH_PDCReaj() As Talledex.UAU.DAL.AggregateParameter
Get 
	If _NumCapRH_PDCReaj_W Is Nothing Then
		_NumCapRH_PDCReaj_W = TearOff.NumCapRH_PDCReaj
	End If
	Return _NumCapRH_PDCReaj_W
End Get
End Property
Public ReadOnly Property DataFolha_PDCReaj() As Talledex.UAU.DAL.AggregateParameter
Get 
	If _DataFolha_PDCReaj_W Is Nothing Then
		_DataFolha_PDCReaj_W = TearOff.DataFolha_PDCReaj
	End If
	Return _DataFolha_PDCReaj_W
End Get
End Property
Public ReadOnly Property Valor_PDCReaj() As Talledex.UAU.DAL.AggregateParameter
Get 
	If _Valor_PDCReaj_W Is Nothing Then
		_Valor_PDCReaj_W = TearOff.Valor_PDCReaj
	End If
	Return _Valor_PDCReaj_W
End Get
End Property
Public ReadOnly Property Qtde_PDCReaj() As Talledex.UAU.DAL.AggregateParameter
Get 
	If _Qtde_PDCReaj_W Is Nothing Then
		_Qtde_PDCReaj_W = TearOff.Qtde_PDCReaj
	End If
	Return _Qtde_PDCReaj_W
End Get
End Property
Public ReadOnly Property CodESocial_PDCReaj() As Talledex.UAU.DAL.AggregateParameter
Get 
	If _CodESocial_PDCReaj_W Is Nothing Then
		_CodESocial_PDCReaj_W = TearOff.CodESocial_PDCReaj
	End If
	Return _CodESocial_PDCReaj_W
End Get
End Property

Private _CodProvDesc_PDCReaj_W As Talledex.UAU.DAL.AggregateParameter = Nothing
Private _NumCapRH_PDCReaj_W As Talledex.UAU.DAL.AggregateParameter = Nothing
Private _DataFolha_PDCReaj_W As Talledex.UAU.DAL.AggregateParameter = Nothing
Private _Valor_PDCReaj_W As Talledex.UAU.DAL.AggregateParameter = Nothing
Private _Qtde_PDCReaj_W As Talledex.UAU.DAL.AggregateParameter = Nothing
Private _CodESocial_PDCReaj_W As Talledex.UAU.DAL.AggregateParameter = Nothing
''' <summary>
''' Same paired reset as WhereClauseReset; afterwards, the next read of any column registers a fresh
''' aggregate parameter.
''' </summary>
Public Sub AggregateClauseReset()

_CodProvDesc_PDCReaj_W = Nothing
_NumCapRH_PDCReaj_W = Nothing
_DataFolha_PDCReaj_W = Nothing
_Valor_PDCReaj_W = Nothing
_Qtde_PDCReaj_W = Nothing
_CodESocial_PDCReaj_W = Nothing
Me._entity.Query.FlushAggregateParameters()

End Sub

Private _entity As Talledex.UAU.DAL.BusinessEntity
Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity) 
	Me._entity = entity
End Sub		
End Class


''' <summary>
''' Wraps one JoinParameter from the entity's joins and exposes per-column join conditions on it.
''' The conditions live in that JoinParameter's JoinConditions dictionary, so every JoinClause built
''' over the same JoinParameter sees the same set.
''' </summary>
<ComVisible(False)> Public Class JoinClause
#Region "TearOff's"
<ComVisible(False)> Public Class TearOffJoinParameter

Public Sub New(ByVal clause As JoinParameter)
	Me._clause = clause
End Sub


Public ReadOnly Property CodProvDesc_PDCReaj() As Talledex.UAU.DAL.JoinCondition
	Get
			Dim where As Talledex.UAU.DAL.JoinCondition 
			' Reuses an existing condition stored under the column name. Only a miss creates one,
			' with the Equal operand and the table name ProvDescCalcReajuste, so repeated reads
			' never duplicate a condition.
			If _clause.JoinConditions.ContainsKey("CodProvDesc_PDCReaj") Then
				where = _clause.JoinConditions("CodProvDesc_PDCReaj")
			Else
				where = New Talledex.UAU.DAL.JoinCondition("CodProvDesc_PDCReaj", Parameters.CodProvDesc_PDCReaj, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcReajuste")
				_clause.AddJoinCondition(where)
			End If
			Return where
		End Get
End Property

Public ReadOnly Property NumCapRH_PDCReaj() As Talledex.UAU.DAL.JoinCondition
	Get
			Dim where As Talledex.UAU.DAL.JoinCondition 
			If _clause.JoinConditions.ContainsKey("NumCapRH_PDCReaj") Then
				where = _clause.JoinConditions("NumCapRH_PDCReaj")
			Else
				where = New Talledex.UAU.DAL.JoinCondition("NumCapRH_PDCReaj", Parameters.NumCapRH_PDCReaj, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcReajuste")
				_clause.AddJoinCondition(where)
			End If
			Return where
		End Get
End Property

Public ReadOnly Property DataFolha_PDCReaj() As Talledex.UAU.DAL.JoinCondition
	Get
			Dim where As Talledex.UAU.DAL.JoinCondition 
			If _clause.JoinConditions.ContainsKey("DataFolha_PDCReaj") Then
				where = _clause.JoinConditions("DataFolha_PDCReaj")
			Else
				where = New Talledex.UAU.DAL.JoinCondition("DataFolha_PDCReaj", Parameters.DataFolha_PDCReaj, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcReajuste")
				_clause.AddJoinCondition(where)
			End If
			Return where
		End Get
End Property

Public ReadOnly Property Valor_PDCReaj() As Talledex.UAU.DAL.JoinCondition
	Get
			Dim where As Talledex.UAU.DAL.JoinCondition 
			If _clause.JoinConditions.ContainsKey("Valor_PDCReaj") Then
				where = _clause.JoinConditions("Valor_PDCReaj")
			Else
				where = New Talledex.UAU.DAL.JoinCondition("Valor_PDCReaj", Parameters.Valor_PDCReaj, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcReajuste")
				_clause.AddJoinCondition(where)
			End If
			Return where
		End Get
End Property

Public ReadOnly Property Qtde_PDCReaj() As Talledex.UAU.DAL.JoinCondition
	Get
			Dim where As Talledex.UAU.DAL.JoinCondition 
			If _clause.JoinConditions.ContainsKey("Qtde_PDCReaj") Then
				where = _clause.JoinConditions("Qtde_PDCReaj")
			Else
				where = New Talledex.UAU.DAL.JoinCondition("Qtde_PDCReaj", Parameters.Qtde_PDCReaj, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcReajuste")
				_clause.AddJoinCondition(where)
			End If
			Return where
		End Get
End Property

Public ReadOnly Property CodESocial_PDCReaj() As Talledex.UAU.DAL.JoinCondition
	Get
			Dim where As Talledex.UAU.DAL.JoinCondition 
			If _clause.JoinConditions.ContainsKey("CodESocial_PDCReaj") Then
				where = _clause.JoinConditions("CodESocial_PDCReaj")
			Else
				where = New Talledex.UAU.DAL.JoinCondition("CodESocial_PDCReaj", Parameters.CodESocial_PDCReaj, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalcReajuste")
				_clause.AddJoinCondition(where)
			End If
			Return where
		End Get
End Property


Private _clause as JoinParameter
End Class

Public ReadOnly Property TearOff As TearOffJoinParameter
Get
	If _tearOff Is Nothing Then
		' Built over _joinparameter, which the constructor sets; TearOff is only read after
		' construction.
		_tearOff = new TearOffJoinParameter(_joinparameter)
	End If

	Return _tearOff
End Get
End Property

Dim _tearOff As TearOffJoinParameter
#End Region	

Public Sub New(ByVal JParameter As JoinParameter) 
_joinparameter = JParameter
End Sub		

Dim _joinparameter As JoinParameter

''' <summary>
''' This cache lasts only as long as the wrapper. JoinsProxy.Item returns a new JoinClause on each
''' lookup, while the tear-off's dictionary check keeps the conditions unique across wrappers.
''' </summary>
Public ReadOnly Property CodProvDesc_PDCReaj() As Talledex.UAU.DAL.JoinCondition
Get 
	If _CodProvDesc_PDCReaj_J Is Nothing Then
		_CodProvDesc_PDCReaj_J = TearOff.CodProvDesc_PDCReaj
	End If
	Return _CodProvDesc_PDCReaj_J
End Get
End Property
Public ReadOnly Property NumCapRH_PDCReaj() As Talledex.UAU.DAL.JoinCondition
Get 
	If _NumCapRH_PDCReaj_J Is Nothing Then
		_NumCapRH_PDCReaj_J = TearOff.NumCapRH_PDCReaj
	End If
	Return _NumCapRH_PDCReaj_J
End Get
End Property
Public ReadOnly Property DataFolha_PDCReaj() As Talledex.UAU.DAL.JoinCondition
Get 
	If _DataFolha_PDCReaj_J Is Nothing Then
		_DataFolha_PDCReaj_J = TearOff.DataFolha_PDCReaj
	End If
	Return _DataFolha_PDCReaj_J
End Get
End Property
Public ReadOnly Property Valor_PDCReaj() As Talledex.UAU.DAL.JoinCondition
Get 
	If _Valor_PDCReaj_J Is Nothing Then
		_Valor_PDCReaj_J = TearOff.Valor_PDCReaj
	End If
	Return _Valor_PDCReaj_J
End Get
End Property
Public ReadOnly Property Qtde_PDCReaj() As Talledex.UAU.DAL.JoinCondition
Get 
	If _Qtde_PDCReaj_J Is Nothing Then
		_Qtde_PDCReaj_J = TearOff.Qtde_PDCReaj
	End If
	Return _Qtde_PDCReaj_J
End Get
End Property
Public ReadOnly Property CodESocial_PDCReaj() As Talledex.UAU.DAL.JoinCondition
Get 
	If _CodESocial_PDCReaj_J Is Nothing Then
		_CodESocial_PDCReaj_J = TearOff.CodESocial_PDCReaj
	End If
	Return _CodESocial_PDCReaj_J
End Get
End Property


''' <summary>
''' Both result-column calls forward to the wrapped JoinParameter, so their effect is shared by
''' every JoinClause over the same join.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName As String)
_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
_joinparameter.ClearResultColumnFromJoinedTable()
End Sub

Private _CodProvDesc_PDCReaj_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _NumCapRH_PDCReaj_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _DataFolha_PDCReaj_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _Valor_PDCReaj_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _Qtde_PDCReaj_J As Talledex.UAU.DAL.JoinCondition = Nothing
Private _CodESocial_PDCReaj_J As Talledex.UAU.DAL.JoinCondition = Nothing

''' <summary>
''' Removes every condition on the shared JoinParameter, including ones added through
''' other JoinClause wrappers. The cached _J fields are also set back to Nothing.
''' </summary>
Protected Sub ClearJoinConditions()				
_joinparameter.JoinConditions.Clear()
_CodProvDesc_PDCReaj_J = Nothing
_NumCapRH_PDCReaj_J = Nothing
_DataFolha_PDCReaj_J = Nothing
_Valor_PDCReaj_J = Nothing
_Qtde_PDCReaj_J = Nothing
_CodESocial_PDCReaj_J = Nothing
End Sub	

Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause , ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
Dim joinConditionCol As JoinCondition
Dim key As String
If FromJoinClause Is Nothing Then				
	key = ColumnParameter.Name.Replace("@", "")
Else
	key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") +"]"
End If
If _joinparameter.JoinConditions.ContainsKey(key) Then
	joinConditionCol = _joinparameter.JoinConditions(key)			
Else
	' Unlike the tear-off conditions, this passes Nothing as the table-name argument.
	joinConditionCol = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)			
	_joinparameter.AddJoinCondition(joinConditionCol)
End If

Return joinConditionCol
End Function
End Class


''' <summary>
''' The entity's list of joins, registered with Query by the Joins property.
''' </summary>
<ComVisible(False)> Public Class JoinsProxy
Inherits ListJoinsParameter
''' <summary>
''' Returns a fresh JoinClause over the stored JoinParameter for a known alias, and Nothing for an
''' unknown one, so callers must check the result before reading any column.
''' </summary>
Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
Get
	If Me.Contains(JoinedAlias) = True Then
		Return new JoinClause(MyBase.Item(JoinedAlias))
	Else
		Return Nothing
	End If
End Get
End Property
End Class
End Class
