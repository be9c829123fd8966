' Maps the CustasProprietarioContasReceber source onto an ADO recordset held by the
' SqlClientEntity base, and all ten of its columns together form the primary key. Loads go through
' LoadFromSql with a parameter-declaration prefix. Typed and string-form properties then read and
' write the current row. The Where, Aggregate and Joins builders register conditions on the shared
' Query object. AddNew, Insert, Alter and Delete validate an Info object before handing it to the
' base class, and the overridden Get*Command methods supply the SQL text for insert, update and
' delete.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized

''' <summary>
''' MustInherit, so callers work through the concrete CustasProprietarioContasReceber subclass,
''' which Delete below also instantiates.
''' </summary>
Public MustInherit Class _CustasProprietarioContasReceber
	Inherits Talledex.UAU.DAL.SqlClientEntity
 
    Public Sub New() 
        ' QuerySource is the name every statement in this class is built from, so it must be set
        ' before any load or command method runs; most statements wrap it in brackets, LoadAll
        ' does not.
        Me.QuerySource = "CustasProprietarioContasReceber"
    End Sub

    ''' <summary>
    ''' Delegates unchanged to the base; the Info overload further down decides on its own whether
    ''' MyBase.AddNew is needed.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' Passes Nothing for the parameter list because this statement has no placeholders and no
        ' WHERE text.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The arguments arrive in the alphabetical order of GetPrimaryKeyFields, but they are added to
    ''' parms in table column order, the same order CreateParameters uses. The final text is the
    ''' declaration block from CriaDeclaracaoParametros, then SELECT * FROM [source] WHERE, then the
    ''' key condition from GetWherePrimaryKey. The Boolean from LoadFromSql is returned unchanged.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(CodPesCpd_cpcr As Integer, EmpresaCpd_cpcr As Short, NumCpd_cpcr As Integer, NumParcGer_cpcr As Integer, NumParc_cpcr As Integer, NumPerCpd_cpcr As Integer, NumVend_cpcr As Integer, Obra_cpcr As String, ProdCpd_cpcr As Integer, TipoPar_cpcr As String) As Boolean

        ' Each entry pairs a parameter built by the Parameters class (name, SQL type and size)
        ' with the value to bind to it.
        Dim parms As ListDictionary = New ListDictionary  
        Dim WherePrimaryKey As String = "" 
        ' Added in column order rather than argument order, so the declarations match the order
        ' used by the insert, update and delete commands.
        parms.Add(_CustasProprietarioContasReceber.Parameters.EmpresaCpd_cpcr, EmpresaCpd_cpcr)
        parms.Add(_CustasProprietarioContasReceber.Parameters.ProdCpd_cpcr, ProdCpd_cpcr)
        parms.Add(_CustasProprietarioContasReceber.Parameters.NumPerCpd_cpcr, NumPerCpd_cpcr)
        parms.Add(_CustasProprietarioContasReceber.Parameters.CodPesCpd_cpcr, CodPesCpd_cpcr)
        parms.Add(_CustasProprietarioContasReceber.Parameters.NumCpd_cpcr, NumCpd_cpcr)
        parms.Add(_CustasProprietarioContasReceber.Parameters.Obra_cpcr, Obra_cpcr)
        parms.Add(_CustasProprietarioContasReceber.Parameters.NumVend_cpcr, NumVend_cpcr)
        parms.Add(_CustasProprietarioContasReceber.Parameters.NumParc_cpcr, NumParc_cpcr)
        parms.Add(_CustasProprietarioContasReceber.Parameters.TipoPar_cpcr, TipoPar_cpcr)
        parms.Add(_CustasProprietarioContasReceber.Parameters.NumParcGer_cpcr, NumParcGer_cpcr)
        ' Built from parms before the SELECT is appended, so the declarations come first in the
        ' command text.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & WherePrimaryKey
	    ' The key condition is fetched here and appended only in the return statement below.
	    WherePrimaryKey = Me.GetWherePrimaryKey()
      	' Both the text and the same parms dictionary go to LoadFromSql, so the placeholders in
      	' the key condition are bound from these ten values.
      	Return MyBase.LoadFromSql(strSQL & WherePrimaryKey, parms, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused after that.
    ''' </summary>
    Private _nh As CustasProprietarioContasReceberColumnNames

    ''' <summary>
    ''' Lazily returns one instance per entity of the COM-visible column-name class, because the
    ''' ColumnNames constants are marked ComVisible(False) and COM clients cannot see them.
    ''' </summary>
    Public Function ColumnNamesCOM() As CustasProprietarioContasReceberColumnNames
        If _nh Is Nothing Then
            _nh = New CustasProprietarioContasReceberColumnNames()
        End If

        Return _nh
    End Function

	''' <summary>
	''' Holds one UAUADODB.Field slot per column, all starting as Nothing; each typed property
	''' passes its slot together with the column name to the base GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()


	''' <summary>
	''' Typed accessors for the current row. Each getter and setter resolves the field through
	''' GetField with the matching slot and column name, then uses the base Get/Set pair for the
	''' column's type (Short here, Integer or String below). No validation happens at this level.
	''' </summary>
	Public Overridable Property EmpresaCpd_cpcr As Short
		Get
			' SmallInt column, so the Short getter and setter are used rather than the Integer
			' pair the other numeric columns use.
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaCpd_cpcr, "EmpresaCpd_cpcr"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.EmpresaCpd_cpcr, "EmpresaCpd_cpcr"), value)
		End Set
	End Property

	Public Overridable Property ProdCpd_cpcr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.ProdCpd_cpcr, "ProdCpd_cpcr"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.ProdCpd_cpcr, "ProdCpd_cpcr"), value)
		End Set
	End Property

	Public Overridable Property NumPerCpd_cpcr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPerCpd_cpcr, "NumPerCpd_cpcr"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumPerCpd_cpcr, "NumPerCpd_cpcr"), value)
		End Set
	End Property

	Public Overridable Property CodPesCpd_cpcr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPesCpd_cpcr, "CodPesCpd_cpcr"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodPesCpd_cpcr, "CodPesCpd_cpcr"), value)
		End Set
	End Property

	Public Overridable Property NumCpd_cpcr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCpd_cpcr, "NumCpd_cpcr"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumCpd_cpcr, "NumCpd_cpcr"), value)
		End Set
	End Property

	''' <summary>
	''' String column, bound as VarChar of size 5 in Parameters; the property itself does not
	''' enforce that length.
	''' </summary>
	Public Overridable Property Obra_cpcr As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_cpcr, "Obra_cpcr"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Obra_cpcr, "Obra_cpcr"), value)
		End Set
	End Property

	Public Overridable Property NumVend_cpcr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_cpcr, "NumVend_cpcr"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumVend_cpcr, "NumVend_cpcr"), value)
		End Set
	End Property

	Public Overridable Property NumParc_cpcr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_cpcr, "NumParc_cpcr"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumParc_cpcr, "NumParc_cpcr"), value)
		End Set
	End Property

	''' <summary>
	''' String column, bound as VarChar of size 3 in Parameters; the property does not check the
	''' length either.
	''' </summary>
	Public Overridable Property TipoPar_cpcr As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoPar_cpcr, "TipoPar_cpcr"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.TipoPar_cpcr, "TipoPar_cpcr"), value)
		End Set
	End Property

	Public Overridable Property NumParcGer_cpcr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_cpcr, "NumParcGer_cpcr"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_cpcr, "NumParcGer_cpcr"), value)
		End Set
	End Property


    ''' <summary>
    ''' String-form accessors for UI or COM callers. A NULL column reads back as String.Empty
    ''' instead of being converted. On set, the VB = operator treats Nothing as equal to
    ''' String.Empty, so both Nothing and "" store NULL. Any other text is converted by the base
    ''' SetShortAsString and written through the typed property above.
    ''' </summary>
    Public Overridable Property s_EmpresaCpd_cpcr As String
        Get
            If Me.IsColumnNull("EmpresaCpd_cpcr") Then
				Return String.Empty
			Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaCpd_cpcr, "EmpresaCpd_cpcr"))
			End If
        End Get
		Set
			If String.Empty = value Then            
                Me.SetColumnNull("EmpresaCpd_cpcr")
			Else				
				' Writing through Me.EmpresaCpd_cpcr rather than the base setter keeps a single
				' write path, so an override of the typed property also affects string-form
				' writes.
				Me.EmpresaCpd_cpcr = MyBase.SetShortAsString(value)
			End If        
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_EmpresaCpd_cpcr, with the Integer conversion helpers.
    ''' </summary>
    Public Overridable Property s_ProdCpd_cpcr As String
        Get
            If Me.IsColumnNull("ProdCpd_cpcr") Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ProdCpd_cpcr, "ProdCpd_cpcr"))
			End If
        End Get
		Set
			If String.Empty = value Then            
                Me.SetColumnNull("ProdCpd_cpcr")
			Else				
				Me.ProdCpd_cpcr = MyBase.SetIntegerAsString(value)
			End If        
        End Set
    End Property

    Public Overridable Property s_NumPerCpd_cpcr As String
        Get
            If Me.IsColumnNull("NumPerCpd_cpcr") Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPerCpd_cpcr, "NumPerCpd_cpcr"))
			End If
        End Get
		Set
			If String.Empty = value Then            
                Me.SetColumnNull("NumPerCpd_cpcr")
			Else				
				Me.NumPerCpd_cpcr = MyBase.SetIntegerAsString(value)
			End If        
        End Set
    End Property

    Public Overridable Property s_CodPesCpd_cpcr As String
        Get
            If Me.IsColumnNull("CodPesCpd_cpcr") Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesCpd_cpcr, "CodPesCpd_cpcr"))
			End If
        End Get
		Set
			If String.Empty = value Then            
                Me.SetColumnNull("CodPesCpd_cpcr")
			Else				
				Me.CodPesCpd_cpcr = MyBase.SetIntegerAsString(value)
			End If        
        End Set
    End Property

    Public Overridable Property s_NumCpd_cpcr As String
        Get
            If Me.IsColumnNull("NumCpd_cpcr") Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCpd_cpcr, "NumCpd_cpcr"))
			End If
        End Get
		Set
			If String.Empty = value Then            
                Me.SetColumnNull("NumCpd_cpcr")
			Else				
				Me.NumCpd_cpcr = MyBase.SetIntegerAsString(value)
			End If        
        End Set
    End Property

    ''' <summary>
    ''' String columns still go through the test for String.Empty, so an Obra_cpcr of "" cannot be
    ''' stored as text: it becomes NULL.
    ''' </summary>
    Public Overridable Property s_Obra_cpcr As String
        Get
            If Me.IsColumnNull("Obra_cpcr") Then
				Return String.Empty
			Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_cpcr, "Obra_cpcr"))
			End If
        End Get
		Set
			If String.Empty = value Then            
                Me.SetColumnNull("Obra_cpcr")
			Else				
				Me.Obra_cpcr = MyBase.SetStringAsString(value)
			End If        
        End Set
    End Property

    Public Overridable Property s_NumVend_cpcr As String
        Get
            If Me.IsColumnNull("NumVend_cpcr") Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_cpcr, "NumVend_cpcr"))
			End If
        End Get
		Set
			If String.Empty = value Then            
                Me.SetColumnNull("NumVend_cpcr")
			Else				
				Me.NumVend_cpcr = MyBase.SetIntegerAsString(value)
			End If        
        End Set
    End Property

    Public Overridable Property s_NumParc_cpcr As String
        Get
            If Me.IsColumnNull("NumParc_cpcr") Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_cpcr, "NumParc_cpcr"))
			End If
        End Get
		Set
			If String.Empty = value Then            
                Me.SetColumnNull("NumParc_cpcr")
			Else				
				Me.NumParc_cpcr = MyBase.SetIntegerAsString(value)
			End If        
        End Set
    End Property

    ''' <summary>
    ''' As with Obra_cpcr, an empty or Nothing TipoPar_cpcr is written as NULL, and a NULL column
    ''' reads back as "".
    ''' </summary>
    Public Overridable Property s_TipoPar_cpcr As String
        Get
            If Me.IsColumnNull("TipoPar_cpcr") Then
				Return String.Empty
			Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPar_cpcr, "TipoPar_cpcr"))
			End If
        End Get
		Set
			If String.Empty = value Then            
                Me.SetColumnNull("TipoPar_cpcr")
			Else				
				Me.TipoPar_cpcr = MyBase.SetStringAsString(value)
			End If        
        End Set
    End Property

    ''' <summary>
    ''' Same Integer pattern; NULL and "" convert in both directions.
    ''' </summary>
    Public Overridable Property s_NumParcGer_cpcr As String
        Get
            If Me.IsColumnNull("NumParcGer_cpcr") Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_cpcr, "NumParcGer_cpcr"))
			End If
        End Get
		Set
			If String.Empty = value Then            
                Me.SetColumnNull("NumParcGer_cpcr")
			Else				
				Me.NumParcGer_cpcr = MyBase.SetIntegerAsString(value)
			End If        
        End Set
    End Property


    ''' <summary>
    ''' Compile-time constants that the Where, Aggregate and Join tear-offs use as column keys; COM
    ''' clients get the same strings from CustasProprietarioContasReceberColumnNames instead.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const EmpresaCpd_cpcr As String = "EmpresaCpd_cpcr"
        Public Const ProdCpd_cpcr As String = "ProdCpd_cpcr"
        Public Const NumPerCpd_cpcr As String = "NumPerCpd_cpcr"
        Public Const CodPesCpd_cpcr As String = "CodPesCpd_cpcr"
        Public Const NumCpd_cpcr As String = "NumCpd_cpcr"
        Public Const Obra_cpcr As String = "Obra_cpcr"
        Public Const NumVend_cpcr As String = "NumVend_cpcr"
        Public Const NumParc_cpcr As String = "NumParc_cpcr"
        Public Const TipoPar_cpcr As String = "TipoPar_cpcr"
        Public Const NumParcGer_cpcr As String = "NumParcGer_cpcr"
    End Class

    ''' <summary>
    ''' ComClass exposes this type to COM clients. Each read-only property returns the same text as
    ''' the matching ColumnNames constant, so the two lists must be kept in step when a column
    ''' changes.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class CustasProprietarioContasReceberColumnNames
        
		Public ReadOnly Property EmpresaCpd_cpcr As String
			Get
				Return "EmpresaCpd_cpcr"
			End Get
		End Property

		Public ReadOnly Property ProdCpd_cpcr As String
			Get
				Return "ProdCpd_cpcr"
			End Get
		End Property

		Public ReadOnly Property NumPerCpd_cpcr As String
			Get
				Return "NumPerCpd_cpcr"
			End Get
		End Property

		Public ReadOnly Property CodPesCpd_cpcr As String
			Get
				Return "CodPesCpd_cpcr"
			End Get
		End Property

		Public ReadOnly Property NumCpd_cpcr As String
			Get
				Return "NumCpd_cpcr"
			End Get
		End Property

		Public ReadOnly Property Obra_cpcr As String
			Get
				Return "Obra_cpcr"
			End Get
		End Property

		Public ReadOnly Property NumVend_cpcr As String
			Get
				Return "NumVend_cpcr"
			End Get
		End Property

		Public ReadOnly Property NumParc_cpcr As String
			Get
				Return "NumParc_cpcr"
			End Get
		End Property

		Public ReadOnly Property TipoPar_cpcr As String
			Get
				Return "TipoPar_cpcr"
			End Get
		End Property

		Public ReadOnly Property NumParcGer_cpcr As String
			Get
				Return "NumParcGer_cpcr"
			End Get
		End Property

    End Class

    ''' <summary>
    ''' Each property call invokes CriaADODBAParameter again with the '@'-prefixed name, the SQL
    ''' type and a size: 0 for numeric types, 5 or 3 for the VarChar columns. GetInsertCommand and
    ''' AddJoinCondition strip the '@' to get column names, so each name must stay '@' followed by
    ''' the exact column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property EmpresaCpd_cpcr As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short type of the EmpresaCpd_cpcr property and of the
                ' LoadByPrimaryKey and Delete arguments.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaCpd_cpcr", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ProdCpd_cpcr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ProdCpd_cpcr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPerCpd_cpcr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPerCpd_cpcr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesCpd_cpcr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesCpd_cpcr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCpd_cpcr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCpd_cpcr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_cpcr As UAUADODB.Parameter
            Get
                ' Size 5 is the VarChar length declared for Obra_cpcr wherever this parameter is
                ' used.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cpcr", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumVend_cpcr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_cpcr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_cpcr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_cpcr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPar_cpcr As UAUADODB.Parameter
            Get
                ' Size 3 is the VarChar length declared for TipoPar_cpcr.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_cpcr", System.Data.SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_cpcr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_cpcr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property


		End Class

	''' <summary>
	''' One property per column, all typed UAUADODB.Field and starting as Nothing; only the fields
	''' instance above uses this class.
	''' </summary>
	Private Class MyFields

        Public Property EmpresaCpd_cpcr As UAUADODB.Field

        Public Property ProdCpd_cpcr As UAUADODB.Field

        Public Property NumPerCpd_cpcr As UAUADODB.Field

        Public Property CodPesCpd_cpcr As UAUADODB.Field

        Public Property NumCpd_cpcr As UAUADODB.Field

        Public Property Obra_cpcr As UAUADODB.Field

        Public Property NumVend_cpcr As UAUADODB.Field

        Public Property NumParc_cpcr As UAUADODB.Field

        Public Property TipoPar_cpcr As UAUADODB.Field

        Public Property NumParcGer_cpcr As UAUADODB.Field

	End Class

	''' <summary>
	''' Created on the first access to Where and kept for the life of the entity, so cached
	''' WhereParameter objects persist between loads until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

    ''' <summary>
    ''' Offers two access paths. The column properties return a cached WhereParameter and register
    ''' it with the entity's Query only on the first access. TearOff registers a brand-new parameter
    ''' on every access, so it is the path to use when the same column needs more than one
    ''' condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Private _tearOff As TearOffWhereParameter = Nothing
		''' <summary>
		''' Built lazily with a back-reference to this clause, through which its properties reach
		''' _entity.Query and _entity.QuerySource.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	#Region "TearOff's"		
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every get creates a condition with operand Igual, adds it to Query under QuerySource
			''' and returns it, so reading this property twice adds two conditions.
			''' </summary>
			Public ReadOnly Property EmpresaCpd_cpcr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaCpd_cpcr, Parameters.EmpresaCpd_cpcr, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdCpd_cpcr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdCpd_cpcr, Parameters.ProdCpd_cpcr, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPerCpd_cpcr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPerCpd_cpcr, Parameters.NumPerCpd_cpcr, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesCpd_cpcr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesCpd_cpcr, Parameters.CodPesCpd_cpcr, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCpd_cpcr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCpd_cpcr, Parameters.NumCpd_cpcr, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_cpcr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cpcr, Parameters.Obra_cpcr, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_cpcr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_cpcr, Parameters.NumVend_cpcr, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_cpcr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_cpcr, Parameters.NumParc_cpcr, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_cpcr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_cpcr, Parameters.TipoPar_cpcr, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_cpcr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_cpcr, Parameters.NumParcGer_cpcr, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first access stores the tear-off result in _EmpresaCpd_cpcr_W; later accesses return
		''' that same object without registering another condition.
		''' </summary>
		Public ReadOnly Property EmpresaCpd_cpcr() As WhereParameter 
			Get
				If _EmpresaCpd_cpcr_W Is Nothing Then
					_EmpresaCpd_cpcr_W = TearOff.EmpresaCpd_cpcr
				End If
				Return _EmpresaCpd_cpcr_W
			End Get
		End Property

		Public ReadOnly Property ProdCpd_cpcr() As WhereParameter 
			Get
				If _ProdCpd_cpcr_W Is Nothing Then
					_ProdCpd_cpcr_W = TearOff.ProdCpd_cpcr
				End If
				Return _ProdCpd_cpcr_W
			End Get
		End Property

		Public ReadOnly Property NumPerCpd_cpcr() As WhereParameter 
			Get
				If _NumPerCpd_cpcr_W Is Nothing Then
					_NumPerCpd_cpcr_W = TearOff.NumPerCpd_cpcr
				End If
				Return _NumPerCpd_cpcr_W
			End Get
		End Property

		Public ReadOnly Property CodPesCpd_cpcr() As WhereParameter 
			Get
				If _CodPesCpd_cpcr_W Is Nothing Then
					_CodPesCpd_cpcr_W = TearOff.CodPesCpd_cpcr
				End If
				Return _CodPesCpd_cpcr_W
			End Get
		End Property

		Public ReadOnly Property NumCpd_cpcr() As WhereParameter 
			Get
				If _NumCpd_cpcr_W Is Nothing Then
					_NumCpd_cpcr_W = TearOff.NumCpd_cpcr
				End If
				Return _NumCpd_cpcr_W
			End Get
		End Property

		Public ReadOnly Property Obra_cpcr() As WhereParameter 
			Get
				If _Obra_cpcr_W Is Nothing Then
					_Obra_cpcr_W = TearOff.Obra_cpcr
				End If
				Return _Obra_cpcr_W
			End Get
		End Property

		Public ReadOnly Property NumVend_cpcr() As WhereParameter 
			Get
				If _NumVend_cpcr_W Is Nothing Then
					_NumVend_cpcr_W = TearOff.NumVend_cpcr
				End If
				Return _NumVend_cpcr_W
			End Get
		End Property

		Public ReadOnly Property NumParc_cpcr() As WhereParameter 
			Get
				If _NumParc_cpcr_W Is Nothing Then
					_NumParc_cpcr_W = TearOff.NumParc_cpcr
				End If
				Return _NumParc_cpcr_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_cpcr() As WhereParameter 
			Get
				If _TipoPar_cpcr_W Is Nothing Then
					_TipoPar_cpcr_W = TearOff.TipoPar_cpcr
				End If
				Return _TipoPar_cpcr_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_cpcr() As WhereParameter 
			Get
				If _NumParcGer_cpcr_W Is Nothing Then
					_NumParcGer_cpcr_W = TearOff.NumParcGer_cpcr
				End If
				Return _NumParcGer_cpcr_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the column properties above; WhereClauseReset sets them all back to
		''' Nothing.
		''' </summary>
		Private _EmpresaCpd_cpcr_W As WhereParameter = Nothing
		Private _ProdCpd_cpcr_W As WhereParameter = Nothing
		Private _NumPerCpd_cpcr_W As WhereParameter = Nothing
		Private _CodPesCpd_cpcr_W As WhereParameter = Nothing
		Private _NumCpd_cpcr_W As WhereParameter = Nothing
		Private _Obra_cpcr_W As WhereParameter = Nothing
		Private _NumVend_cpcr_W As WhereParameter = Nothing
		Private _NumParc_cpcr_W As WhereParameter = Nothing
		Private _TipoPar_cpcr_W As WhereParameter = Nothing
		Private _NumParcGer_cpcr_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clearing the cache matters because the column properties register only on a cache miss.
        ''' After FlushWhereParameters, a stale cached object would otherwise be handed back without
        ''' being added to Query again.
        ''' </summary>
        Public Sub WhereClauseReset()

		_EmpresaCpd_cpcr_W = Nothing
		_ProdCpd_cpcr_W = Nothing
		_NumPerCpd_cpcr_W = Nothing
		_CodPesCpd_cpcr_W = Nothing
		_NumCpd_cpcr_W = Nothing
		_Obra_cpcr_W = Nothing
		_NumVend_cpcr_W = Nothing
		_NumParc_cpcr_W = Nothing
		_TipoPar_cpcr_W = Nothing
		_NumParcGer_cpcr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

    
        ''' <summary>
        ''' The owning entity; its Query and QuerySource are what every where tear-off writes to.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' Created on the first access and kept, in the same way as the Where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. Cached column properties register once,
    ''' TearOff properties register on every get, and AggregateClauseReset clears both the cache and
    ''' the Query's aggregate list. Aggregates are added without the QuerySource argument that the
    ''' where variant passes.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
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
		
		
			Public ReadOnly Property EmpresaCpd_cpcr() As AggregateParameter
				Get
					' No operand is supplied here, unlike the where tear-offs; the parameter
					' carries only the column name and its ADODB parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaCpd_cpcr, Parameters.EmpresaCpd_cpcr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdCpd_cpcr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdCpd_cpcr, Parameters.ProdCpd_cpcr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPerCpd_cpcr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPerCpd_cpcr, Parameters.NumPerCpd_cpcr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesCpd_cpcr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesCpd_cpcr, Parameters.CodPesCpd_cpcr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCpd_cpcr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCpd_cpcr, Parameters.NumCpd_cpcr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_cpcr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cpcr, Parameters.Obra_cpcr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_cpcr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_cpcr, Parameters.NumVend_cpcr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_cpcr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_cpcr, Parameters.NumParc_cpcr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_cpcr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_cpcr, Parameters.TipoPar_cpcr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_cpcr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_cpcr, Parameters.NumParcGer_cpcr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached on the first access, so repeated reads of Aggregate.EmpresaCpd_cpcr add one
		''' aggregate, not several.
		''' </summary>
		Public ReadOnly Property EmpresaCpd_cpcr() As AggregateParameter 
			Get
				If _EmpresaCpd_cpcr_W Is Nothing Then
					_EmpresaCpd_cpcr_W = TearOff.EmpresaCpd_cpcr
				End If
				Return _EmpresaCpd_cpcr_W
			End Get
		End Property

		Public ReadOnly Property ProdCpd_cpcr() As AggregateParameter 
			Get
				If _ProdCpd_cpcr_W Is Nothing Then
					_ProdCpd_cpcr_W = TearOff.ProdCpd_cpcr
				End If
				Return _ProdCpd_cpcr_W
			End Get
		End Property

		Public ReadOnly Property NumPerCpd_cpcr() As AggregateParameter 
			Get
				If _NumPerCpd_cpcr_W Is Nothing Then
					_NumPerCpd_cpcr_W = TearOff.NumPerCpd_cpcr
				End If
				Return _NumPerCpd_cpcr_W
			End Get
		End Property

		Public ReadOnly Property CodPesCpd_cpcr() As AggregateParameter 
			Get
				If _CodPesCpd_cpcr_W Is Nothing Then
					_CodPesCpd_cpcr_W = TearOff.CodPesCpd_cpcr
				End If
				Return _CodPesCpd_cpcr_W
			End Get
		End Property

		Public ReadOnly Property NumCpd_cpcr() As AggregateParameter 
			Get
				If _NumCpd_cpcr_W Is Nothing Then
					_NumCpd_cpcr_W = TearOff.NumCpd_cpcr
				End If
				Return _NumCpd_cpcr_W
			End Get
		End Property

		Public ReadOnly Property Obra_cpcr() As AggregateParameter 
			Get
				If _Obra_cpcr_W Is Nothing Then
					_Obra_cpcr_W = TearOff.Obra_cpcr
				End If
				Return _Obra_cpcr_W
			End Get
		End Property

		Public ReadOnly Property NumVend_cpcr() As AggregateParameter 
			Get
				If _NumVend_cpcr_W Is Nothing Then
					_NumVend_cpcr_W = TearOff.NumVend_cpcr
				End If
				Return _NumVend_cpcr_W
			End Get
		End Property

		Public ReadOnly Property NumParc_cpcr() As AggregateParameter 
			Get
				If _NumParc_cpcr_W Is Nothing Then
					_NumParc_cpcr_W = TearOff.NumParc_cpcr
				End If
				Return _NumParc_cpcr_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_cpcr() As AggregateParameter 
			Get
				If _TipoPar_cpcr_W Is Nothing Then
					_TipoPar_cpcr_W = TearOff.TipoPar_cpcr
				End If
				Return _TipoPar_cpcr_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_cpcr() As AggregateParameter 
			Get
				If _NumParcGer_cpcr_W Is Nothing Then
					_NumParcGer_cpcr_W = TearOff.NumParcGer_cpcr
				End If
				Return _NumParcGer_cpcr_W
			End Get
		End Property

		''' <summary>
		''' Cleared by AggregateClauseReset together with the Query flush.
		''' </summary>
		Private _EmpresaCpd_cpcr_W As AggregateParameter = Nothing
		Private _ProdCpd_cpcr_W As AggregateParameter = Nothing
		Private _NumPerCpd_cpcr_W As AggregateParameter = Nothing
		Private _CodPesCpd_cpcr_W As AggregateParameter = Nothing
		Private _NumCpd_cpcr_W As AggregateParameter = Nothing
		Private _Obra_cpcr_W As AggregateParameter = Nothing
		Private _NumVend_cpcr_W As AggregateParameter = Nothing
		Private _NumParc_cpcr_W As AggregateParameter = Nothing
		Private _TipoPar_cpcr_W As AggregateParameter = Nothing
		Private _NumParcGer_cpcr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the cache before flushing so that the next column access registers a fresh
        ''' aggregate parameter instead of returning one that Query no longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_EmpresaCpd_cpcr_W = Nothing
		_ProdCpd_cpcr_W = Nothing
		_NumPerCpd_cpcr_W = Nothing
		_CodPesCpd_cpcr_W = Nothing
		_NumCpd_cpcr_W = Nothing
		_Obra_cpcr_W = Nothing
		_NumVend_cpcr_W = Nothing
		_NumParc_cpcr_W = Nothing
		_TipoPar_cpcr_W = Nothing
		_NumParcGer_cpcr_W = Nothing
	        Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

	''' <summary>
	''' Wraps an existing JoinParameter. JoinsProxy.Item builds a new JoinClause on each lookup, so
	''' the _J cache lasts only as long as the caller keeps this wrapper. The tear-offs check the
	''' JoinParameter's JoinConditions dictionary first, so a new wrapper still finds conditions
	''' added through an earlier one.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is handed the JoinParameter itself rather than this clause, so
					' its lookups and additions go straight to JoinConditions.
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

        ''' <summary>
        ''' Result-column edits go straight to the wrapped JoinParameter; this class keeps no copy
        ''' of them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only subclasses can call it. The _J slots are cleared together with
        ''' JoinConditions; otherwise a column property would keep returning a condition that is no
        ''' longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _EmpresaCpd_cpcr_J = Nothing
            _ProdCpd_cpcr_J = Nothing
            _NumPerCpd_cpcr_J = Nothing
            _CodPesCpd_cpcr_J = Nothing
            _NumCpd_cpcr_J = Nothing
            _Obra_cpcr_J = Nothing
            _NumVend_cpcr_J = Nothing
            _NumParc_cpcr_J = Nothing
            _TipoPar_cpcr_J = Nothing
            _NumParcGer_cpcr_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the existing condition when the key is already present; otherwise it creates one
        ''' with the given operand and registers it. Calling twice with the same column and source
        ''' returns the same object, so no duplicate condition is added.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition
            Dim cond As JoinCondition
            Dim key As String

            ' Without a source clause the key is the bare column name, the same key the tear-off
            ' properties use, so both paths share entries. With one, the key is qualified by that
            ' clause's alias: alias C and parameter @Obra_cpcr give [C].[Obra_cpcr].
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The lookup is by the full key string, so the same column qualified by two different
            ' aliases produces two separate conditions.
            If _joinparameter.JoinConditions.ContainsKey(key) Then
                cond = _joinparameter.JoinConditions(key)
            Else
                ' The new condition gets an empty third argument, the caller's operand and Nothing
                ' for the last two arguments, where the tear-offs pass the table name instead.
                cond = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(cond)
            End If

            Return cond
        End Function

        #Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property EmpresaCpd_cpcr() As JoinCondition
				Get
					Dim where As JoinCondition
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaCpd_cpcr) Then					
					where = _clause.JoinConditions(ColumnNames.EmpresaCpd_cpcr)
				Else
					' The last argument names this table; AddJoinCondition above passes Nothing in
					' that position.
					where = New JoinCondition(ColumnNames.EmpresaCpd_cpcr, Parameters.EmpresaCpd_cpcr, "", WhereParameter.Operand.Igual, False, Nothing, "CustasProprietarioContasReceber")
					_clause.AddJoinCondition(where)
				End If				
					
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdCpd_cpcr() As JoinCondition
				Get
					Dim where As JoinCondition
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.ProdCpd_cpcr) Then					
					where = _clause.JoinConditions(ColumnNames.ProdCpd_cpcr)
				Else
					where = New JoinCondition(ColumnNames.ProdCpd_cpcr, Parameters.ProdCpd_cpcr, "", WhereParameter.Operand.Igual, False, Nothing, "CustasProprietarioContasReceber")
					_clause.AddJoinCondition(where)
				End If				
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPerCpd_cpcr() As JoinCondition
				Get
					Dim where As JoinCondition
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumPerCpd_cpcr) Then					
					where = _clause.JoinConditions(ColumnNames.NumPerCpd_cpcr)
				Else
					where = New JoinCondition(ColumnNames.NumPerCpd_cpcr, Parameters.NumPerCpd_cpcr, "", WhereParameter.Operand.Igual, False, Nothing, "CustasProprietarioContasReceber")
					_clause.AddJoinCondition(where)
				End If				
					
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesCpd_cpcr() As JoinCondition
				Get
					Dim where As JoinCondition
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesCpd_cpcr) Then					
					where = _clause.JoinConditions(ColumnNames.CodPesCpd_cpcr)
				Else
					where = New JoinCondition(ColumnNames.CodPesCpd_cpcr, Parameters.CodPesCpd_cpcr, "", WhereParameter.Operand.Igual, False, Nothing, "CustasProprietarioContasReceber")
					_clause.AddJoinCondition(where)
				End If				
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCpd_cpcr() As JoinCondition
				Get
					Dim where As JoinCondition
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumCpd_cpcr) Then					
					where = _clause.JoinConditions(ColumnNames.NumCpd_cpcr)
				Else
					where = New JoinCondition(ColumnNames.NumCpd_cpcr, Parameters.NumCpd_cpcr, "", WhereParameter.Operand.Igual, False, Nothing, "CustasProprietarioContasReceber")
					_clause.AddJoinCondition(where)
				End If				
					
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_cpcr() As JoinCondition
				Get
					Dim where As JoinCondition
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_cpcr) Then					
					where = _clause.JoinConditions(ColumnNames.Obra_cpcr)
				Else
					where = New JoinCondition(ColumnNames.Obra_cpcr, Parameters.Obra_cpcr, "", WhereParameter.Operand.Igual, False, Nothing, "CustasProprietarioContasReceber")
					_clause.AddJoinCondition(where)
				End If				
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_cpcr() As JoinCondition
				Get
					Dim where As JoinCondition
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_cpcr) Then					
					where = _clause.JoinConditions(ColumnNames.NumVend_cpcr)
				Else
					where = New JoinCondition(ColumnNames.NumVend_cpcr, Parameters.NumVend_cpcr, "", WhereParameter.Operand.Igual, False, Nothing, "CustasProprietarioContasReceber")
					_clause.AddJoinCondition(where)
				End If				
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_cpcr() As JoinCondition
				Get
					Dim where As JoinCondition
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_cpcr) Then					
					where = _clause.JoinConditions(ColumnNames.NumParc_cpcr)
				Else
					where = New JoinCondition(ColumnNames.NumParc_cpcr, Parameters.NumParc_cpcr, "", WhereParameter.Operand.Igual, False, Nothing, "CustasProprietarioContasReceber")
					_clause.AddJoinCondition(where)
				End If				
					
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_cpcr() As JoinCondition
				Get
					Dim where As JoinCondition
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.TipoPar_cpcr) Then					
					where = _clause.JoinConditions(ColumnNames.TipoPar_cpcr)
				Else
					where = New JoinCondition(ColumnNames.TipoPar_cpcr, Parameters.TipoPar_cpcr, "", WhereParameter.Operand.Igual, False, Nothing, "CustasProprietarioContasReceber")
					_clause.AddJoinCondition(where)
				End If				
					
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_cpcr() As JoinCondition
				Get
					Dim where As JoinCondition
			
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_cpcr) Then					
					where = _clause.JoinConditions(ColumnNames.NumParcGer_cpcr)
				Else
					where = New JoinCondition(ColumnNames.NumParcGer_cpcr, Parameters.NumParcGer_cpcr, "", WhereParameter.Operand.Igual, False, Nothing, "CustasProprietarioContasReceber")
					_clause.AddJoinCondition(where)
				End If				
					
					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter shared with the owning JoinClause; both write to the same
			''' JoinConditions dictionary.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		#End Region	
		
		''' <summary>
		''' Cached in _EmpresaCpd_cpcr_J after the first read; since the tear-off already reuses
		''' dictionary entries, the cache only saves the lookup.
		''' </summary>
		Public ReadOnly Property EmpresaCpd_cpcr() As JoinCondition 
			Get
				If _EmpresaCpd_cpcr_J Is Nothing Then
					_EmpresaCpd_cpcr_J = TearOff.EmpresaCpd_cpcr
				End If
				Return _EmpresaCpd_cpcr_J
			End Get
		End Property

		Public ReadOnly Property ProdCpd_cpcr() As JoinCondition 
			Get
				If _ProdCpd_cpcr_J Is Nothing Then
					_ProdCpd_cpcr_J = TearOff.ProdCpd_cpcr
				End If
				Return _ProdCpd_cpcr_J
			End Get
		End Property

		Public ReadOnly Property NumPerCpd_cpcr() As JoinCondition 
			Get
				If _NumPerCpd_cpcr_J Is Nothing Then
					_NumPerCpd_cpcr_J = TearOff.NumPerCpd_cpcr
				End If
				Return _NumPerCpd_cpcr_J
			End Get
		End Property

		Public ReadOnly Property CodPesCpd_cpcr() As JoinCondition 
			Get
				If _CodPesCpd_cpcr_J Is Nothing Then
					_CodPesCpd_cpcr_J = TearOff.CodPesCpd_cpcr
				End If
				Return _CodPesCpd_cpcr_J
			End Get
		End Property

		Public ReadOnly Property NumCpd_cpcr() As JoinCondition 
			Get
				If _NumCpd_cpcr_J Is Nothing Then
					_NumCpd_cpcr_J = TearOff.NumCpd_cpcr
				End If
				Return _NumCpd_cpcr_J
			End Get
		End Property

		Public ReadOnly Property Obra_cpcr() As JoinCondition 
			Get
				If _Obra_cpcr_J Is Nothing Then
					_Obra_cpcr_J = TearOff.Obra_cpcr
				End If
				Return _Obra_cpcr_J
			End Get
		End Property

		Public ReadOnly Property NumVend_cpcr() As JoinCondition 
			Get
				If _NumVend_cpcr_J Is Nothing Then
					_NumVend_cpcr_J = TearOff.NumVend_cpcr
				End If
				Return _NumVend_cpcr_J
			End Get
		End Property

		Public ReadOnly Property NumParc_cpcr() As JoinCondition 
			Get
				If _NumParc_cpcr_J Is Nothing Then
					_NumParc_cpcr_J = TearOff.NumParc_cpcr
				End If
				Return _NumParc_cpcr_J
			End Get
		End Property

		Public ReadOnly Property TipoPar_cpcr() As JoinCondition 
			Get
				If _TipoPar_cpcr_J Is Nothing Then
					_TipoPar_cpcr_J = TearOff.TipoPar_cpcr
				End If
				Return _TipoPar_cpcr_J
			End Get
		End Property

		Public ReadOnly Property NumParcGer_cpcr() As JoinCondition 
			Get
				If _NumParcGer_cpcr_J Is Nothing Then
					_NumParcGer_cpcr_J = TearOff.NumParcGer_cpcr
				End If
				Return _NumParcGer_cpcr_J
			End Get
		End Property

		''' <summary>
		''' Cache slots for the column properties above, all reset by ClearJoinConditions.
		''' </summary>
		Private _EmpresaCpd_cpcr_J As JoinCondition = Nothing
		Private _ProdCpd_cpcr_J As JoinCondition = Nothing
		Private _NumPerCpd_cpcr_J As JoinCondition = Nothing
		Private _CodPesCpd_cpcr_J As JoinCondition = Nothing
		Private _NumCpd_cpcr_J As JoinCondition = Nothing
		Private _Obra_cpcr_J As JoinCondition = Nothing
		Private _NumVend_cpcr_J As JoinCondition = Nothing
		Private _NumParc_cpcr_J As JoinCondition = Nothing
		Private _TipoPar_cpcr_J As JoinCondition = Nothing
		Private _NumParcGer_cpcr_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set once in the constructor; every member of this class reads or changes it.
        ''' </summary>
        Private _joinparameter As JoinParameter

    End Class


    ''' <summary>
    ''' Created on the first read of Joins and passed to Query.SetJoins at that moment only; later
    ''' reads return the same proxy without calling SetJoins again.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Adds a typed indexer over the base ListJoinsParameter. It only wraps joins that Contains
    ''' already finds and never creates one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
    
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
    
                ' Ja existe, então retorna o existente
                If MyBase.Contains(JoinedAlias) Then
                    ' A fresh JoinClause wrapper is made on each lookup. An alias that is not
                    ' present yields Nothing, so callers must check the result before using it.
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
    
        End Property    
    End Class    


#Region "Mapeamento dos métodos de atualização a partir das View's, SP's e tabelas associadas"
	''' <summary>
	''' Single validation entry for AddNew, Insert and Alter. It runs only the not-null check, and
	''' the Catch rethrows the same exception unchanged.
	''' </summary>
	Private Sub ValidaDados(objCustasProprietarioContasReceberInfo As CustasProprietarioContasReceberInfo)
		Try

            Me.ValidaDadosNotNull(objCustasProprietarioContasReceberInfo)
        Catch ex As Exception
            Throw
        End Try
	End Sub
	
	Private Sub ValidaDELETE(CodPesCpd_cpcr As Integer, EmpresaCpd_cpcr As Short, NumCpd_cpcr As Integer, NumParcGer_cpcr As Integer, NumParc_cpcr As Integer, NumPerCpd_cpcr As Integer, NumVend_cpcr As Integer, Obra_cpcr As String, ProdCpd_cpcr As Integer, TipoPar_cpcr As String)
	End Sub
		
	''' <summary>
	''' Collects the name of each required String field that is Nothing, each followed by a comma,
	''' and throws one ExceptionValoresInvalidos with the whole list. With both fields missing the
	''' list is Obra_cpcr,TipoPar_cpcr, with a trailing comma. An empty string is not Nothing and
	''' passes. The numeric fields are value types and are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(objCustasProprietarioContasReceberInfo As CustasProprietarioContasReceberInfo)  
		Dim vMsgErro As String = ""

        Try
		If objCustasProprietarioContasReceberInfo.Obra_cpcr Is Nothing Then
            vMsgErro &= "Obra_cpcr,"
        End If
		If objCustasProprietarioContasReceberInfo.TipoPar_cpcr Is Nothing Then
            vMsgErro &= "TipoPar_cpcr,"
        End If
		If vMsgErro <> "" Then
            ' Thrown once after both checks, so a caller sees every missing field in a single
            ' exception rather than only the first.
            Throw New ExceptionValoresInvalidos("", vMsgErro)
        End If

        Catch ex As Exception
            Throw
        End Try
	
	End Sub

	''' <summary>
	''' Upserts into the in-memory recordset, not the database. When rows are loaded,
	''' FindByPrimaryKey positions on a matching row. If one is found the view is not at EOF and
	''' that row's fields are overwritten in place; otherwise a new row is appended. With no rows
	''' loaded the search is skipped and a row is always added.
	''' </summary>
	Public Overloads Sub AddNew(objCustasProprietarioContasReceberInfo As CustasProprietarioContasReceberInfo)
		Try
			' Runs before any cursor movement, so a missing Obra_cpcr or TipoPar_cpcr leaves the
			' recordset and its position untouched.
			Me.ValidaDados(objCustasProprietarioContasReceberInfo)

			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objCustasProprietarioContasReceberInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Every column is a key column, so on the found-row path these assignments write back
			' the values FindByPrimaryKey matched on; on the new-row path they fill the added row.
			Me.EmpresaCpd_cpcr = objCustasProprietarioContasReceberInfo.EmpresaCpd_cpcr
			Me.ProdCpd_cpcr = objCustasProprietarioContasReceberInfo.ProdCpd_cpcr
			Me.NumPerCpd_cpcr = objCustasProprietarioContasReceberInfo.NumPerCpd_cpcr
			Me.CodPesCpd_cpcr = objCustasProprietarioContasReceberInfo.CodPesCpd_cpcr
			Me.NumCpd_cpcr = objCustasProprietarioContasReceberInfo.NumCpd_cpcr
			Me.Obra_cpcr = objCustasProprietarioContasReceberInfo.Obra_cpcr
			Me.NumVend_cpcr = objCustasProprietarioContasReceberInfo.NumVend_cpcr
			Me.NumParc_cpcr = objCustasProprietarioContasReceberInfo.NumParc_cpcr
			Me.TipoPar_cpcr = objCustasProprietarioContasReceberInfo.TipoPar_cpcr
			Me.NumParcGer_cpcr = objCustasProprietarioContasReceberInfo.NumParcGer_cpcr

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates before delegating, so an Info with a Nothing key string fails here with
	''' ExceptionValoresInvalidos and the base Insert is not reached.
	''' </summary>
	Public Sub Insert(objCustasProprietarioContasReceberInfo As CustasProprietarioContasReceberInfo)
		try
			Me.ValidaDados(objCustasProprietarioContasReceberInfo)
			MyBase.Insert(objCustasProprietarioContasReceberInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validation as Insert, then the base Alter receives the Info object unchanged.
	''' </summary>
	Public Sub Alter(objCustasProprietarioContasReceberInfo As CustasProprietarioContasReceberInfo)
		try

			Me.ValidaDados(objCustasProprietarioContasReceberInfo)
			MyBase.Alter(objCustasProprietarioContasReceberInfo)
		Catch ex As Exception
			 Throw
		End Try
	End Sub

	''' <summary>
	''' Packs the ten key arguments, given in alphabetical order, into a new Info object and
	''' forwards to the Info overload, so both entry points share the same delete and recordset
	''' cleanup.
	''' </summary>
	Public Sub Delete(CodPesCpd_cpcr As Integer, EmpresaCpd_cpcr As Short, NumCpd_cpcr As Integer, NumParcGer_cpcr As Integer, NumParc_cpcr As Integer, NumPerCpd_cpcr As Integer, NumVend_cpcr As Integer, Obra_cpcr As String, ProdCpd_cpcr As Integer, TipoPar_cpcr As String)
	    Try
            Me.ValidaDELETE(CodPesCpd_cpcr, EmpresaCpd_cpcr, NumCpd_cpcr, NumParcGer_cpcr, NumParc_cpcr, NumPerCpd_cpcr, NumVend_cpcr, Obra_cpcr, ProdCpd_cpcr, TipoPar_cpcr)
            Dim   objCustasProprietarioContasReceberInfo As New  CustasProprietarioContasReceberInfo()
	
			objCustasProprietarioContasReceberInfo.EmpresaCpd_cpcr = EmpresaCpd_cpcr
			objCustasProprietarioContasReceberInfo.ProdCpd_cpcr = ProdCpd_cpcr
			objCustasProprietarioContasReceberInfo.NumPerCpd_cpcr = NumPerCpd_cpcr
			objCustasProprietarioContasReceberInfo.CodPesCpd_cpcr = CodPesCpd_cpcr
			objCustasProprietarioContasReceberInfo.NumCpd_cpcr = NumCpd_cpcr
			objCustasProprietarioContasReceberInfo.Obra_cpcr = Obra_cpcr
			objCustasProprietarioContasReceberInfo.NumVend_cpcr = NumVend_cpcr
			objCustasProprietarioContasReceberInfo.NumParc_cpcr = NumParc_cpcr
			objCustasProprietarioContasReceberInfo.TipoPar_cpcr = TipoPar_cpcr
			objCustasProprietarioContasReceberInfo.NumParcGer_cpcr = NumParcGer_cpcr


			Me.Delete(objCustasProprietarioContasReceberInfo)
        Catch ex As Exception
            Throw
        End Try    
	End Sub

	''' <summary>
	''' Deletes through the base class and then, if rows are loaded, removes the matching row from
	''' the local recordset as well, so the view no longer shows the deleted row. Position and
	''' filter are saved before the search and restored afterwards, so the caller's cursor is kept.
	''' </summary>
	Public Sub Delete(objCustasProprietarioContasReceberInfo As CustasProprietarioContasReceberInfo)

        Dim oCustasProprietarioContasReceber As New CustasProprietarioContasReceber()
        Try
            Me.ValidaDELETE(objCustasProprietarioContasReceberInfo.CodPesCpd_cpcr, objCustasProprietarioContasReceberInfo.EmpresaCpd_cpcr, objCustasProprietarioContasReceberInfo.NumCpd_cpcr, objCustasProprietarioContasReceberInfo.NumParcGer_cpcr, objCustasProprietarioContasReceberInfo.NumParc_cpcr, objCustasProprietarioContasReceberInfo.NumPerCpd_cpcr, objCustasProprietarioContasReceberInfo.NumVend_cpcr, objCustasProprietarioContasReceberInfo.Obra_cpcr, objCustasProprietarioContasReceberInfo.ProdCpd_cpcr, objCustasProprietarioContasReceberInfo.TipoPar_cpcr)
            ' Runs before the local cleanup; if it throws, the rethrow below skips the recordset
            ' changes entirely.
            MyBase.Delete(objCustasProprietarioContasReceberInfo)
            If MyBase.RowCount <> 0 Then
    

                ' Saved before FindByPrimaryKey moves the cursor and possibly changes the filter,
                ' and restored at the end.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A separate key object is filled from the argument field by field and used for
                ' the search.
                Dim oCustasProprietarioContasReceberInfoKEY As New CustasProprietarioContasReceberInfo
                
                oCustasProprietarioContasReceberInfoKEY.EmpresaCpd_cpcr = objCustasProprietarioContasReceberInfo.EmpresaCpd_cpcr
                oCustasProprietarioContasReceberInfoKEY.ProdCpd_cpcr = objCustasProprietarioContasReceberInfo.ProdCpd_cpcr
                oCustasProprietarioContasReceberInfoKEY.NumPerCpd_cpcr = objCustasProprietarioContasReceberInfo.NumPerCpd_cpcr
                oCustasProprietarioContasReceberInfoKEY.CodPesCpd_cpcr = objCustasProprietarioContasReceberInfo.CodPesCpd_cpcr
                oCustasProprietarioContasReceberInfoKEY.NumCpd_cpcr = objCustasProprietarioContasReceberInfo.NumCpd_cpcr
                oCustasProprietarioContasReceberInfoKEY.Obra_cpcr = objCustasProprietarioContasReceberInfo.Obra_cpcr
                oCustasProprietarioContasReceberInfoKEY.NumVend_cpcr = objCustasProprietarioContasReceberInfo.NumVend_cpcr
                oCustasProprietarioContasReceberInfoKEY.NumParc_cpcr = objCustasProprietarioContasReceberInfo.NumParc_cpcr
                oCustasProprietarioContasReceberInfoKEY.TipoPar_cpcr = objCustasProprietarioContasReceberInfo.TipoPar_cpcr
                oCustasProprietarioContasReceberInfoKEY.NumParcGer_cpcr = objCustasProprietarioContasReceberInfo.NumParcGer_cpcr

                MyBase.FindByPrimaryKey(oCustasProprietarioContasReceberInfoKEY)

                ' EOF means no loaded row matches, so nothing is removed locally. Otherwise only
                ' the current row is deleted and its change is accepted, which leaves other
                ' pending edits in the recordset as they were.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs on both branches, so the saved position and filter come back whether or not
                ' a row was removed.
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

	
    ''' <summary>
    ''' Fills a new Info object from the current row through the typed getters, so a NULL column
    ''' yields whatever those getters return for it.
    ''' </summary>
    Public Function GetInfoData() As CustasProprietarioContasReceberInfo
		Dim objCustasProprietarioContasReceberInfo As CustasProprietarioContasReceberInfo

        objCustasProprietarioContasReceberInfo = New CustasProprietarioContasReceberInfo()
        
        ' Fields are copied unless the view is at BOF or EOF, where there is no current row.
        ' In that case the returned object keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			objCustasProprietarioContasReceberInfo.EmpresaCpd_cpcr = Me.EmpresaCpd_cpcr
			objCustasProprietarioContasReceberInfo.ProdCpd_cpcr = Me.ProdCpd_cpcr
			objCustasProprietarioContasReceberInfo.NumPerCpd_cpcr = Me.NumPerCpd_cpcr
			objCustasProprietarioContasReceberInfo.CodPesCpd_cpcr = Me.CodPesCpd_cpcr
			objCustasProprietarioContasReceberInfo.NumCpd_cpcr = Me.NumCpd_cpcr
			objCustasProprietarioContasReceberInfo.Obra_cpcr = Me.Obra_cpcr
			objCustasProprietarioContasReceberInfo.NumVend_cpcr = Me.NumVend_cpcr
			objCustasProprietarioContasReceberInfo.NumParc_cpcr = Me.NumParc_cpcr
			objCustasProprietarioContasReceberInfo.TipoPar_cpcr = Me.TipoPar_cpcr
			objCustasProprietarioContasReceberInfo.NumParcGer_cpcr = Me.NumParcGer_cpcr
		End If

        Return objCustasProprietarioContasReceberInfo
    End Function
#End Region

#Region "Propriedades Public para acesso aos registros do DataTable"
	''' <summary>
	''' Positions the cursor by counting MoveNext calls from the start rather than seeking, so the
	''' cost grows with Index. Index 3 rewinds and makes 3 moves, landing on the fourth row. A zero
	''' or negative Index rewinds to the first row. With no rows loaded, Index 0 takes the first
	''' branch: Rewind and a loop from 0 to -2 that runs no times.
	''' </summary>
	Public Shadows Sub Item(Index As Integer)
		' An Index past the end leaves the cursor on the last row. With 5 rows, Index 7 rewinds
		' and makes 4 moves, ending on the last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If

		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		MyBase.Rewind()
		For i As Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub

#End Region

#Region "Funções utilizadas para executar comandos no banco de dados"

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
            Dim   cmd As UAUADODB.Command = New UAUADODB.CommandClass()
            Dim   strparam As New System.Text.StringBuilder()
            Dim   strparamValue As New  System.Text.StringBuilder()
            Dim param As UAUADODB.Parameter
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            ' The same helper feeds GetUpdateCommand, so insert and update share one parameter
            ' list and order.
            Me.CreateParameters(cmd)
    
            For Each param In cmd.Parameters
                strparam.Append("[")
                strparam.Append(param.Name.Replace("@",""))
                strparam.Append("],")

                strparamValue.Append("?,")
            Next

            ' Both lists end in a comma before trimming, so ToString(0, Length - 1) removes
            ' exactly that final character.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strparam.ToString(0, strparam.Length - 1), strparamValue.ToString(0, strparamValue.Length - 1))

            Return cmd
    End Function

    ''' <summary>
    ''' Parameters come from the same CreateParameters list as the insert; the base GetSQLUpdate
    ''' builds the statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
            Dim   cmd As UAUADODB.Command = New UAUADODB.CommandClass()

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            Me.CreateParameters(cmd)

            cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

            Return cmd
    End Function

    ''' <summary>
    ''' Appends the ten key parameters in the same column order as CreateParameters, then puts their
    ''' declarations ahead of the DELETE. Every column is part of the key, so the delete parameters
    ''' cover the full column list.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command 

            Dim   strColumnsValues As New System.Text.StringBuilder()
            Dim   cmd As UAUADODB.Command = New UAUADODB.CommandClass()

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.EmpresaCpd_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.ProdCpd_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.NumPerCpd_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.CodPesCpd_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.NumCpd_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.Obra_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.NumVend_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.NumParc_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.TipoPar_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.NumParcGer_cpcr)

            ' The declarations are built from the command's own parameters, so they always match
            ' what was appended just above.
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
            cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
            Return cmd

    End Function

    ''' <summary>
    ''' Defines the column order for insert and update. A column added to the table must be appended
    ''' here for those commands to include it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

    	    cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.EmpresaCpd_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.ProdCpd_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.NumPerCpd_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.CodPesCpd_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.NumCpd_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.Obra_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.NumVend_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.NumParc_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.TipoPar_cpcr)
	        cmd.Parameters.Append(_CustasProprietarioContasReceber.Parameters.NumParcGer_cpcr)
    End Sub
	
    ''' <summary>
    ''' Lists all ten columns, so the key is every column of the row. The names are in alphabetical
    ''' order, the order of the LoadByPrimaryKey and Delete arguments, not the column order used for
    ''' parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodPesCpd_cpcr" ,"EmpresaCpd_cpcr" ,"NumCpd_cpcr" ,"NumParcGer_cpcr" ,"NumParc_cpcr" ,"NumPerCpd_cpcr" ,"NumVend_cpcr" ,"Obra_cpcr" ,"ProdCpd_cpcr" ,"TipoPar_cpcr"}
    End Function
#End Region


End Class
