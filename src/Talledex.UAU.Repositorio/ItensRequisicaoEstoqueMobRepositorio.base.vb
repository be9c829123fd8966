' Maps the rows of one table into an in-memory record set built on SqlClientEntity. It gives typed
' and string accessors for each column, builders for where, aggregate and join conditions, and the
' ADO commands the base runs to insert, update and delete. The constructor sets the table name in
' QuerySource, and the loads, the commands and the where conditions all read it. Where, Aggregate
' and Joins are created lazily and register their parameters with the shared Query object, so
' conditions accumulate until a reset or flush. The Info-based methods at the end validate an Info
' object, copy it into the current row or hand it to the base, and keep the loaded rows in step
' after a delete.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is used only through a derived class. Key and identity details come
''' from the GetPrimaryKeyFields and GetIdentityField overrides rather than from each caller.
''' </summary>
Public MustInherit Class _ItensRequisicaoEstoqueMob
    Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource must hold the table name before any load or command is built, because
		' LoadAll, LoadByPrimaryKey, the insert and delete texts and every where condition read
		' it; setting it in the constructor makes it available from the start.
		Me.QuerySource = "ItensRequisicaoEstoqueMob"
	End Sub

    ''' <summary>
    ''' The override only defers to the base; the Info overload further down decides whether to
    ''' reuse a matching row or add one.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

	Public Function LoadAll() As Boolean
	    ' Loads every row and column with no filter or parameters; the text becomes SELECT * FROM
	    ' ItensRequisicaoEstoqueMob, without the brackets that LoadByPrimaryKey and the commands
	    ' put around the name.
	    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	''' <summary>
	''' Loads the rows matching the composite key. The statement is built from three parts: a
	''' declaration prefix from CriaDeclaracaoParametros for the two parameters, the SELECT up to
	''' WHERE, and the key condition from GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumItemReq_reitens As Int64, ByVal NumReqEst_reitens As Int64) As Boolean
		Dim parms As ListDictionary = New ListDictionary
        Dim wherepk As String = ""
        Dim sql As String

        ' NumReqEst_reitens is added before NumItemReq_reitens whatever order the arguments arrive
        ' in, so these two lines, not the signature, fix the parameter order.
        parms.Add(_ItensRequisicaoEstoqueMob.Parameters.NumReqEst_reitens, NumReqEst_reitens)
		parms.Add(_ItensRequisicaoEstoqueMob.Parameters.NumItemReq_reitens, NumItemReq_reitens)
        ' The same declaration helper receives the dictionary here and the command in
        ' GetDeleteCommand; in both places its output begins the SQL text.
        sql = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' wherepk is still empty here, so this text stops at WHERE; the real condition is fetched
        ' on the next line and joined only in the LoadFromSql call. Moving the assignment above
        ' this line would put the condition into the text twice.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherepk

        wherepk = GetWherePrimaryKey()

		' LoadFromSql receives both the full text and the parms dictionary, so the key values
		' travel as parameters instead of being spliced into the string.
		Return MyBase.LoadFromSql(sql & wherepk, parms)
	End Function
	#Region "ColumnNamesCOM"
    ''' <summary>
    ''' zs caches one column-name object per entity; the first call to ColumnNamesCOM creates it and
    ''' every later call returns the same instance.
    ''' </summary>
    Private zs As ItensRequisicaoEstoqueMobColumnNames
    Public Function ColumnNamesCOM() As ItensRequisicaoEstoqueMobColumnNames
        If zs Is Nothing Then zs = New ItensRequisicaoEstoqueMobColumnNames
        Return zs
        End Function
	#End Region
	
    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again rather than caching a shared object, and
    ''' names the parameter after its column with an @ prefix. String columns pass their length: 5
    ''' for the Obra column and 10 for Insumo and Unidade. The SmallInt and BigInt columns pass 0.
    ''' GetInsertCommand strips the @ to get column names, so a parameter name must equal its column
    ''' name once the @ is removed.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters 
	    Public Shared ReadOnly Property NumReqEst_reitens As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumReqEst_reitens", SqlDbType.BigInt, 0)
            End Get
        End Property
	    Public Shared ReadOnly Property NumItemReq_reitens As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumItemReq_reitens", SqlDbType.BigInt, 0)
            End Get
        End Property
	    Public Shared ReadOnly Property EmpresaReqEst_reitens As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaReqEst_reitens", SqlDbType.SmallInt, 0)
            End Get
        End Property
	    Public Shared ReadOnly Property ObraReqEst_reitens As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraReqEst_reitens", SqlDbType.VarChar, 5)
            End Get
        End Property
	    Public Shared ReadOnly Property InsumoItemReq_reitens As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoItemReq_reitens", SqlDbType.VarChar, 10)
            End Get
        End Property
	    Public Shared ReadOnly Property UnidadeItemReq_reitens As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UnidadeItemReq_reitens", SqlDbType.VarChar, 10)
            End Get
        End Property
	    Public Shared ReadOnly Property SaldoItemReq_reitens As UAUADODB.Parameter
            Get
                ' The three Double columns use the DataTypeEnum.adDouble overload with the extra
                ' pair 18 and 9, while the other columns use SqlDbType and a single size.
                Return UAUADODBUtil.CriaADODBAParameter("@SaldoItemReq_reitens", DataTypeEnum.adDouble, 18, 9)
            End Get
        End Property
	    Public Shared ReadOnly Property QuantidadeItemReq_reitens As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QuantidadeItemReq_reitens", DataTypeEnum.adDouble, 18, 9)
            End Get
        End Property
	    Public Shared ReadOnly Property PrecoUnitItemReq_reitens As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PrecoUnitItemReq_reitens", DataTypeEnum.adDouble, 18, 9)
            End Get
        End Property
	    Public Shared ReadOnly Property CasasDecItemReq_reitens As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CasasDecItemReq_reitens", SqlDbType.SmallInt, 0)
            End Get
        End Property
	End Class
	
    ''' <summary>
    ''' Instance properties return the same strings as the ColumnNames constants, for the
    ''' COM-visible side, while ColumnNames itself is marked ComVisible(False).
    ''' </summary>
    <ComClass()>
    Public Class ItensRequisicaoEstoqueMobColumnNames

		Public ReadOnly Property NumReqEst_reitens As String
			Get
			Return "NumReqEst_reitens"
			End Get
		End Property
		Public ReadOnly Property NumItemReq_reitens As String
			Get
			Return "NumItemReq_reitens"
			End Get
		End Property
		Public ReadOnly Property EmpresaReqEst_reitens As String
			Get
			Return "EmpresaReqEst_reitens"
			End Get
		End Property
		Public ReadOnly Property ObraReqEst_reitens As String
			Get
			Return "ObraReqEst_reitens"
			End Get
		End Property
		Public ReadOnly Property InsumoItemReq_reitens As String
			Get
			Return "InsumoItemReq_reitens"
			End Get
		End Property
		Public ReadOnly Property UnidadeItemReq_reitens As String
			Get
			Return "UnidadeItemReq_reitens"
			End Get
		End Property
		Public ReadOnly Property SaldoItemReq_reitens As String
			Get
			Return "SaldoItemReq_reitens"
			End Get
		End Property
		Public ReadOnly Property QuantidadeItemReq_reitens As String
			Get
			Return "QuantidadeItemReq_reitens"
			End Get
		End Property
		Public ReadOnly Property PrecoUnitItemReq_reitens As String
			Get
			Return "PrecoUnitItemReq_reitens"
			End Get
		End Property
		Public ReadOnly Property CasasDecItemReq_reitens As String
			Get
			Return "CasasDecItemReq_reitens"
			End Get
		End Property
		
    End Class

    ''' <summary>
    ''' These are the compile-time names of the ten columns. The where and aggregate builders use
    ''' them as the column text of each condition, so renaming a column means changing this string
    ''' and the parameter name in Parameters together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
		
		Public Const NumReqEst_reitens As String = "NumReqEst_reitens"
		Public Const NumItemReq_reitens As String = "NumItemReq_reitens"
		Public Const EmpresaReqEst_reitens As String = "EmpresaReqEst_reitens"
		Public Const ObraReqEst_reitens As String = "ObraReqEst_reitens"
		Public Const InsumoItemReq_reitens As String = "InsumoItemReq_reitens"
		Public Const UnidadeItemReq_reitens As String = "UnidadeItemReq_reitens"
		Public Const SaldoItemReq_reitens As String = "SaldoItemReq_reitens"
		Public Const QuantidadeItemReq_reitens As String = "QuantidadeItemReq_reitens"
		Public Const PrecoUnitItemReq_reitens As String = "PrecoUnitItemReq_reitens"
		Public Const CasasDecItemReq_reitens As String = "CasasDecItemReq_reitens"
		
   End Class

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot, together with
    ''' the literal column name, to GetField, so the slot and the name must stay paired.
    ''' </summary>
    Private Class MyFields
		Public Property NumReqEst_reitens As UAUADODB.Field
		Public Property NumItemReq_reitens As UAUADODB.Field
		Public Property EmpresaReqEst_reitens As UAUADODB.Field
		Public Property ObraReqEst_reitens As UAUADODB.Field
		Public Property InsumoItemReq_reitens As UAUADODB.Field
		Public Property UnidadeItemReq_reitens As UAUADODB.Field
		Public Property SaldoItemReq_reitens As UAUADODB.Field
		Public Property QuantidadeItemReq_reitens As UAUADODB.Field
		Public Property PrecoUnitItemReq_reitens As UAUADODB.Field
		Public Property CasasDecItemReq_reitens As UAUADODB.Field
	End Class
	
    ''' <summary>
    ''' One MyFields per entity instance, shared by all the typed and string accessors below.
    ''' </summary>
    Private fields As New MyFields

#Region "Properties"
    ''' <summary>
    ''' The typed accessors read and write the current row through base helpers chosen by column
    ''' type: GetLong/SetLong for the two BigInt columns, GetShort/SetShort for the SmallInt ones,
    ''' GetString for VarChar and GetDouble for the Double columns. They act on whatever row the
    ''' view is positioned at, so Item, Rewind or a find must place the cursor first.
    ''' </summary>
    Public Overridable Property [NumReqEst_reitens] As Int64
		Get
			Return MyBase.GetLong(Me.GetField(fields.NumReqEst_reitens, "NumReqEst_reitens"))
		End Get
		Set(ByVal value As Int64)
			MyBase.SetLong(Me.GetField(fields.NumReqEst_reitens, "NumReqEst_reitens"), value)
		End Set
	End Property
    Public Overridable Property [NumItemReq_reitens] As Int64
		Get
			Return MyBase.GetLong(Me.GetField(fields.NumItemReq_reitens, "NumItemReq_reitens"))
		End Get
		Set(ByVal value As Int64)
			MyBase.SetLong(Me.GetField(fields.NumItemReq_reitens, "NumItemReq_reitens"), value)
		End Set
	End Property
    Public Overridable Property [EmpresaReqEst_reitens] As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.EmpresaReqEst_reitens, "EmpresaReqEst_reitens"))
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(Me.GetField(fields.EmpresaReqEst_reitens, "EmpresaReqEst_reitens"), value)
		End Set
	End Property
    Public Overridable Property [ObraReqEst_reitens] As String
		Get
			Return MyBase.GetString(Me.GetField(fields.ObraReqEst_reitens, "ObraReqEst_reitens"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(Me.GetField(fields.ObraReqEst_reitens, "ObraReqEst_reitens"), value)
		End Set
	End Property
    Public Overridable Property [InsumoItemReq_reitens] As String
		Get
			Return MyBase.GetString(Me.GetField(fields.InsumoItemReq_reitens, "InsumoItemReq_reitens"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(Me.GetField(fields.InsumoItemReq_reitens, "InsumoItemReq_reitens"), value)
		End Set
	End Property
    Public Overridable Property [UnidadeItemReq_reitens] As String
		Get
			Return MyBase.GetString(Me.GetField(fields.UnidadeItemReq_reitens, "UnidadeItemReq_reitens"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(Me.GetField(fields.UnidadeItemReq_reitens, "UnidadeItemReq_reitens"), value)
		End Set
	End Property
    Public Overridable Property [SaldoItemReq_reitens] As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.SaldoItemReq_reitens, "SaldoItemReq_reitens"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(Me.GetField(fields.SaldoItemReq_reitens, "SaldoItemReq_reitens"), value)
		End Set
	End Property
    Public Overridable Property [QuantidadeItemReq_reitens] As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.QuantidadeItemReq_reitens, "QuantidadeItemReq_reitens"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(Me.GetField(fields.QuantidadeItemReq_reitens, "QuantidadeItemReq_reitens"), value)
		End Set
	End Property
    Public Overridable Property [PrecoUnitItemReq_reitens] As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.PrecoUnitItemReq_reitens, "PrecoUnitItemReq_reitens"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(Me.GetField(fields.PrecoUnitItemReq_reitens, "PrecoUnitItemReq_reitens"), value)
		End Set
	End Property
    Public Overridable Property [CasasDecItemReq_reitens] As Int16
		Get
			Return MyBase.GetShort(Me.GetField(fields.CasasDecItemReq_reitens, "CasasDecItemReq_reitens"))
		End Get
		Set(ByVal value As Int16)
			MyBase.SetShort(Me.GetField(fields.CasasDecItemReq_reitens, "CasasDecItemReq_reitens"), value)
		End Set
	End Property
	

    ''' <summary>
    ''' String view of NumReqEst_reitens. A null column reads back as an empty string, and assigning
    ''' an empty string sets the column to null instead of storing a value. Because VB string
    ''' equality treats Nothing as equal to String.Empty, assigning Nothing also nulls the column.
    ''' Any other text goes through SetLongAsString and then through the typed setter.
    ''' </summary>
    Public Overridable Property [s_NumReqEst_reitens] As String
        Get
            If Me.IsColumnNull("NumReqEst_reitens") Then
                Return String.Empty
            End If
            Return MyBase.GetLongAsString(Me.GetField(fields.NumReqEst_reitens, "NumReqEst_reitens"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumReqEst_reitens")
            Else
                Me.[NumReqEst_reitens] = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property
	
    Public Overridable Property [s_NumItemReq_reitens] As String
        Get
            If Me.IsColumnNull("NumItemReq_reitens") Then
                Return String.Empty
            End If
            Return MyBase.GetLongAsString(Me.GetField(fields.NumItemReq_reitens, "NumItemReq_reitens"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumItemReq_reitens")
            Else
                Me.[NumItemReq_reitens] = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property
	
    Public Overridable Property [s_EmpresaReqEst_reitens] As String
        Get
            If Me.IsColumnNull("EmpresaReqEst_reitens") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(Me.GetField(fields.EmpresaReqEst_reitens, "EmpresaReqEst_reitens"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("EmpresaReqEst_reitens")
            Else
                Me.[EmpresaReqEst_reitens] = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' For the VarChar columns the empty-string rule means an empty code cannot be stored through
    ''' this property. s_ObraReqEst_reitens = "" leaves the column null, and the getter then returns
    ''' "" again, so through this property null and empty look the same.
    ''' </summary>
    Public Overridable Property [s_ObraReqEst_reitens] As String
        Get
            If Me.IsColumnNull("ObraReqEst_reitens") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.ObraReqEst_reitens, "ObraReqEst_reitens"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ObraReqEst_reitens")
            Else
                Me.[ObraReqEst_reitens] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
	
    Public Overridable Property [s_InsumoItemReq_reitens] As String
        Get
            If Me.IsColumnNull("InsumoItemReq_reitens") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.InsumoItemReq_reitens, "InsumoItemReq_reitens"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("InsumoItemReq_reitens")
            Else
                Me.[InsumoItemReq_reitens] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
	
    Public Overridable Property [s_UnidadeItemReq_reitens] As String
        Get
            If Me.IsColumnNull("UnidadeItemReq_reitens") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.UnidadeItemReq_reitens, "UnidadeItemReq_reitens"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UnidadeItemReq_reitens")
            Else
                Me.[UnidadeItemReq_reitens] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Zero stays distinct from null here: assigning "0" stores zero through SetDoubleAsString and
    ''' reads back through GetDoubleAsString, while "" stores null and reads back as "".
    ''' </summary>
    Public Overridable Property [s_SaldoItemReq_reitens] As String
        Get
            If Me.IsColumnNull("SaldoItemReq_reitens") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(Me.GetField(fields.SaldoItemReq_reitens, "SaldoItemReq_reitens"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("SaldoItemReq_reitens")
            Else
                Me.[SaldoItemReq_reitens] = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
	
    Public Overridable Property [s_QuantidadeItemReq_reitens] As String
        Get
            If Me.IsColumnNull("QuantidadeItemReq_reitens") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(Me.GetField(fields.QuantidadeItemReq_reitens, "QuantidadeItemReq_reitens"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("QuantidadeItemReq_reitens")
            Else
                Me.[QuantidadeItemReq_reitens] = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
	
    Public Overridable Property [s_PrecoUnitItemReq_reitens] As String
        Get
            If Me.IsColumnNull("PrecoUnitItemReq_reitens") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(Me.GetField(fields.PrecoUnitItemReq_reitens, "PrecoUnitItemReq_reitens"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PrecoUnitItemReq_reitens")
            Else
                Me.[PrecoUnitItemReq_reitens] = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' CasasDecItemReq_reitens is a SmallInt, so converted text must end up within the Int16 range,
    ''' -32768 to 32767, for the typed setter to accept it.
    ''' </summary>
    Public Overridable Property [s_CasasDecItemReq_reitens] As String
        Get
            If Me.IsColumnNull("CasasDecItemReq_reitens") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(Me.GetField(fields.CasasDecItemReq_reitens, "CasasDecItemReq_reitens"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CasasDecItemReq_reitens")
            Else
                Me.[CasasDecItemReq_reitens] = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
	
#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' _whereClause is built on the first read of Where and then reused, so every condition added
    ''' through it goes into this entity's Query until WhereClauseReset flushes them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where()As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property
    ''' <summary>
    ''' Offers two ways to add a condition for each column. The plain property registers once and
    ''' returns the cached WhereParameter on later reads, while TearOff registers a new
    ''' WhereParameter on every read. Reading Where.NumReqEst_reitens twice gives one equality
    ''' condition, but reading Where.TearOff.NumReqEst_reitens twice gives two, which is how a
    ''' second condition on the same column is built.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' TearOff itself is created once per WhereClause; only its column properties create new
        ''' parameters.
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
        ''' Each getter builds a WhereParameter from the column name, a newly requested Parameter
        ''' and Operand.Equal, and passes it straight to AddWhereParemeter under QuerySource. The
        ''' caller then works on the same object that was handed to the query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
		Public ReadOnly Property NumReqEst_reitens() As WhereParameter
			Get
				' The condition is registered before it is returned, so merely reading this
				' property adds it to the query, even if the caller never sets a value.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReqEst_reitens, Parameters.NumReqEst_reitens, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumItemReq_reitens() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumItemReq_reitens, Parameters.NumItemReq_reitens, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaReqEst_reitens() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaReqEst_reitens, Parameters.EmpresaReqEst_reitens, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraReqEst_reitens() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraReqEst_reitens, Parameters.ObraReqEst_reitens, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InsumoItemReq_reitens() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoItemReq_reitens, Parameters.InsumoItemReq_reitens, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UnidadeItemReq_reitens() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidadeItemReq_reitens, Parameters.UnidadeItemReq_reitens, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SaldoItemReq_reitens() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.SaldoItemReq_reitens, Parameters.SaldoItemReq_reitens, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QuantidadeItemReq_reitens() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.QuantidadeItemReq_reitens, Parameters.QuantidadeItemReq_reitens, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PrecoUnitItemReq_reitens() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoUnitItemReq_reitens, Parameters.PrecoUnitItemReq_reitens, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CasasDecItemReq_reitens() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CasasDecItemReq_reitens, Parameters.CasasDecItemReq_reitens, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
				Return where
			End Get
		End Property

			
            Private _clause as WhereClause
        End Class
        #End Region	

		''' <summary>
		''' The first read goes through TearOff, which registers the condition; later reads return
		''' the cached object without adding another.
		''' </summary>
		Public ReadOnly Property NumReqEst_reitens() As WhereParameter 
			Get
				If _NumReqEst_reitens_W Is Nothing Then
					_NumReqEst_reitens_W = TearOff.NumReqEst_reitens
				End If
				Return _NumReqEst_reitens_W
			End Get
		End Property

		Public ReadOnly Property NumItemReq_reitens() As WhereParameter 
			Get
				If _NumItemReq_reitens_W Is Nothing Then
					_NumItemReq_reitens_W = TearOff.NumItemReq_reitens
				End If
				Return _NumItemReq_reitens_W
			End Get
		End Property

		Public ReadOnly Property EmpresaReqEst_reitens() As WhereParameter 
			Get
				If _EmpresaReqEst_reitens_W Is Nothing Then
					_EmpresaReqEst_reitens_W = TearOff.EmpresaReqEst_reitens
				End If
				Return _EmpresaReqEst_reitens_W
			End Get
		End Property

		Public ReadOnly Property ObraReqEst_reitens() As WhereParameter 
			Get
				If _ObraReqEst_reitens_W Is Nothing Then
					_ObraReqEst_reitens_W = TearOff.ObraReqEst_reitens
				End If
				Return _ObraReqEst_reitens_W
			End Get
		End Property

		Public ReadOnly Property InsumoItemReq_reitens() As WhereParameter 
			Get
				If _InsumoItemReq_reitens_W Is Nothing Then
					_InsumoItemReq_reitens_W = TearOff.InsumoItemReq_reitens
				End If
				Return _InsumoItemReq_reitens_W
			End Get
		End Property

		Public ReadOnly Property UnidadeItemReq_reitens() As WhereParameter 
			Get
				If _UnidadeItemReq_reitens_W Is Nothing Then
					_UnidadeItemReq_reitens_W = TearOff.UnidadeItemReq_reitens
				End If
				Return _UnidadeItemReq_reitens_W
			End Get
		End Property

		Public ReadOnly Property SaldoItemReq_reitens() As WhereParameter 
			Get
				If _SaldoItemReq_reitens_W Is Nothing Then
					_SaldoItemReq_reitens_W = TearOff.SaldoItemReq_reitens
				End If
				Return _SaldoItemReq_reitens_W
			End Get
		End Property

		Public ReadOnly Property QuantidadeItemReq_reitens() As WhereParameter 
			Get
				If _QuantidadeItemReq_reitens_W Is Nothing Then
					_QuantidadeItemReq_reitens_W = TearOff.QuantidadeItemReq_reitens
				End If
				Return _QuantidadeItemReq_reitens_W
			End Get
		End Property

		Public ReadOnly Property PrecoUnitItemReq_reitens() As WhereParameter 
			Get
				If _PrecoUnitItemReq_reitens_W Is Nothing Then
					_PrecoUnitItemReq_reitens_W = TearOff.PrecoUnitItemReq_reitens
				End If
				Return _PrecoUnitItemReq_reitens_W
			End Get
		End Property

		Public ReadOnly Property CasasDecItemReq_reitens() As WhereParameter 
			Get
				If _CasasDecItemReq_reitens_W Is Nothing Then
					_CasasDecItemReq_reitens_W = TearOff.CasasDecItemReq_reitens
				End If
				Return _CasasDecItemReq_reitens_W
			End Get
		End Property

		''' <summary>
		''' These caches track what has been registered. WhereClauseReset must clear them along with
		''' the query's list, or a later read would return a parameter that is no longer in the
		''' query.
		''' </summary>
		Private _NumReqEst_reitens_W As WhereParameter = Nothing
		Private _NumItemReq_reitens_W As WhereParameter = Nothing
		Private _EmpresaReqEst_reitens_W As WhereParameter = Nothing
		Private _ObraReqEst_reitens_W As WhereParameter = Nothing
		Private _InsumoItemReq_reitens_W As WhereParameter = Nothing
		Private _UnidadeItemReq_reitens_W As WhereParameter = Nothing
		Private _SaldoItemReq_reitens_W As WhereParameter = Nothing
		Private _QuantidadeItemReq_reitens_W As WhereParameter = Nothing
		Private _PrecoUnitItemReq_reitens_W As WhereParameter = Nothing
		Private _CasasDecItemReq_reitens_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clears the ten caches and then calls FlushWhereParameters on the entity's Query. Both
        ''' steps are needed: flushing alone would leave cached parameters that are never registered
        ''' again, and clearing alone would leave the old conditions in force.
        ''' </summary>
        Public Sub WhereClauseReset()

		_NumReqEst_reitens_W = Nothing
		_NumItemReq_reitens_W = Nothing
		_EmpresaReqEst_reitens_W = Nothing
		_ObraReqEst_reitens_W = Nothing
		_InsumoItemReq_reitens_W = Nothing
		_UnidadeItemReq_reitens_W = Nothing
		_SaldoItemReq_reitens_W = Nothing
		_QuantidadeItemReq_reitens_W = Nothing
		_PrecoUnitItemReq_reitens_W = Nothing
		_CasasDecItemReq_reitens_W = Nothing
				Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Same lazy pattern as Where: one AggregateClause per entity, whose parameters go into Query
    ''' through AddAggregateParameter until AggregateClauseReset flushes them.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property

	Private _aggregateClause As AggregateClause = Nothing
    <System.Runtime.InteropServices.ComVisible(False)>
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
		<System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property NumReqEst_reitens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReqEst_reitens, Parameters.NumReqEst_reitens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumItemReq_reitens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumItemReq_reitens, Parameters.NumItemReq_reitens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaReqEst_reitens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaReqEst_reitens, Parameters.EmpresaReqEst_reitens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraReqEst_reitens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraReqEst_reitens, Parameters.ObraReqEst_reitens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InsumoItemReq_reitens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoItemReq_reitens, Parameters.InsumoItemReq_reitens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UnidadeItemReq_reitens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidadeItemReq_reitens, Parameters.UnidadeItemReq_reitens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SaldoItemReq_reitens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SaldoItemReq_reitens, Parameters.SaldoItemReq_reitens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QuantidadeItemReq_reitens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QuantidadeItemReq_reitens, Parameters.QuantidadeItemReq_reitens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PrecoUnitItemReq_reitens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoUnitItemReq_reitens, Parameters.PrecoUnitItemReq_reitens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CasasDecItemReq_reitens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CasasDecItemReq_reitens, Parameters.CasasDecItemReq_reitens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause

		End Class
		#End Region	

		''' <summary>
		''' Cached after the first read, so a second read returns the same aggregate instead of
		''' registering another.
		''' </summary>
		Public ReadOnly Property NumReqEst_reitens() As AggregateParameter 
			Get
				If _NumReqEst_reitens_W Is Nothing Then
					_NumReqEst_reitens_W = TearOff.NumReqEst_reitens
				End If
				Return _NumReqEst_reitens_W
			End Get
		End Property

		Public ReadOnly Property NumItemReq_reitens() As AggregateParameter 
			Get
				If _NumItemReq_reitens_W Is Nothing Then
					_NumItemReq_reitens_W = TearOff.NumItemReq_reitens
				End If
				Return _NumItemReq_reitens_W
			End Get
		End Property

		Public ReadOnly Property EmpresaReqEst_reitens() As AggregateParameter 
			Get
				If _EmpresaReqEst_reitens_W Is Nothing Then
					_EmpresaReqEst_reitens_W = TearOff.EmpresaReqEst_reitens
				End If
				Return _EmpresaReqEst_reitens_W
			End Get
		End Property

		Public ReadOnly Property ObraReqEst_reitens() As AggregateParameter 
			Get
				If _ObraReqEst_reitens_W Is Nothing Then
					_ObraReqEst_reitens_W = TearOff.ObraReqEst_reitens
				End If
				Return _ObraReqEst_reitens_W
			End Get
		End Property

		Public ReadOnly Property InsumoItemReq_reitens() As AggregateParameter 
			Get
				If _InsumoItemReq_reitens_W Is Nothing Then
					_InsumoItemReq_reitens_W = TearOff.InsumoItemReq_reitens
				End If
				Return _InsumoItemReq_reitens_W
			End Get
		End Property

		Public ReadOnly Property UnidadeItemReq_reitens() As AggregateParameter 
			Get
				If _UnidadeItemReq_reitens_W Is Nothing Then
					_UnidadeItemReq_reitens_W = TearOff.UnidadeItemReq_reitens
				End If
				Return _UnidadeItemReq_reitens_W
			End Get
		End Property

		Public ReadOnly Property SaldoItemReq_reitens() As AggregateParameter 
			Get
				If _SaldoItemReq_reitens_W Is Nothing Then
					_SaldoItemReq_reitens_W = TearOff.SaldoItemReq_reitens
				End If
				Return _SaldoItemReq_reitens_W
			End Get
		End Property

		Public ReadOnly Property QuantidadeItemReq_reitens() As AggregateParameter 
			Get
				If _QuantidadeItemReq_reitens_W Is Nothing Then
					_QuantidadeItemReq_reitens_W = TearOff.QuantidadeItemReq_reitens
				End If
				Return _QuantidadeItemReq_reitens_W
			End Get
		End Property

		Public ReadOnly Property PrecoUnitItemReq_reitens() As AggregateParameter 
			Get
				If _PrecoUnitItemReq_reitens_W Is Nothing Then
					_PrecoUnitItemReq_reitens_W = TearOff.PrecoUnitItemReq_reitens
				End If
				Return _PrecoUnitItemReq_reitens_W
			End Get
		End Property

		Public ReadOnly Property CasasDecItemReq_reitens() As AggregateParameter 
			Get
				If _CasasDecItemReq_reitens_W Is Nothing Then
					_CasasDecItemReq_reitens_W = TearOff.CasasDecItemReq_reitens
				End If
				Return _CasasDecItemReq_reitens_W
			End Get
		End Property

		Private _NumReqEst_reitens_W As AggregateParameter = Nothing
		Private _NumItemReq_reitens_W As AggregateParameter = Nothing
		Private _EmpresaReqEst_reitens_W As AggregateParameter = Nothing
		Private _ObraReqEst_reitens_W As AggregateParameter = Nothing
		Private _InsumoItemReq_reitens_W As AggregateParameter = Nothing
		Private _UnidadeItemReq_reitens_W As AggregateParameter = Nothing
		Private _SaldoItemReq_reitens_W As AggregateParameter = Nothing
		Private _QuantidadeItemReq_reitens_W As AggregateParameter = Nothing
		Private _PrecoUnitItemReq_reitens_W As AggregateParameter = Nothing
		Private _CasasDecItemReq_reitens_W As AggregateParameter = Nothing

		
        ''' <summary>
        ''' Clears the cached aggregates and flushes the query's aggregate list in one step, for the
        ''' same reason as WhereClauseReset. Where conditions are left untouched.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_NumReqEst_reitens_W = Nothing
		_NumItemReq_reitens_W = Nothing
		_EmpresaReqEst_reitens_W = Nothing
		_ObraReqEst_reitens_W = Nothing
		_InsumoItemReq_reitens_W = Nothing
		_UnidadeItemReq_reitens_W = Nothing
		_SaldoItemReq_reitens_W = Nothing
		_QuantidadeItemReq_reitens_W = Nothing
		_PrecoUnitItemReq_reitens_W = Nothing
		_CasasDecItemReq_reitens_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region	

	''' <summary>
	''' Builds a parameterised INSERT followed by an identity fetch. CreateParameters adds ten
	''' parameters with NumItemReq_reitens last. The loop turns the other nine into column and
	''' placeholder lists, and the final ? in the text binds the output parameter. The ? markers are
	''' positional, so the nine values and the identity land in the right places only while
	''' NumItemReq_reitens stays last.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	    Dim cmd As UAUADODB.Command = New CommandClass
	    
	    Dim cols As StringBuilder = New StringBuilder
	    Dim vals As StringBuilder = New StringBuilder
        
	    ' adCmdText makes ADO run CommandText as a SQL statement rather than as a table or
	    ' procedure name.
	    cmd.CommandType = CommandTypeEnum.adCmdText
	    
	    CreateParameters(cmd)
	                
        ' Com SqlClient não temos como pegar o último ID inserido 
        ' como parametro OutPut
        ' Assim removo da lista de inserção o Autonúmero
        ' E adiciono a declaração da variavel para guardar o ID inserido

	    For Each p As Parameter In cmd.Parameters
	        ' Column names come from stripping @ from each parameter name, so @ObraReqEst_reitens
	        ' becomes [ObraReqEst_reitens]. Each entry carries a trailing comma, which the
	        ' ToString(0, Length - 1) calls below drop.
	        If p.Name <> Parameters.NumItemReq_reitens.Name Then
	            cols.Append("[" & p.Name.Replace("@", "") & "],")
	            vals.Append("?,")
	        End If
	    Next
	    
	    Dim objInt = New ParameterClass
	    ' Marked as output so that the value selected from SCOPE_IDENTITY() comes back in this
	    ' parameter after execution instead of being sent in.
	    cmd.Parameters(Parameters.NumItemReq_reitens.Name).Direction = ParameterDirectionEnum.adParamOutput
		
	    ' With nine value columns the text reads INSERT INTO [ItensRequisicaoEstoqueMob]
	    ' ([NumReqEst_reitens],...,[CasasDecItemReq_reitens]) VALUES (?,?,?,?,?,?,?,?,?) SELECT ?
	    ' = SCOPE_IDENTITY(). SCOPE_IDENTITY returns the identity created in the same scope, so
	    ' inserts made elsewhere do not change it.
	    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
	        New Object() {Me.QuerySource, cols.ToString(0, cols.Length - 1), vals.ToString(0, vals.Length - 1), "?"})

	    Return cmd
	End Function
    
    ''' <summary>
    ''' Uses the same ten parameters, key included, and leaves the SET and WHERE text to the base's
    ''' GetSQLUpdate, which receives the parameter collection. Reordering CreateParameters therefore
    ''' also changes what that helper is given.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        
        Dim cmd As UAUADODB.Command = new CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' Cria a coleção de Parâmetros
        CreateParameters(cmd)
        
        ' SQL
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
        Return cmd
    End Function

    ''' <summary>
    ''' A delete needs only the two key parameters, appended as NumReqEst_reitens then
    ''' NumItemReq_reitens. The text ends with the base's key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cols As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = new CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

       
        cmd.Parameters.Append(Parameters.NumReqEst_reitens)
        cmd.Parameters.Append(Parameters.NumItemReq_reitens)

        ' CommandText is first set to the parameter declarations and the DELETE is then appended,
        ' so the declarations always come before the statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Single source of the parameter set for both insert and update. NumItemReq_reitens must
    ''' remain the last Append, because GetInsertCommand skips it in the column list and binds it to
    ''' the final ? of the SELECT.
    ''' </summary>
    private Sub CreateParameters(ByVal cmd as UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumReqEst_reitens)
        cmd.Parameters.Append(Parameters.EmpresaReqEst_reitens)
        cmd.Parameters.Append(Parameters.ObraReqEst_reitens)
        cmd.Parameters.Append(Parameters.InsumoItemReq_reitens)
        cmd.Parameters.Append(Parameters.UnidadeItemReq_reitens)
        cmd.Parameters.Append(Parameters.SaldoItemReq_reitens)
        cmd.Parameters.Append(Parameters.QuantidadeItemReq_reitens)
        cmd.Parameters.Append(Parameters.PrecoUnitItemReq_reitens)
        cmd.Parameters.Append(Parameters.CasasDecItemReq_reitens)
        cmd.Parameters.Append(Parameters.NumItemReq_reitens)
    End Sub

    ''' <summary>
    ''' Key columns the base uses for its key conditions and lookups. The key is the pair, so every
    ''' delete or lookup needs both values, as the two-argument Delete shows.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
    	Return New String() {"NumItemReq_reitens", "NumReqEst_reitens"}
    End Function

    ''' <summary>
    ''' The identity column read back after an insert. It matches the parameter GetInsertCommand
    ''' marks as output, and AddNew(Info) does not copy it.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
		Return "NumItemReq_reitens"
    End Function

 	''' <summary>
 	''' This positions the cursor by walking forward from the first row, so the cost grows with
 	''' Index. Index is zero-based: 0 or a negative value stays on the first row, and 3 ends on the
 	''' fourth row. Any Index at or past RowCount moves to the last row. With RowCount 5 and Index 7
 	''' the loop runs four times and leaves the view on the last row.
 	''' </summary>
 	Public Sub Item(ByVal Index As Int32)
    	' With RowCount 0 any Index is at or past the count, so Rewind runs and the loop bounds 0
    	' to -2 perform no steps.
    	If Index >= Me.RowCount Then
    		Me.Rewind()
    		Dim ix As Int32
			' Stops at RowCount - 2 because Rewind already sits on the first row, and RowCount - 1
			' moves reach the last row.
			For ix = 0 To Me.RowCount - 2
				Me.MoveNext
			Next 
    	ElseIf Index <= 0 Then
    		Me.Rewind()
    	Else
    		Me.Rewind()

			Dim ix As Int32
			' Index moves from the first row reach the zero-based row Index; Index 2 runs ix = 0
			' and 1.
			For ix = 0 To Index - 1
				Me.MoveNext
			Next 
		End If
    End Sub

#Region "JoinClause"
	''' <summary>
	''' The proxy is created and passed to Query.SetJoins only on the first read; later reads return
	''' the same registered list without touching Query again.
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
    
    Private _joins As JoinsProxy = Nothing
    
    ''' <summary>
    ''' Wraps one JoinParameter. Its column properties cache a JoinCondition per wrapper, but the
    ''' JoinsProxy indexer returns a new JoinClause on every lookup, so that cache lasts only while
    ''' the caller keeps the wrapper. The tear-off still finds existing conditions by key, so
    ''' repeated lookups reuse a condition instead of adding a copy.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
        
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
        
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are added to and cleared on the JoinParameter itself, so they remain
        ''' after this wrapper is discarded.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        
        ''' <summary>
        ''' Clears the parameter's conditions and the ten cached references together. Clearing only
        ''' the dictionary would leave cached conditions that no longer belong to the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumReqEst_reitens_J = Nothing
            _NumItemReq_reitens_J = Nothing
            _EmpresaReqEst_reitens_J = Nothing
            _ObraReqEst_reitens_J = Nothing
            _InsumoItemReq_reitens_J = Nothing
            _UnidadeItemReq_reitens_J = Nothing
            _SaldoItemReq_reitens_J = Nothing
            _QuantidadeItemReq_reitens_J = Nothing
            _PrecoUnitItemReq_reitens_J = Nothing
            _CasasDecItemReq_reitens_J = Nothing
        End Sub
        
        ''' <summary>
        ''' Finds or creates a condition keyed by its left-hand text. Without FromJoinClause the key
        ''' is the bare column, so AddJoinCondition(Nothing, Parameters.NumReqEst_reitens) yields
        ''' NumReqEst_reitens, the same key the NumReqEst_reitens property uses. With a
        ''' FromJoinClause aliased R, the key is [R].[NumReqEst_reitens].
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim left As String
            
            If FromJoinClause Is Nothing Then
                left = ColumnParameter.Name.Replace("@","")
            Else
                left = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If
            
            ' When the key already exists, the stored condition is returned unchanged, so the
            ' Operand passed on a second call for the same key is ignored.
            If _joinparameter.JoinConditions.ContainsKey(left) Then
                jc = _joinparameter.JoinConditions(left)
            Else
                ' A new condition gets an empty third argument and Nothing as its last argument,
                ' whereas the tear-off properties pass the table name there.
                jc = New JoinCondition(left, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If
            
            Return jc
        End Function
        

		

		''' <summary>
		''' Cached per wrapper; the first read defers to the tear-off, which reuses or adds the
		''' condition keyed by the column name.
		''' </summary>
		Public ReadOnly Property NumReqEst_reitens() As JoinCondition
			Get
				If _NumReqEst_reitens_J Is Nothing Then
					_NumReqEst_reitens_J = TearOff.NumReqEst_reitens
				End If
				Return _NumReqEst_reitens_J
			End Get
		End Property

		Public ReadOnly Property NumItemReq_reitens() As JoinCondition
			Get
				If _NumItemReq_reitens_J Is Nothing Then
					_NumItemReq_reitens_J = TearOff.NumItemReq_reitens
				End If
				Return _NumItemReq_reitens_J
			End Get
		End Property

		Public ReadOnly Property EmpresaReqEst_reitens() As JoinCondition
			Get
				If _EmpresaReqEst_reitens_J Is Nothing Then
					_EmpresaReqEst_reitens_J = TearOff.EmpresaReqEst_reitens
				End If
				Return _EmpresaReqEst_reitens_J
			End Get
		End Property

		Public ReadOnly Property ObraReqEst_reitens() As JoinCondition
			Get
				If _ObraReqEst_reitens_J Is Nothing Then
					_ObraReqEst_reitens_J = TearOff.ObraReqEst_reitens
				End If
				Return _ObraReqEst_reitens_J
			End Get
		End Property

		Public ReadOnly Property InsumoItemReq_reitens() As JoinCondition
			Get
				If _InsumoItemReq_reitens_J Is Nothing Then
					_InsumoItemReq_reitens_J = TearOff.InsumoItemReq_reitens
				End If
				Return _InsumoItemReq_reitens_J
			End Get
		End Property

		Public ReadOnly Property UnidadeItemReq_reitens() As JoinCondition
			Get
				If _UnidadeItemReq_reitens_J Is Nothing Then
					_UnidadeItemReq_reitens_J = TearOff.UnidadeItemReq_reitens
				End If
				Return _UnidadeItemReq_reitens_J
			End Get
		End Property

		Public ReadOnly Property SaldoItemReq_reitens() As JoinCondition
			Get
				If _SaldoItemReq_reitens_J Is Nothing Then
					_SaldoItemReq_reitens_J = TearOff.SaldoItemReq_reitens
				End If
				Return _SaldoItemReq_reitens_J
			End Get
		End Property

		Public ReadOnly Property QuantidadeItemReq_reitens() As JoinCondition
			Get
				If _QuantidadeItemReq_reitens_J Is Nothing Then
					_QuantidadeItemReq_reitens_J = TearOff.QuantidadeItemReq_reitens
				End If
				Return _QuantidadeItemReq_reitens_J
			End Get
		End Property

		Public ReadOnly Property PrecoUnitItemReq_reitens() As JoinCondition
			Get
				If _PrecoUnitItemReq_reitens_J Is Nothing Then
					_PrecoUnitItemReq_reitens_J = TearOff.PrecoUnitItemReq_reitens
				End If
				Return _PrecoUnitItemReq_reitens_J
			End Get
		End Property

		Public ReadOnly Property CasasDecItemReq_reitens() As JoinCondition
			Get
				If _CasasDecItemReq_reitens_J Is Nothing Then
					_CasasDecItemReq_reitens_J = TearOff.CasasDecItemReq_reitens
				End If
				Return _CasasDecItemReq_reitens_J
			End Get
		End Property


		Private _NumReqEst_reitens_J As JoinCondition = Nothing
		Private _NumItemReq_reitens_J As JoinCondition = Nothing
		Private _EmpresaReqEst_reitens_J As JoinCondition = Nothing
		Private _ObraReqEst_reitens_J As JoinCondition = Nothing
		Private _InsumoItemReq_reitens_J As JoinCondition = Nothing
		Private _UnidadeItemReq_reitens_J As JoinCondition = Nothing
		Private _SaldoItemReq_reitens_J As JoinCondition = Nothing
		Private _QuantidadeItemReq_reitens_J As JoinCondition = Nothing
		Private _PrecoUnitItemReq_reitens_J As JoinCondition = Nothing
		Private _CasasDecItemReq_reitens_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Looks up each column by its bare name in the JoinParameter's conditions and adds an
		''' Equal condition, tagged with the table name, only when none exists. Reading a property
		''' here therefore never duplicates a condition, unlike the where and aggregate tear-offs.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		Public ReadOnly Property NumReqEst_reitens() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumReqEst_reitens") Then
					jc = Me._clause.JoinConditions("NumReqEst_reitens")
				Else
					jc = New JoinCondition("NumReqEst_reitens", Parameters.NumReqEst_reitens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicaoEstoqueMob")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property NumItemReq_reitens() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumItemReq_reitens") Then
					jc = Me._clause.JoinConditions("NumItemReq_reitens")
				Else
					jc = New JoinCondition("NumItemReq_reitens", Parameters.NumItemReq_reitens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicaoEstoqueMob")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property EmpresaReqEst_reitens() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("EmpresaReqEst_reitens") Then
					jc = Me._clause.JoinConditions("EmpresaReqEst_reitens")
				Else
					jc = New JoinCondition("EmpresaReqEst_reitens", Parameters.EmpresaReqEst_reitens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicaoEstoqueMob")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property ObraReqEst_reitens() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("ObraReqEst_reitens") Then
					jc = Me._clause.JoinConditions("ObraReqEst_reitens")
				Else
					jc = New JoinCondition("ObraReqEst_reitens", Parameters.ObraReqEst_reitens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicaoEstoqueMob")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property InsumoItemReq_reitens() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("InsumoItemReq_reitens") Then
					jc = Me._clause.JoinConditions("InsumoItemReq_reitens")
				Else
					jc = New JoinCondition("InsumoItemReq_reitens", Parameters.InsumoItemReq_reitens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicaoEstoqueMob")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property UnidadeItemReq_reitens() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("UnidadeItemReq_reitens") Then
					jc = Me._clause.JoinConditions("UnidadeItemReq_reitens")
				Else
					jc = New JoinCondition("UnidadeItemReq_reitens", Parameters.UnidadeItemReq_reitens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicaoEstoqueMob")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property SaldoItemReq_reitens() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("SaldoItemReq_reitens") Then
					jc = Me._clause.JoinConditions("SaldoItemReq_reitens")
				Else
					jc = New JoinCondition("SaldoItemReq_reitens", Parameters.SaldoItemReq_reitens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicaoEstoqueMob")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property QuantidadeItemReq_reitens() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("QuantidadeItemReq_reitens") Then
					jc = Me._clause.JoinConditions("QuantidadeItemReq_reitens")
				Else
					jc = New JoinCondition("QuantidadeItemReq_reitens", Parameters.QuantidadeItemReq_reitens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicaoEstoqueMob")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property PrecoUnitItemReq_reitens() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("PrecoUnitItemReq_reitens") Then
					jc = Me._clause.JoinConditions("PrecoUnitItemReq_reitens")
				Else
					jc = New JoinCondition("PrecoUnitItemReq_reitens", Parameters.PrecoUnitItemReq_reitens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicaoEstoqueMob")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property CasasDecItemReq_reitens() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CasasDecItemReq_reitens") Then
					jc = Me._clause.JoinConditions("CasasDecItemReq_reitens")
				Else
					jc = New JoinCondition("CasasDecItemReq_reitens", Parameters.CasasDecItemReq_reitens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRequisicaoEstoqueMob")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

			Private _clause as JoinParameter
		End Class
		#End Region	
			
    End Class
    
    ''' <summary>
    ''' The list of joins registered with the query. The indexer looks up by JoinedAlias and returns
    ''' Nothing for an unknown alias, so callers must check the result before using it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        
        Public Sub New()
            MyBase.New()
        End Sub
        
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wraps the stored JoinParameter on each read, so all lasting
                    ' state lives in the JoinParameter, not in the wrapper.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return nothing
                End If
            End Get
        End Property
    End Class
#End Region

''' <summary>
''' Runs the checks used before AddNew, Insert and Alter by delegating to the null check. Throw
''' inside the Catch rethrows the same exception with its original stack trace.
''' </summary>
Private Sub ValidaDados(ByVal objItensRequisicaoEstoqueMobInfo As ItensRequisicaoEstoqueMobInfo)
    Try

        ValidaDadosNotNull(objItensRequisicaoEstoqueMobInfo)

    Catch ex As Exception
        Throw
    End Try
End Sub
Private Sub ValidaDELETE(ByVal NumItemReq_reitens As Int64, ByVal NumReqEst_reitens As Int64)

End Sub
''' <summary>
''' Collects every missing required text field before failing, so one exception names all of them.
''' With ObraReqEst_reitens and UnidadeItemReq_reitens both Nothing, the list is
''' ObraReqEst_reitens,UnidadeItemReq_reitens, with a trailing comma. Only Nothing fails these
''' checks; an empty string passes.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objItensRequisicaoEstoqueMobInfo As ItensRequisicaoEstoqueMobInfo)
    Dim strMsgErro As String = ""
    Try
        If objItensRequisicaoEstoqueMobInfo.ObraReqEst_reitens() Is Nothing Then
            strMsgErro += "ObraReqEst_reitens,"
        End If
        If objItensRequisicaoEstoqueMobInfo.InsumoItemReq_reitens() Is Nothing Then
            strMsgErro += "InsumoItemReq_reitens,"
        End If
        If objItensRequisicaoEstoqueMobInfo.UnidadeItemReq_reitens() Is Nothing Then
            strMsgErro += "UnidadeItemReq_reitens,"
        End If
        ' Thrown only when at least one name was collected; the first argument is an empty string
        ' and the second carries the list of names.
        If strMsgErro <> "" Then
            Throw New ExceptionValoresInvalidos("", strMsgErro)
        End If
    Catch ex As Exception
        Throw
    End Try
End Sub


''' <summary>
''' Reuses an existing row with the same key when rows are loaded, otherwise adds one, and then
''' copies nine fields from the Info. NumItemReq_reitens is not copied because it is the identity
''' column, so a reused row keeps its loaded value for it.
''' </summary>
Public Overloads Sub AddNew(ByVal objItensRequisicaoEstoqueMobInfo As ItensRequisicaoEstoqueMobInfo)
    Try
        ValidaDados(objItensRequisicaoEstoqueMobInfo)
        
        ' RowCount is an integer used as a condition, so any non-zero count is True. When rows
        ' exist, FindByPrimaryKey looks for the Info's key, and EOF afterwards means there was no
        ' match and a new row is added.
        If Me.RowCount Then
            MyBase.FindByPrimaryKey(objItensRequisicaoEstoqueMobInfo)
            If DefaultView.EOF Then
                MyBase.AddNew()
            End If
        Else
            MyBase.AddNew()
        End If

        ' These assignments go to the current row, so when the key matched they overwrite that
        ' loaded row's values in memory.
        Me.[NumReqEst_reitens] = objItensRequisicaoEstoqueMobInfo.[NumReqEst_reitens]

        Me.[EmpresaReqEst_reitens] = objItensRequisicaoEstoqueMobInfo.[EmpresaReqEst_reitens]

        Me.[ObraReqEst_reitens] = objItensRequisicaoEstoqueMobInfo.[ObraReqEst_reitens]

        Me.[InsumoItemReq_reitens] = objItensRequisicaoEstoqueMobInfo.[InsumoItemReq_reitens]

        Me.[UnidadeItemReq_reitens] = objItensRequisicaoEstoqueMobInfo.[UnidadeItemReq_reitens]

        Me.[SaldoItemReq_reitens] = objItensRequisicaoEstoqueMobInfo.[SaldoItemReq_reitens]

        Me.[QuantidadeItemReq_reitens] = objItensRequisicaoEstoqueMobInfo.[QuantidadeItemReq_reitens]

        Me.[PrecoUnitItemReq_reitens] = objItensRequisicaoEstoqueMobInfo.[PrecoUnitItemReq_reitens]

        Me.[CasasDecItemReq_reitens] = objItensRequisicaoEstoqueMobInfo.[CasasDecItemReq_reitens]

    Catch ex As Exception
        Throw
    End Try
End Sub
''' <summary>
''' Validates the Info, passes it to the base insert, then reads NumItemReq_reitens back from the
''' same object. CInt narrows the Int64, so a value above 2147483647 raises OverflowException
''' instead of being returned.
''' </summary>
Public Function Insert(ByVal objItensRequisicaoEstoqueMobInfo As ItensRequisicaoEstoqueMobInfo) As Integer
    Try
        ValidaDados(objItensRequisicaoEstoqueMobInfo)
        
        MyBase.Insert(objItensRequisicaoEstoqueMobInfo)
        
        Return CInt(objItensRequisicaoEstoqueMobInfo.NumItemReq_reitens)
    Catch ex As Exception
        Throw
    End Try
End Function

''' <summary>
''' Runs the same validation as Insert and leaves the update itself to the base Alter, which
''' receives the whole Info.
''' </summary>
Public Sub Alter(ByVal objItensRequisicaoEstoqueMobInfo As ItensRequisicaoEstoqueMobInfo)
    Try
        ValidaDados(objItensRequisicaoEstoqueMobInfo)
        
        MyBase.Alter(objItensRequisicaoEstoqueMobInfo)
    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Wraps the two key values in a new Info, with every other field at its default, and sends it
''' through the Info overload so that both delete paths share one routine.
''' </summary>
Public Sub Delete(ByVal NumItemReq_reitens As Int64, ByVal NumReqEst_reitens As Int64)
    Try
        ValidaDELETE(NumItemReq_reitens, NumReqEst_reitens)
        
        Dim objItensRequisicaoEstoqueMobInfo As ItensRequisicaoEstoqueMobInfo = New ItensRequisicaoEstoqueMobInfo
        objItensRequisicaoEstoqueMobInfo.NumReqEst_reitens = NumReqEst_reitens
        objItensRequisicaoEstoqueMobInfo.NumItemReq_reitens = NumItemReq_reitens
        Delete(objItensRequisicaoEstoqueMobInfo)
    Catch ex As Exception
        Throw
    End Try

End Sub
''' <summary>
''' Deletes through the base and then, if this entity has rows loaded, removes the same row from the
''' in-memory view so it matches the table.
''' </summary>
Public Sub Delete(ByVal objItensRequisicaoEstoqueMobInfo As ItensRequisicaoEstoqueMobInfo)
    Dim _obj As New ItensRequisicaoEstoqueMob()
    Try
        ValidaDELETE(objItensRequisicaoEstoqueMobInfo.NumItemReq_reitens, objItensRequisicaoEstoqueMobInfo.NumReqEst_reitens)
        
        MyBase.Delete(objItensRequisicaoEstoqueMobInfo)
        
        If Me.RowCount Then

            ' Saves the position and filter first, because FindByPrimaryKey moves the cursor;
            ' RestaurarPosicaoFiltro puts them back after the local delete.
            Me.ArmazenarPosicaoEFiltro()

            ' A separate Info that carries only the two key values for the lookup.
            Dim objitensrequisicaoestoquemobinfoPK As New ItensRequisicaoEstoqueMobInfo

            objitensrequisicaoestoquemobinfoPK.NumReqEst_reitens = objItensRequisicaoEstoqueMobInfo.NumReqEst_reitens
            objitensrequisicaoestoquemobinfoPK.NumItemReq_reitens = objItensRequisicaoEstoqueMobInfo.NumItemReq_reitens

            MyBase.FindByPrimaryKey(objitensrequisicaoestoquemobinfoPK)
            ' A row that is not loaded here leaves EOF True, and nothing is removed locally. A
            ' found row is deleted from the view, and AcceptChanges is then called for that record
            ' only, through adAffectCurrent.
            If DefaultView.EOF = False Then
                DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If
            Me.RestaurarPosicaoFiltro()
        End If
    Catch ex As Exception
        Throw
    End Try
End Sub
    
''' <summary>
''' Copies all ten columns of the current row into a new Info, the identity included. Insert, Alter
''' and AddNew take this same Info type as input.
''' </summary>
Public Function GetInfoData() As ItensRequisicaoEstoqueMobInfo
    Dim objItemInfo As ItensRequisicaoEstoqueMobInfo = New ItensRequisicaoEstoqueMobInfo
    
    ' With no current row, BOF or EOF is true, as on an empty view, and this block is skipped.
    ' The caller then receives an Info whose fields keep their default values.
    If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
        ' Every value goes through the typed getters, so a null column comes back as whatever
        ' GetLong, GetShort, GetString or GetDouble return, not as the empty string that the s_
        ' properties give.
        objItemInfo.[NumReqEst_reitens] = Me.[NumReqEst_reitens]
        objItemInfo.[NumItemReq_reitens] = Me.[NumItemReq_reitens]
        objItemInfo.[EmpresaReqEst_reitens] = Me.[EmpresaReqEst_reitens]
        objItemInfo.[ObraReqEst_reitens] = Me.[ObraReqEst_reitens]
        objItemInfo.[InsumoItemReq_reitens] = Me.[InsumoItemReq_reitens]
        objItemInfo.[UnidadeItemReq_reitens] = Me.[UnidadeItemReq_reitens]
        objItemInfo.[SaldoItemReq_reitens] = Me.[SaldoItemReq_reitens]
        objItemInfo.[QuantidadeItemReq_reitens] = Me.[QuantidadeItemReq_reitens]
        objItemInfo.[PrecoUnitItemReq_reitens] = Me.[PrecoUnitItemReq_reitens]
        objItemInfo.[CasasDecItemReq_reitens] = Me.[CasasDecItemReq_reitens]
        
        End If
        Return objItemInfo


End Function

End Class
