' Maps the Atendimento table to an entity whose typed and string-form properties read and write
' the current row through the base class's GetField and Get/Set helpers. Nested classes supply
' per-column ADO parameters, column-name constants, and where, aggregate and join builders that
' register conditions into the entity's Query. INSERT, UPDATE and DELETE commands are built from
' the same parameter factory, so parameter names, column names and the CreateParameters order must
' agree. Info-based methods validate an AtendimentoInfo, then copy it into the current row or pass
' it to the base Insert, Alter or Delete, keeping nullable columns NULL.
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' Base for the ticket table's data access. It is MustInherit, so code works with a subclass such
''' as Atendimento. Each typed property reads and writes the current row through the base class's
''' Get/Set helpers.
''' </summary>
Public MustInherit Class _Atendimento
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' QuerySource is assigned before anything else can run on the instance. Every SQL builder
	''' below reads it: LoadAll, LoadByPrimaryKey, the insert and delete commands, and every where
	''' condition registered through a TearOff property. A subclass that needs another table name
	''' can only change it in its own constructor, which runs after this one has set the default.
	''' </summary>
	Public Sub New() 
		' Every generated statement and every where condition uses QuerySource as the table name.
		Me.QuerySource = "Atendimento"
	End Sub

''' <summary>
''' This override only forwards to the base AddNew. The AddNew(AtendimentoInfo) overload further
''' down calls MyBase.AddNew directly, so any logic added to this override would not run when a row
''' is added from an Info. Code that must run on both paths has to go into the Info overload as
''' well.
''' </summary>
Public Overrides Sub AddNew()
    MyBase.AddNew()
End Sub
		

	''' <summary>
	''' The Boolean result is whatever LoadFromSql returns, passed through unchanged. The statement
	''' has no WHERE and no column list, so every row and every column of the table named by
	''' QuerySource is requested in a single call.
	''' </summary>
	Public Function LoadAll() As Boolean
	Dim parameters As ListDictionary = Nothing
		 ' No placeholders are used, so the parameter list is Nothing.
		 Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Overridable, so a subclass can replace the lookup. The key arrives as a plain Integer and is
	''' bound as given, so 0 or a negative number is sent like any other value; the result still
	''' comes straight from LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_atd As Integer) As Boolean

		' A new ListDictionary on each call keeps values from an earlier lookup out of this one,
		' so two successive calls with different keys bind only their own key.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""

		' Only @Num_atd is bound, so the key text must use that parameter alone. It has to stay in
		' step with GetPrimaryKeyFields.
		parameters.Add(_Atendimento.Parameters.Num_atd, Num_atd)

		' The text generated from the parameter list goes first and the SELECT is appended to it,
		' so both travel in one command text. The key value is supplied through the bound
		' parameter, not spliced into the SQL as a literal.
		Dim strAux As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' strWhere is still empty at this point, so the text ends in "WHERE ". The key condition
		' is appended only when the two strings are joined in the final call.
		strAux += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

        ' This must run before the return line. That line concatenates strAux with the updated
        ' strWhere, and that is how the key condition lands after "WHERE ".
        strWhere = Me.GetWherePrimaryKey

		' adCmdText makes ADO treat the combined string as literal SQL rather than a table or
		' procedure name. The Boolean result is returned from LoadFromSql unchanged.
		Return MyBase.LoadFromSql(strAux + strWhere, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The same object is returned on every call for this instance.
	''' </summary>
	Public Function ColumnNamesCOM() As AtendimentoColumnNames
		' A Static local in an instance method keeps one value per instance. Each entity creates
		' its AtendimentoColumnNames once and then reuses it.
		Static dn As AtendimentoColumnNames
		If dn Is Nothing Then
			dn = New AtendimentoColumnNames()
		End If
		Return dn
	End Function

	''' <summary>
	''' One read-only factory property per column. Each parameter is named "@" plus the exact column
	''' name, and GetInsertCommand strips the "@" to get its column list, so renaming a parameter
	''' renames the column in the INSERT. The type and size given here must also match the table and
	''' the entity's typed property for that column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class Parameters 

		
		''' <summary>
		''' Each read builds a new Parameter object. Every command and where/join condition
		''' therefore gets its own instance, and none is shared between two commands.
		''' </summary>
		Public Shared ReadOnly Property Num_atd As UAUADODB.Parameter
			Get
				' Fixed-size types pass 0 as size. Only the VarChar parameters carry a length: 30,
				' 4000, 8, 5 and 300.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_atd", SqlDbType.Int, 0)
			End Get
		End Property
		
		''' <summary>
		''' Size 30 is the declared length of this VarChar parameter. It should stay equal to the
		''' column width, since this parameter carries the category text into INSERT and UPDATE.
		''' </summary>
		Public Shared ReadOnly Property CodCateg_atd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCateg_atd", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		''' <summary>
		''' 4000 is the largest declared size among these parameters. The Descr_atd property on the
		''' entity does no length check, so the text reaches this parameter exactly as the caller
		''' assigned it.
		''' </summary>
		Public Shared ReadOnly Property Descr_atd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descr_atd", SqlDbType.VarChar, 4000)
			End Get
		End Property
		
		''' <summary>
		''' UsrRespon_atd, UsrCad_atd and UsrCancel_atd all use an 8-character VarChar; the three
		''' user columns are declared alike, and a change to one width usually has to be repeated
		''' for the others.
		''' </summary>
		Public Shared ReadOnly Property UsrRespon_atd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrRespon_atd", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_atd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_atd", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumCcm_atd As UAUADODB.Parameter
			Get
				' Int parameters pass 0 as size, matching the Integer typed properties NumCcm_atd,
				' CodPes_atd, ProdUnid_atd, NumPer_atd and NumVtwf_atd as well as the key Num_atd.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCcm_atd", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Status_atd As UAUADODB.Parameter
			Get
				' TinyInt pairs with the Byte typed property, so only 0 to 255 can be held.
				' Status_atd, RetorAten_atd, Anexos_atd and Tipo_atd all use this parameter type.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Status_atd", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataFim_atd As UAUADODB.Parameter
			Get
				' DataFim_atd, DataPrevista_atd and DataCad_atd all use the DateTime parameter
				' type with size 0, matching the DateTime typed properties on the entity.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataFim_atd", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodPes_atd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPes_atd", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property RetorAten_atd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@RetorAten_atd", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Empresa_atd As UAUADODB.Parameter
			Get
				' SmallInt pairs with the Short typed property Empresa_atd, so the range is -32768
				' to 32767.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_atd", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_atd As UAUADODB.Parameter
			Get
				' Obra_atd is the shortest VarChar here, 5 characters, against 30 for the category
				' and 4000 for the description.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_atd", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property ProdUnid_atd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ProdUnid_atd", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumPer_atd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPer_atd", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataPrevista_atd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataPrevista_atd", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_atd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_atd", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ObsCancel_atd As UAUADODB.Parameter
			Get
				' 300 is the size for the cancellation note; the UsrCancel_atd parameter below
				' uses 8 like the other user columns.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObsCancel_atd", SqlDbType.VarChar, 300)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCancel_atd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCancel_atd", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVtwf_atd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVtwf_atd", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_atd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_atd", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Reincidente_atd As UAUADODB.Parameter
			Get
				' Bit pairs with the Boolean typed property Reincidente_atd and with
				' GetBooleanAsString and SetBooleanAsString in its string form.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Reincidente_atd", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property VlrMaoObra_atd As UAUADODB.Parameter
			Get
				' This is the only parameter built from an ADO DataTypeEnum rather than SqlDbType.
				' It passes two extra numbers, 18 and 6.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VlrMaoObra_atd", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
		
		Public Shared ReadOnly Property Tipo_atd As UAUADODB.Parameter
			Get
				' Tipo_atd is the last factory property, and CreateParameters appends it last too,
				' making it the 23rd parameter of both INSERT and UPDATE.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_atd", SqlDbType.TinyInt, 0)
			End Get
		End Property
		

	End Class

	''' <summary>
	''' Const members are not reachable through COM. This class repeats ColumnNames as read-only
	''' properties for COM callers, and its strings must stay identical to ColumnNames.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public Class AtendimentoColumnNames
	
		''' <summary>
		''' Each getter returns a fixed literal equal to the matching ColumnNames constant and to
		''' the Parameters name without "@". A column rename has to be made in all three places, and
		''' also in the literal passed to GetField by the typed property.
		''' </summary>
		Public ReadOnly Property Num_atd As String
			Get
				Return "Num_atd"
			End Get
		End Property
		Public ReadOnly Property CodCateg_atd As String
			Get
				Return "CodCateg_atd"
			End Get
		End Property
		Public ReadOnly Property Descr_atd As String
			Get
				Return "Descr_atd"
			End Get
		End Property
		Public ReadOnly Property UsrRespon_atd As String
			Get
				Return "UsrRespon_atd"
			End Get
		End Property
		Public ReadOnly Property UsrCad_atd As String
			Get
				Return "UsrCad_atd"
			End Get
		End Property
		Public ReadOnly Property NumCcm_atd As String
			Get
				Return "NumCcm_atd"
			End Get
		End Property
		Public ReadOnly Property Status_atd As String
			Get
				Return "Status_atd"
			End Get
		End Property
		Public ReadOnly Property DataFim_atd As String
			Get
				Return "DataFim_atd"
			End Get
		End Property
		Public ReadOnly Property CodPes_atd As String
			Get
				Return "CodPes_atd"
			End Get
		End Property
		Public ReadOnly Property RetorAten_atd As String
			Get
				Return "RetorAten_atd"
			End Get
		End Property
		Public ReadOnly Property Empresa_atd As String
			Get
				Return "Empresa_atd"
			End Get
		End Property
		Public ReadOnly Property Obra_atd As String
			Get
				Return "Obra_atd"
			End Get
		End Property
		Public ReadOnly Property ProdUnid_atd As String
			Get
				Return "ProdUnid_atd"
			End Get
		End Property
		Public ReadOnly Property NumPer_atd As String
			Get
				Return "NumPer_atd"
			End Get
		End Property
		Public ReadOnly Property DataPrevista_atd As String
			Get
				Return "DataPrevista_atd"
			End Get
		End Property
		Public ReadOnly Property DataCad_atd As String
			Get
				Return "DataCad_atd"
			End Get
		End Property
		Public ReadOnly Property ObsCancel_atd As String
			Get
				Return "ObsCancel_atd"
			End Get
		End Property
		Public ReadOnly Property UsrCancel_atd As String
			Get
				Return "UsrCancel_atd"
			End Get
		End Property
		Public ReadOnly Property NumVtwf_atd As String
			Get
				Return "NumVtwf_atd"
			End Get
		End Property
		Public ReadOnly Property Anexos_atd As String
			Get
				Return "Anexos_atd"
			End Get
		End Property
		Public ReadOnly Property Reincidente_atd As String
			Get
				Return "Reincidente_atd"
			End Get
		End Property
		Public ReadOnly Property VlrMaoObra_atd As String
			Get
				Return "VlrMaoObra_atd"
			End Get
		End Property
		Public ReadOnly Property Tipo_atd As String
			Get
				Return "Tipo_atd"
			End Get
		End Property

	End Class
 
	''' <summary>
	''' These constants are the column names used by IsColumnNull, SetColumnNull and the where,
	''' aggregate and join keys. Each must equal the column name and its parameter name without "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class ColumnNames
		
		''' <summary>
		''' Num_atd is the key column. GetPrimaryKeyFields returns the same text as its own literal
		''' rather than this constant, so the two must change together.
		''' </summary>
		Public Const Num_atd As String = "Num_atd"
		Public Const CodCateg_atd As String = "CodCateg_atd"
		Public Const Descr_atd As String = "Descr_atd"
		Public Const UsrRespon_atd As String = "UsrRespon_atd"
		Public Const UsrCad_atd As String = "UsrCad_atd"
		Public Const NumCcm_atd As String = "NumCcm_atd"
		Public Const Status_atd As String = "Status_atd"
		Public Const DataFim_atd As String = "DataFim_atd"
		Public Const CodPes_atd As String = "CodPes_atd"
		Public Const RetorAten_atd As String = "RetorAten_atd"
		Public Const Empresa_atd As String = "Empresa_atd"
		Public Const Obra_atd As String = "Obra_atd"
		Public Const ProdUnid_atd As String = "ProdUnid_atd"
		Public Const NumPer_atd As String = "NumPer_atd"
		Public Const DataPrevista_atd As String = "DataPrevista_atd"
		Public Const DataCad_atd As String = "DataCad_atd"
		Public Const ObsCancel_atd As String = "ObsCancel_atd"
		Public Const UsrCancel_atd As String = "UsrCancel_atd"
		Public Const NumVtwf_atd As String = "NumVtwf_atd"
		Public Const Anexos_atd As String = "Anexos_atd"
		Public Const Reincidente_atd As String = "Reincidente_atd"
		Public Const VlrMaoObra_atd As String = "VlrMaoObra_atd"
		Public Const Tipo_atd As String = "Tipo_atd"

	End Class
	
	''' <summary>
	''' This holds one Field slot per column. Each starts as Nothing and is passed to GetField
	''' together with the column name on every typed read and write.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Each slot starts as Nothing and is only ever read or written through the matching
		''' property below; this class holds no other state and one instance belongs to one entity.
		''' </summary>
		Private _Num_atd As UAUADODB.Field
		Private _CodCateg_atd As UAUADODB.Field
		Private _Descr_atd As UAUADODB.Field
		Private _UsrRespon_atd As UAUADODB.Field
		Private _UsrCad_atd As UAUADODB.Field
		Private _NumCcm_atd As UAUADODB.Field
		Private _Status_atd As UAUADODB.Field
		Private _DataFim_atd As UAUADODB.Field
		Private _CodPes_atd As UAUADODB.Field
		Private _RetorAten_atd As UAUADODB.Field
		Private _Empresa_atd As UAUADODB.Field
		Private _Obra_atd As UAUADODB.Field
		Private _ProdUnid_atd As UAUADODB.Field
		Private _NumPer_atd As UAUADODB.Field
		Private _DataPrevista_atd As UAUADODB.Field
		Private _DataCad_atd As UAUADODB.Field
		Private _ObsCancel_atd As UAUADODB.Field
		Private _UsrCancel_atd As UAUADODB.Field
		Private _NumVtwf_atd As UAUADODB.Field
		Private _Anexos_atd As UAUADODB.Field
		Private _Reincidente_atd As UAUADODB.Field
		Private _VlrMaoObra_atd As UAUADODB.Field
		Private _Tipo_atd As UAUADODB.Field

        ''' <summary>
        ''' A plain get/set wrapper. In VB, passing a property to a ByRef parameter writes the
        ''' result back through its setter, so keeping the setter matters if GetField takes the slot
        ''' by reference.
        ''' </summary>
        Public Property Num_atd As UAUADODB.Field
            Get
                Return Me._Num_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._Num_atd = Value
            End Set
        End Property

        Public Property CodCateg_atd As UAUADODB.Field
            Get
                Return Me._CodCateg_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._CodCateg_atd = Value
            End Set
        End Property

        Public Property Descr_atd As UAUADODB.Field
            Get
                Return Me._Descr_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._Descr_atd = Value
            End Set
        End Property

        Public Property UsrRespon_atd As UAUADODB.Field
            Get
                Return Me._UsrRespon_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._UsrRespon_atd = Value
            End Set
        End Property

        Public Property UsrCad_atd As UAUADODB.Field
            Get
                Return Me._UsrCad_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._UsrCad_atd = Value
            End Set
        End Property

        Public Property NumCcm_atd As UAUADODB.Field
            Get
                Return Me._NumCcm_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._NumCcm_atd = Value
            End Set
        End Property

        Public Property Status_atd As UAUADODB.Field
            Get
                Return Me._Status_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._Status_atd = Value
            End Set
        End Property

        Public Property DataFim_atd As UAUADODB.Field
            Get
                Return Me._DataFim_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._DataFim_atd = Value
            End Set
        End Property

        Public Property CodPes_atd As UAUADODB.Field
            Get
                Return Me._CodPes_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._CodPes_atd = Value
            End Set
        End Property

        Public Property RetorAten_atd As UAUADODB.Field
            Get
                Return Me._RetorAten_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._RetorAten_atd = Value
            End Set
        End Property

        Public Property Empresa_atd As UAUADODB.Field
            Get
                Return Me._Empresa_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._Empresa_atd = Value
            End Set
        End Property

        Public Property Obra_atd As UAUADODB.Field
            Get
                Return Me._Obra_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._Obra_atd = Value
            End Set
        End Property

        Public Property ProdUnid_atd As UAUADODB.Field
            Get
                Return Me._ProdUnid_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._ProdUnid_atd = Value
            End Set
        End Property

        Public Property NumPer_atd As UAUADODB.Field
            Get
                Return Me._NumPer_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._NumPer_atd = Value
            End Set
        End Property

        Public Property DataPrevista_atd As UAUADODB.Field
            Get
                Return Me._DataPrevista_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._DataPrevista_atd = Value
            End Set
        End Property

        Public Property DataCad_atd As UAUADODB.Field
            Get
                Return Me._DataCad_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._DataCad_atd = Value
            End Set
        End Property

        Public Property ObsCancel_atd As UAUADODB.Field
            Get
                Return Me._ObsCancel_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._ObsCancel_atd = Value
            End Set
        End Property

        Public Property UsrCancel_atd As UAUADODB.Field
            Get
                Return Me._UsrCancel_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._UsrCancel_atd = Value
            End Set
        End Property

        Public Property NumVtwf_atd As UAUADODB.Field
            Get
                Return Me._NumVtwf_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._NumVtwf_atd = Value
            End Set
        End Property

        Public Property Anexos_atd As UAUADODB.Field
            Get
                Return Me._Anexos_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._Anexos_atd = Value
            End Set
        End Property

        Public Property Reincidente_atd As UAUADODB.Field
            Get
                Return Me._Reincidente_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._Reincidente_atd = Value
            End Set
        End Property

        Public Property VlrMaoObra_atd As UAUADODB.Field
            Get
                Return Me._VlrMaoObra_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._VlrMaoObra_atd = Value
            End Set
        End Property

        Public Property Tipo_atd As UAUADODB.Field
            Get
                Return Me._Tipo_atd
            End Get
            Set(value As UAUADODB.Field)
                Me._Tipo_atd = Value
            End Set
        End Property

    End Class
	''' <summary>
	''' One MyFields per entity instance, so the cached Field slots are never shared between
	''' entities.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' The typed getters return the helper's conversion for the current row. A NULL column should
	''' be tested with IsColumnNull or read through the s_ property.
	''' </summary>
	Public Overridable Property Num_atd As Integer
		Get
			' The cached slot and the column literal go to GetField together, and GetInteger
			' converts the returned field's value for the current row. The literal must match
			' ColumnNames.Num_atd exactly, or the getter and the NULL checks would address
			' different columns.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_atd, "Num_atd"))
		End Get
		Set(ByVal value As Integer)
			' SetInteger writes to the field obtained exactly as in the getter, so reading and
			' writing always address the same column of the current row.
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_atd, "Num_atd"), value)
		End Set
	End Property
	
	''' <summary>
	''' String columns use GetString and SetString. This property does no length check against the
	''' 30-character parameter, so text longer than the column passes through it as given.
	''' </summary>
	Public Overridable Property CodCateg_atd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodCateg_atd, "CodCateg_atd"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodCateg_atd, "CodCateg_atd"), value)
		End Set
	End Property
	
	Public Overridable Property Descr_atd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_atd, "Descr_atd"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Descr_atd, "Descr_atd"), value)
		End Set
	End Property
	
	Public Overridable Property UsrRespon_atd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrRespon_atd, "UsrRespon_atd"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrRespon_atd, "UsrRespon_atd"), value)
		End Set
	End Property
	
	Public Overridable Property UsrCad_atd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_atd, "UsrCad_atd"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_atd, "UsrCad_atd"), value)
		End Set
	End Property
	
	Public Overridable Property NumCcm_atd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCcm_atd, "NumCcm_atd"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCcm_atd, "NumCcm_atd"), value)
		End Set
	End Property
	
	''' <summary>
	''' Byte matches the TinyInt parameter, so only 0 to 255 can be held here; the same applies to
	''' RetorAten_atd, Anexos_atd and Tipo_atd below.
	''' </summary>
	Public Overridable Property Status_atd As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_atd, "Status_atd"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Status_atd, "Status_atd"), value)
		End Set
	End Property
	
	''' <summary>
	''' DataFim_atd is treated as nullable elsewhere: AddNew and GetInfoData both test IsColumnNull
	''' before touching it. Code that reads this getter on its own should make the same test first.
	''' </summary>
	Public Overridable Property DataFim_atd As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFim_atd, "DataFim_atd"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFim_atd, "DataFim_atd"), value)
		End Set
	End Property
	
	Public Overridable Property CodPes_atd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPes_atd, "CodPes_atd"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodPes_atd, "CodPes_atd"), value)
		End Set
	End Property
	
	Public Overridable Property RetorAten_atd As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.RetorAten_atd, "RetorAten_atd"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.RetorAten_atd, "RetorAten_atd"), value)
		End Set
	End Property
	
	''' <summary>
	''' Short matches the SmallInt parameter, so values range from -32768 to 32767.
	''' </summary>
	Public Overridable Property Empresa_atd As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_atd, "Empresa_atd"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_atd, "Empresa_atd"), value)
		End Set
	End Property
	
	Public Overridable Property Obra_atd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_atd, "Obra_atd"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_atd, "Obra_atd"), value)
		End Set
	End Property
	
	Public Overridable Property ProdUnid_atd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.ProdUnid_atd, "ProdUnid_atd"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.ProdUnid_atd, "ProdUnid_atd"), value)
		End Set
	End Property
	
	Public Overridable Property NumPer_atd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPer_atd, "NumPer_atd"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumPer_atd, "NumPer_atd"), value)
		End Set
	End Property
	
	Public Overridable Property DataPrevista_atd As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataPrevista_atd, "DataPrevista_atd"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataPrevista_atd, "DataPrevista_atd"), value)
		End Set
	End Property
	
	Public Overridable Property DataCad_atd As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_atd, "DataCad_atd"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_atd, "DataCad_atd"), value)
		End Set
	End Property
	
	Public Overridable Property ObsCancel_atd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ObsCancel_atd, "ObsCancel_atd"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ObsCancel_atd, "ObsCancel_atd"), value)
		End Set
	End Property
	
	Public Overridable Property UsrCancel_atd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCancel_atd, "UsrCancel_atd"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCancel_atd, "UsrCancel_atd"), value)
		End Set
	End Property
	
	Public Overridable Property NumVtwf_atd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVtwf_atd, "NumVtwf_atd"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumVtwf_atd, "NumVtwf_atd"), value)
		End Set
	End Property
	
	Public Overridable Property Anexos_atd As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_atd, "Anexos_atd"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_atd, "Anexos_atd"), value)
		End Set
	End Property
	
	''' <summary>
	''' Boolean matches the Bit parameter; in text form the column goes through GetBooleanAsString
	''' and SetBooleanAsString.
	''' </summary>
	Public Overridable Property Reincidente_atd As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Reincidente_atd, "Reincidente_atd"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.Reincidente_atd, "Reincidente_atd"), value)
		End Set
	End Property
	
	''' <summary>
	''' Double matches the adDouble parameter, which is built with the extra arguments 18 and 6.
	''' </summary>
	Public Overridable Property VlrMaoObra_atd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlrMaoObra_atd, "VlrMaoObra_atd"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.VlrMaoObra_atd, "VlrMaoObra_atd"), value)
		End Set
	End Property
	
	Public Overridable Property Tipo_atd As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_atd, "Tipo_atd"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_atd, "Tipo_atd"), value)
		End Set
	End Property
	
	''' <summary>
	''' The s_ properties map NULL to an empty string when reading, and an empty string back to NULL
	''' when writing. Any other text is parsed into the column's type.
	''' </summary>
	Public Overridable Property s_Num_atd As String
		Get
			' The NULL test comes first, so the typed helper below is only asked to format a value
			' that exists. The ColumnNames constant here and the literal given to GetField name
			' the same column.
			If Me.IsColumnNull(_Atendimento.ColumnNames.Num_atd) Then
			Return String.Empty
			Else
				' GetIntegerAsString turns the current row's value into text; the setter uses
				' SetIntegerAsString, so both directions go through the same pair of base helpers.
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_atd, "Num_atd"))
			End If
		End Get
		Set(ByVal value As String)
			' In VB, "=" treats Nothing as equal to String.Empty, so assigning Nothing also sets
			' the column to NULL.
			If String.Empty = value Then
				' Empty text never reaches SetIntegerAsString; the column is marked NULL instead,
				' so no parse of an empty string is attempted and the typed setter is not called.
				Me.SetColumnNull(_Atendimento.ColumnNames.Num_atd)
			Else
				' Non-empty text is parsed by SetIntegerAsString and then stored through the typed
				' property.
				Me.Num_atd = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_CodCateg_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.CodCateg_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodCateg_atd, "CodCateg_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.CodCateg_atd)
			Else
				' Because empty text is caught first, s_CodCateg_atd can never store an empty
				' string: through this property, empty always means NULL. The typed CodCateg_atd
				' property, by contrast, can still store an empty string.
				Me.CodCateg_atd = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Descr_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.Descr_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_atd, "Descr_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.Descr_atd)
			Else
				Me.Descr_atd = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrRespon_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.UsrRespon_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrRespon_atd, "UsrRespon_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.UsrRespon_atd)
			Else
				Me.UsrRespon_atd = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrCad_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.UsrCad_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_atd, "UsrCad_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.UsrCad_atd)
			Else
				Me.UsrCad_atd = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumCcm_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.NumCcm_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCcm_atd, "NumCcm_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.NumCcm_atd)
			Else
				Me.NumCcm_atd = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Status_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.Status_atd) Then
			Return String.Empty
			Else
				' TinyInt columns use the Byte pair GetByteAsString and SetByteAsString, like
				' RetorAten_atd, Anexos_atd and Tipo_atd.
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Status_atd, "Status_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.Status_atd)
			Else
				Me.Status_atd = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataFim_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.DataFim_atd) Then
			Return String.Empty
			Else
				' The text form of the date comes from GetDateTimeAsString and is parsed back by
				' SetDateTimeAsString, so text written here should be in a form
				' SetDateTimeAsString accepts.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFim_atd, "DataFim_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.DataFim_atd)
			Else
				Me.DataFim_atd = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_CodPes_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.CodPes_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPes_atd, "CodPes_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.CodPes_atd)
			Else
				Me.CodPes_atd = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_RetorAten_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.RetorAten_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.RetorAten_atd, "RetorAten_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.RetorAten_atd)
			Else
				Me.RetorAten_atd = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Empresa_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.Empresa_atd) Then
			Return String.Empty
			Else
				' The Short column uses GetShortAsString and SetShortAsString for its text form.
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_atd, "Empresa_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.Empresa_atd)
			Else
				Me.Empresa_atd = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Obra_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.Obra_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_atd, "Obra_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.Obra_atd)
			Else
				Me.Obra_atd = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_ProdUnid_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.ProdUnid_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.ProdUnid_atd, "ProdUnid_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.ProdUnid_atd)
			Else
				Me.ProdUnid_atd = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumPer_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.NumPer_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPer_atd, "NumPer_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.NumPer_atd)
			Else
				Me.NumPer_atd = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataPrevista_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.DataPrevista_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataPrevista_atd, "DataPrevista_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.DataPrevista_atd)
			Else
				Me.DataPrevista_atd = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataCad_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.DataCad_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_atd, "DataCad_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.DataCad_atd)
			Else
				Me.DataCad_atd = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_ObsCancel_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.ObsCancel_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObsCancel_atd, "ObsCancel_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.ObsCancel_atd)
			Else
				Me.ObsCancel_atd = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrCancel_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.UsrCancel_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCancel_atd, "UsrCancel_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.UsrCancel_atd)
			Else
				Me.UsrCancel_atd = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumVtwf_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.NumVtwf_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVtwf_atd, "NumVtwf_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.NumVtwf_atd)
			Else
				Me.NumVtwf_atd = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Anexos_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.Anexos_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_atd, "Anexos_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.Anexos_atd)
			Else
				Me.Anexos_atd = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Reincidente_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.Reincidente_atd) Then
			Return String.Empty
			Else
				' The Bit column's text comes from GetBooleanAsString and is read back through
				' SetBooleanAsString.
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Reincidente_atd, "Reincidente_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.Reincidente_atd)
			Else
				Me.Reincidente_atd = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_VlrMaoObra_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.VlrMaoObra_atd) Then
			Return String.Empty
			Else
				' The Double column uses GetDoubleAsString and SetDoubleAsString; its text form
				' depends on those helpers, not on the 18 and 6 given to its parameter.
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.VlrMaoObra_atd, "VlrMaoObra_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.VlrMaoObra_atd)
			Else
				Me.VlrMaoObra_atd = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Tipo_atd As String
		Get
			If Me.IsColumnNull(_Atendimento.ColumnNames.Tipo_atd) Then
			Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_atd, "Tipo_atd"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_Atendimento.ColumnNames.Tipo_atd)
			Else
				Me.Tipo_atd = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	

    ''' <summary>
    ''' The WhereClause is created on first read and kept. Where properties read before and after
    ''' this point add to the same query.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' The Nothing test builds the WhereClause once. It is given Me, so every condition it
            ' registers goes into this entity's Query, and the same object is returned on every
            ' later read.
            If (Me._whereClause Is Nothing) Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' The AggregateClause is created on first read and kept, like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Built once with Me, like Where, so aggregates registered through it go into this
            ' entity's Query and later reads return the same object.
            If (Me._aggregateClause Is Nothing) Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Called by the base class as an override. The command holds only "?" markers and parameter
    ''' definitions; no parameter Value is assigned here.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' A new ADO Command is built on every call, so no parameters carry over from an earlier
		' insert.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		' Two builders grow in step: one collects bracketed column names, the other one "?" marker
		' per column.
		Dim sqlStr As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim sqlParameters As System.Text.StringBuilder = New System.Text.StringBuilder()


		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The INSERT lists all 23 columns, including Num_atd. The key value therefore comes from
		' the row, not from the database.
		Me.CreateParameters(cmd)

		Dim p As UAUADODB.Parameter
		' The column list and the "?" list are built in the same loop. Column n therefore always
		' pairs with placeholder n, whatever order CreateParameters uses.
		For Each p IN cmd.Parameters
			
			' Brackets keep each column name valid in T-SQL even if it clashes with a reserved
			' word.
			sqlStr.Append("[")
			' The column name is the parameter name with "@" removed. Every parameter in
			' Parameters must be named "@" plus its exact column name, or the INSERT names a
			' column that does not exist.
			sqlStr.Append(p.Name.Replace("@", ""))
			sqlStr.Append("],")

			' ADO fills "?" markers by position, so the first parameter's value goes to the first
			' marker whatever its name; that is why both lists come from one loop.
			sqlParameters.Append("?,")
		Next


		' ToString(0, Length - 1) drops the trailing comma from each list. For example,
		' "[Num_atd],[CodCateg_atd]," becomes "[Num_atd],[CodCateg_atd]" and "?,?," becomes "?,?".
		' CreateParameters always appends 23 parameters, so neither length is zero here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlStr.ToString(0, sqlStr.Length - 1), sqlParameters.ToString(0, sqlParameters.Length - 1))


		' With the 23 parameters the text has the shape INSERT INTO [Atendimento]
		' ([Num_atd],[CodCateg_atd],...,[Tipo_atd]) VALUES (?,?,...,?) with 23 markers. The two
		' spaces at the end of the format string become part of the command text.
		Return cmd	    

	End Function

	''' <summary>
	''' Unlike the insert path, the SQL text is not assembled here. GetSQLUpdate receives the whole
	''' parameter collection, so which columns it sets and how it finds the row are decided in the
	''' base class.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		' A new Command is built on each call, with all 23 parameters appended again.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		' CommandType is set before CreateParameters, the same order as in GetInsertCommand.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		' The UPDATE text is built by the base class from this full parameter collection, key
		' included. Adding or removing a parameter here changes the statement.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		' The command is returned with no parameter values assigned, as in the insert path.
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sqlStr As System.Text.StringBuilder = New System.Text.StringBuilder()


		' This command gets only the key parameter. It carries no values for other columns.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Delete binds only the key parameter. It is appended before CriaDeclaracaoParametros
		' runs, so it is part of what that call sees.
		cmd.Parameters.Append(_Atendimento.Parameters.Num_atd)
		' Here CriaDeclaracaoParametros is given the command itself, while LoadByPrimaryKey passes
		' it a ListDictionary; in both cases its output opens the command text.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The generated declarations come first and the DELETE follows. Both end up in one
		' CommandText.
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

		' The returned command has the key parameter defined but no value set on it.
		Return cmd
	End Function

	''' <summary>
	''' This order is the order of cmd.Parameters for both INSERT and UPDATE. The "?" markers take
	''' values by position, so values must be bound in this same sequence.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		' Num_atd goes first, so in cmd.Parameters the key is index 0 and Tipo_atd index 22. Each
		' Parameters read creates a new object, so two commands never share a parameter instance.
		cmd.Parameters.Append(_Atendimento.Parameters.Num_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.CodCateg_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.Descr_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.UsrRespon_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.UsrCad_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.NumCcm_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.Status_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.DataFim_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.CodPes_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.RetorAten_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.Empresa_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.Obra_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.ProdUnid_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.NumPer_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.DataPrevista_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.DataCad_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.ObsCancel_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.UsrCancel_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.NumVtwf_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.Anexos_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.Reincidente_atd)
		cmd.Parameters.Append(_Atendimento.Parameters.VlrMaoObra_atd)
		' Tipo_atd is the 23rd and last. A new column must be appended here and also added to
		' Parameters, ColumnNames, AtendimentoColumnNames and MyFields to appear in INSERT and
		' UPDATE.
		cmd.Parameters.Append(_Atendimento.Parameters.Tipo_atd)

	End Sub	

	''' <summary>
	''' The single entry is the only key column, matching the one parameter that LoadByPrimaryKey
	''' and GetDeleteCommand bind. The literal must stay equal to ColumnNames.Num_atd.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "Num_atd" }
	End Function
	''' <summary>
	''' Index is zero-based. After Rewind, each MoveNext advances one row. Index 2 ends on the third
	''' row, and Index 0 or any negative value stays on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' Each call rewinds and walks forward from the first row, so reaching row n takes n
		' MoveNext calls and the position before the call plays no part.
		Dim i As Integer

		' When Index is past the end, the cursor is moved RowCount - 1 times from the first row,
		' which leaves it on the last row. For example, with RowCount 3 and Index 5 there are two
		' MoveNext calls.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' With RowCount 1 the loop runs from 0 to -1 and does nothing. With no rows, Index 0
			' also takes this branch because 0 >= 0, and the call ends after Rewind alone.
			For i = 0 To MyBase.RowCount-2
				MyBase.MoveNext()
			Next
			Return
		End If

		' Negative indexes are treated like 0 rather than raising an error.
		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		MyBase.Rewind()
		' For Index 2, i runs 0 and 1: two MoveNext calls, ending on the third row.
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub

	''' <summary>
	''' The three fields start as Nothing and are filled by the first read of Where, Aggregate and
	''' Joins; nothing in this class sets them back to Nothing.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' The proxy is created and handed to Query.SetJoins only once. Later reads return the
            ' same list, so joins added through it stay attached to this entity's query.
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' The per-column properties cache one WhereParameter each, while TearOff registers a new one
    ''' on every read. Use the cached property for a single condition per column and TearOff when a
    ''' column needs several.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity's Query is where conditions are registered, so a WhereClause is tied to
        ''' exactly one entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Only the reference is kept; the nested TearOffWhereParameter reaches Query and
            ' QuerySource through it.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per WhereClause. Each of its properties still registers a
        ''' new parameter on every read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' The first read registers one parameter through TearOff, and later reads return that same
        ''' object. Setting its value twice changes one condition rather than adding another.
        ''' </summary>
        Public ReadOnly Property Num_atd As WhereParameter
            Get
                ' The cache is tested with Is Nothing only; WhereClauseReset puts it back to
                ' Nothing, so the next read after a reset registers again.
                If _Num_atd_W Is Nothing Then
                    _Num_atd_W = TearOff.Num_atd
                End If
                Return _Num_atd_W
            End Get
        End Property

        Public ReadOnly Property CodCateg_atd As WhereParameter
            Get
                If _CodCateg_atd_W Is Nothing Then
                    _CodCateg_atd_W = TearOff.CodCateg_atd
                End If
                Return _CodCateg_atd_W
            End Get
        End Property

        Public ReadOnly Property Descr_atd As WhereParameter
            Get
                If _Descr_atd_W Is Nothing Then
                    _Descr_atd_W = TearOff.Descr_atd
                End If
                Return _Descr_atd_W
            End Get
        End Property

        Public ReadOnly Property UsrRespon_atd As WhereParameter
            Get
                If _UsrRespon_atd_W Is Nothing Then
                    _UsrRespon_atd_W = TearOff.UsrRespon_atd
                End If
                Return _UsrRespon_atd_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_atd As WhereParameter
            Get
                If _UsrCad_atd_W Is Nothing Then
                    _UsrCad_atd_W = TearOff.UsrCad_atd
                End If
                Return _UsrCad_atd_W
            End Get
        End Property

        Public ReadOnly Property NumCcm_atd As WhereParameter
            Get
                If _NumCcm_atd_W Is Nothing Then
                    _NumCcm_atd_W = TearOff.NumCcm_atd
                End If
                Return _NumCcm_atd_W
            End Get
        End Property

        Public ReadOnly Property Status_atd As WhereParameter
            Get
                If _Status_atd_W Is Nothing Then
                    _Status_atd_W = TearOff.Status_atd
                End If
                Return _Status_atd_W
            End Get
        End Property

        Public ReadOnly Property DataFim_atd As WhereParameter
            Get
                If _DataFim_atd_W Is Nothing Then
                    _DataFim_atd_W = TearOff.DataFim_atd
                End If
                Return _DataFim_atd_W
            End Get
        End Property

        Public ReadOnly Property CodPes_atd As WhereParameter
            Get
                If _CodPes_atd_W Is Nothing Then
                    _CodPes_atd_W = TearOff.CodPes_atd
                End If
                Return _CodPes_atd_W
            End Get
        End Property

        Public ReadOnly Property RetorAten_atd As WhereParameter
            Get
                If _RetorAten_atd_W Is Nothing Then
                    _RetorAten_atd_W = TearOff.RetorAten_atd
                End If
                Return _RetorAten_atd_W
            End Get
        End Property

        Public ReadOnly Property Empresa_atd As WhereParameter
            Get
                If _Empresa_atd_W Is Nothing Then
                    _Empresa_atd_W = TearOff.Empresa_atd
                End If
                Return _Empresa_atd_W
            End Get
        End Property

        Public ReadOnly Property Obra_atd As WhereParameter
            Get
                If _Obra_atd_W Is Nothing Then
                    _Obra_atd_W = TearOff.Obra_atd
                End If
                Return _Obra_atd_W
            End Get
        End Property

        Public ReadOnly Property ProdUnid_atd As WhereParameter
            Get
                If _ProdUnid_atd_W Is Nothing Then
                    _ProdUnid_atd_W = TearOff.ProdUnid_atd
                End If
                Return _ProdUnid_atd_W
            End Get
        End Property

        Public ReadOnly Property NumPer_atd As WhereParameter
            Get
                If _NumPer_atd_W Is Nothing Then
                    _NumPer_atd_W = TearOff.NumPer_atd
                End If
                Return _NumPer_atd_W
            End Get
        End Property

        Public ReadOnly Property DataPrevista_atd As WhereParameter
            Get
                If _DataPrevista_atd_W Is Nothing Then
                    _DataPrevista_atd_W = TearOff.DataPrevista_atd
                End If
                Return _DataPrevista_atd_W
            End Get
        End Property

        Public ReadOnly Property DataCad_atd As WhereParameter
            Get
                If _DataCad_atd_W Is Nothing Then
                    _DataCad_atd_W = TearOff.DataCad_atd
                End If
                Return _DataCad_atd_W
            End Get
        End Property

        Public ReadOnly Property ObsCancel_atd As WhereParameter
            Get
                If _ObsCancel_atd_W Is Nothing Then
                    _ObsCancel_atd_W = TearOff.ObsCancel_atd
                End If
                Return _ObsCancel_atd_W
            End Get
        End Property

        Public ReadOnly Property UsrCancel_atd As WhereParameter
            Get
                If _UsrCancel_atd_W Is Nothing Then
                    _UsrCancel_atd_W = TearOff.UsrCancel_atd
                End If
                Return _UsrCancel_atd_W
            End Get
        End Property

        Public ReadOnly Property NumVtwf_atd As WhereParameter
            Get
                If _NumVtwf_atd_W Is Nothing Then
                    _NumVtwf_atd_W = TearOff.NumVtwf_atd
                End If
                Return _NumVtwf_atd_W
            End Get
        End Property

        Public ReadOnly Property Anexos_atd As WhereParameter
            Get
                If _Anexos_atd_W Is Nothing Then
                    _Anexos_atd_W = TearOff.Anexos_atd
                End If
                Return _Anexos_atd_W
            End Get
        End Property

        Public ReadOnly Property Reincidente_atd As WhereParameter
            Get
                If _Reincidente_atd_W Is Nothing Then
                    _Reincidente_atd_W = TearOff.Reincidente_atd
                End If
                Return _Reincidente_atd_W
            End Get
        End Property

        Public ReadOnly Property VlrMaoObra_atd As WhereParameter
            Get
                If _VlrMaoObra_atd_W Is Nothing Then
                    _VlrMaoObra_atd_W = TearOff.VlrMaoObra_atd
                End If
                Return _VlrMaoObra_atd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_atd As WhereParameter
            Get
                If _Tipo_atd_W Is Nothing Then
                    _Tipo_atd_W = TearOff.Tipo_atd
                End If
                Return _Tipo_atd_W
            End Get
        End Property

        ''' <summary>
        ''' The caches are cleared together with the query's where list. After a reset, the next
        ''' Where property read registers a fresh parameter instead of returning one the query no
        ''' longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' All 23 cache fields are listed; a new column's _W field left out of this list would
            ' survive a reset.
            _Num_atd_W = Nothing
            _CodCateg_atd_W = Nothing
            _Descr_atd_W = Nothing
            _UsrRespon_atd_W = Nothing
            _UsrCad_atd_W = Nothing
            _NumCcm_atd_W = Nothing
            _Status_atd_W = Nothing
            _DataFim_atd_W = Nothing
            _CodPes_atd_W = Nothing
            _RetorAten_atd_W = Nothing
            _Empresa_atd_W = Nothing
            _Obra_atd_W = Nothing
            _ProdUnid_atd_W = Nothing
            _NumPer_atd_W = Nothing
            _DataPrevista_atd_W = Nothing
            _DataCad_atd_W = Nothing
            _ObsCancel_atd_W = Nothing
            _UsrCancel_atd_W = Nothing
            _NumVtwf_atd_W = Nothing
            _Anexos_atd_W = Nothing
            _Reincidente_atd_W = Nothing
            _VlrMaoObra_atd_W = Nothing
            _Tipo_atd_W = Nothing

            ' Clearing the caches without this call would leave the old conditions in the query.
            ' Doing the reverse would leave the caches pointing at parameters the query no longer
            ' holds.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache per column, each Nothing until its property is first read or after
        ''' WhereClauseReset.
        ''' </summary>
        Private _Num_atd_W As WhereParameter = Nothing
        Private _CodCateg_atd_W As WhereParameter = Nothing
        Private _Descr_atd_W As WhereParameter = Nothing
        Private _UsrRespon_atd_W As WhereParameter = Nothing
        Private _UsrCad_atd_W As WhereParameter = Nothing
        Private _NumCcm_atd_W As WhereParameter = Nothing
        Private _Status_atd_W As WhereParameter = Nothing
        Private _DataFim_atd_W As WhereParameter = Nothing
        Private _CodPes_atd_W As WhereParameter = Nothing
        Private _RetorAten_atd_W As WhereParameter = Nothing
        Private _Empresa_atd_W As WhereParameter = Nothing
        Private _Obra_atd_W As WhereParameter = Nothing
        Private _ProdUnid_atd_W As WhereParameter = Nothing
        Private _NumPer_atd_W As WhereParameter = Nothing
        Private _DataPrevista_atd_W As WhereParameter = Nothing
        Private _DataCad_atd_W As WhereParameter = Nothing
        Private _ObsCancel_atd_W As WhereParameter = Nothing
        Private _UsrCancel_atd_W As WhereParameter = Nothing
        Private _NumVtwf_atd_W As WhereParameter = Nothing
        Private _Anexos_atd_W As WhereParameter = Nothing
        Private _Reincidente_atd_W As WhereParameter = Nothing
        Private _VlrMaoObra_atd_W As WhereParameter = Nothing
        Private _Tipo_atd_W As WhereParameter = Nothing
        ''' <summary>
        ''' The nested tear-off reads this Private field through its _clause reference; in VB a
        ''' nested class may access the containing class's private members.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter = Nothing

        <System.Runtime.InteropServices.ComVisible(false)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps its WhereClause so each property can reach the entity's Query and
            ''' QuerySource through it.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_atd() As WhereParameter
                Get
                    ' Every read of a TearOff property builds a new parameter and registers it
                    ' with the query. Reading it twice puts two conditions on the column, which is
                    ' how two bounds on one column can be expressed.
                    Dim where As WhereParameter = New WhereParameter("Num_atd", _Atendimento.Parameters.Num_atd, WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, so it refers to the
                    ' Atendimento table even when joins are present.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCateg_atd() As WhereParameter
                Get
                    ' Every tear-off property starts with Operand.Equal; the column name string
                    ' and the Parameters entry passed together must name the same column.
                    Dim where As WhereParameter = New WhereParameter("CodCateg_atd", _Atendimento.Parameters.CodCateg_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Descr_atd", _Atendimento.Parameters.Descr_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrRespon_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrRespon_atd", _Atendimento.Parameters.UsrRespon_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCad_atd", _Atendimento.Parameters.UsrCad_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCcm_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCcm_atd", _Atendimento.Parameters.NumCcm_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Status_atd", _Atendimento.Parameters.Status_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataFim_atd", _Atendimento.Parameters.DataFim_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPes_atd", _Atendimento.Parameters.CodPes_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RetorAten_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("RetorAten_atd", _Atendimento.Parameters.RetorAten_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Empresa_atd", _Atendimento.Parameters.Empresa_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Obra_atd", _Atendimento.Parameters.Obra_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProdUnid_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ProdUnid_atd", _Atendimento.Parameters.ProdUnid_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumPer_atd", _Atendimento.Parameters.NumPer_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevista_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataPrevista_atd", _Atendimento.Parameters.DataPrevista_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_atd", _Atendimento.Parameters.DataCad_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsCancel_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObsCancel_atd", _Atendimento.Parameters.ObsCancel_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCancel_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCancel_atd", _Atendimento.Parameters.UsrCancel_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVtwf_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumVtwf_atd", _Atendimento.Parameters.NumVtwf_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_atd", _Atendimento.Parameters.Anexos_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Reincidente_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Reincidente_atd", _Atendimento.Parameters.Reincidente_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlrMaoObra_atd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlrMaoObra_atd", _Atendimento.Parameters.VlrMaoObra_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_atd() As WhereParameter
                Get
                    ' Like the others, each read adds a fresh Tipo_atd condition to the query.
                    Dim where As WhereParameter = New WhereParameter("Tipo_atd", _Atendimento.Parameters.Tipo_atd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Mirrors WhereClause: per-column properties cache one AggregateParameter each, and TearOff
    ''' adds a new one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            ' Only the entity reference is kept; every registration goes to its Query.
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' The tear-off is created once per AggregateClause. Each of its properties registers a new
        ''' aggregate on every read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

 
        ''' <summary>
        ''' The first read registers one aggregate through TearOff. Later reads return the same
        ''' object, so one column gets one aggregate unless TearOff is used directly.
        ''' </summary>
        Public ReadOnly Property Num_atd As AggregateParameter
            Get
                ' The cache stops a second read from adding another aggregate for Num_atd.
                If _Num_atd_W Is Nothing Then
                    _Num_atd_W = TearOff.Num_atd
                End If
                Return _Num_atd_W
            End Get
        End Property

        Public ReadOnly Property CodCateg_atd As AggregateParameter
            Get
                If _CodCateg_atd_W Is Nothing Then
                    _CodCateg_atd_W = TearOff.CodCateg_atd
                End If
                Return _CodCateg_atd_W
            End Get
        End Property

        Public ReadOnly Property Descr_atd As AggregateParameter
            Get
                If _Descr_atd_W Is Nothing Then
                    _Descr_atd_W = TearOff.Descr_atd
                End If
                Return _Descr_atd_W
            End Get
        End Property

        Public ReadOnly Property UsrRespon_atd As AggregateParameter
            Get
                If _UsrRespon_atd_W Is Nothing Then
                    _UsrRespon_atd_W = TearOff.UsrRespon_atd
                End If
                Return _UsrRespon_atd_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_atd As AggregateParameter
            Get
                If _UsrCad_atd_W Is Nothing Then
                    _UsrCad_atd_W = TearOff.UsrCad_atd
                End If
                Return _UsrCad_atd_W
            End Get
        End Property

        Public ReadOnly Property NumCcm_atd As AggregateParameter
            Get
                If _NumCcm_atd_W Is Nothing Then
                    _NumCcm_atd_W = TearOff.NumCcm_atd
                End If
                Return _NumCcm_atd_W
            End Get
        End Property

        Public ReadOnly Property Status_atd As AggregateParameter
            Get
                If _Status_atd_W Is Nothing Then
                    _Status_atd_W = TearOff.Status_atd
                End If
                Return _Status_atd_W
            End Get
        End Property

        Public ReadOnly Property DataFim_atd As AggregateParameter
            Get
                If _DataFim_atd_W Is Nothing Then
                    _DataFim_atd_W = TearOff.DataFim_atd
                End If
                Return _DataFim_atd_W
            End Get
        End Property

        Public ReadOnly Property CodPes_atd As AggregateParameter
            Get
                If _CodPes_atd_W Is Nothing Then
                    _CodPes_atd_W = TearOff.CodPes_atd
                End If
                Return _CodPes_atd_W
            End Get
        End Property

        Public ReadOnly Property RetorAten_atd As AggregateParameter
            Get
                If _RetorAten_atd_W Is Nothing Then
                    _RetorAten_atd_W = TearOff.RetorAten_atd
                End If
                Return _RetorAten_atd_W
            End Get
        End Property

        Public ReadOnly Property Empresa_atd As AggregateParameter
            Get
                If _Empresa_atd_W Is Nothing Then
                    _Empresa_atd_W = TearOff.Empresa_atd
                End If
                Return _Empresa_atd_W
            End Get
        End Property

        Public ReadOnly Property Obra_atd As AggregateParameter
            Get
                If _Obra_atd_W Is Nothing Then
                    _Obra_atd_W = TearOff.Obra_atd
                End If
                Return _Obra_atd_W
            End Get
        End Property

        Public ReadOnly Property ProdUnid_atd As AggregateParameter
            Get
                If _ProdUnid_atd_W Is Nothing Then
                    _ProdUnid_atd_W = TearOff.ProdUnid_atd
                End If
                Return _ProdUnid_atd_W
            End Get
        End Property

        Public ReadOnly Property NumPer_atd As AggregateParameter
            Get
                If _NumPer_atd_W Is Nothing Then
                    _NumPer_atd_W = TearOff.NumPer_atd
                End If
                Return _NumPer_atd_W
            End Get
        End Property

        Public ReadOnly Property DataPrevista_atd As AggregateParameter
            Get
                If _DataPrevista_atd_W Is Nothing Then
                    _DataPrevista_atd_W = TearOff.DataPrevista_atd
                End If
                Return _DataPrevista_atd_W
            End Get
        End Property

        Public ReadOnly Property DataCad_atd As AggregateParameter
            Get
                If _DataCad_atd_W Is Nothing Then
                    _DataCad_atd_W = TearOff.DataCad_atd
                End If
                Return _DataCad_atd_W
            End Get
        End Property

        Public ReadOnly Property ObsCancel_atd As AggregateParameter
            Get
                If _ObsCancel_atd_W Is Nothing Then
                    _ObsCancel_atd_W = TearOff.ObsCancel_atd
                End If
                Return _ObsCancel_atd_W
            End Get
        End Property

        Public ReadOnly Property UsrCancel_atd As AggregateParameter
            Get
                If _UsrCancel_atd_W Is Nothing Then
                    _UsrCancel_atd_W = TearOff.UsrCancel_atd
                End If
                Return _UsrCancel_atd_W
            End Get
        End Property

        Public ReadOnly Property NumVtwf_atd As AggregateParameter
            Get
                If _NumVtwf_atd_W Is Nothing Then
                    _NumVtwf_atd_W = TearOff.NumVtwf_atd
                End If
                Return _NumVtwf_atd_W
            End Get
        End Property

        Public ReadOnly Property Anexos_atd As AggregateParameter
            Get
                If _Anexos_atd_W Is Nothing Then
                    _Anexos_atd_W = TearOff.Anexos_atd
                End If
                Return _Anexos_atd_W
            End Get
        End Property

        Public ReadOnly Property Reincidente_atd As AggregateParameter
            Get
                If _Reincidente_atd_W Is Nothing Then
                    _Reincidente_atd_W = TearOff.Reincidente_atd
                End If
                Return _Reincidente_atd_W
            End Get
        End Property

        Public ReadOnly Property VlrMaoObra_atd As AggregateParameter
            Get
                If _VlrMaoObra_atd_W Is Nothing Then
                    _VlrMaoObra_atd_W = TearOff.VlrMaoObra_atd
                End If
                Return _VlrMaoObra_atd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_atd As AggregateParameter
            Get
                If _Tipo_atd_W Is Nothing Then
                    _Tipo_atd_W = TearOff.Tipo_atd
                End If
                Return _Tipo_atd_W
            End Get
        End Property

        ''' <summary>
        ''' The cached parameters and the query's aggregate list are cleared together. The next
        ''' property read then registers a new one.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' All 23 aggregate caches are cleared here; the list has to grow with any new column.
        _Num_atd_W = Nothing
        _CodCateg_atd_W = Nothing
        _Descr_atd_W = Nothing
        _UsrRespon_atd_W = Nothing
        _UsrCad_atd_W = Nothing
        _NumCcm_atd_W = Nothing
        _Status_atd_W = Nothing
        _DataFim_atd_W = Nothing
        _CodPes_atd_W = Nothing
        _RetorAten_atd_W = Nothing
        _Empresa_atd_W = Nothing
        _Obra_atd_W = Nothing
        _ProdUnid_atd_W = Nothing
        _NumPer_atd_W = Nothing
        _DataPrevista_atd_W = Nothing
        _DataCad_atd_W = Nothing
        _ObsCancel_atd_W = Nothing
        _UsrCancel_atd_W = Nothing
        _NumVtwf_atd_W = Nothing
        _Anexos_atd_W = Nothing
        _Reincidente_atd_W = Nothing
        _VlrMaoObra_atd_W = Nothing
        _Tipo_atd_W = Nothing

            ' As with WhereClauseReset, the caches and the query list must be cleared together.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Cache fields named _W like the where ones, but typed AggregateParameter.
        ''' </summary>
        Private _Num_atd_W As AggregateParameter = Nothing
        Private _CodCateg_atd_W As AggregateParameter = Nothing
        Private _Descr_atd_W As AggregateParameter = Nothing
        Private _UsrRespon_atd_W As AggregateParameter = Nothing
        Private _UsrCad_atd_W As AggregateParameter = Nothing
        Private _NumCcm_atd_W As AggregateParameter = Nothing
        Private _Status_atd_W As AggregateParameter = Nothing
        Private _DataFim_atd_W As AggregateParameter = Nothing
        Private _CodPes_atd_W As AggregateParameter = Nothing
        Private _RetorAten_atd_W As AggregateParameter = Nothing
        Private _Empresa_atd_W As AggregateParameter = Nothing
        Private _Obra_atd_W As AggregateParameter = Nothing
        Private _ProdUnid_atd_W As AggregateParameter = Nothing
        Private _NumPer_atd_W As AggregateParameter = Nothing
        Private _DataPrevista_atd_W As AggregateParameter = Nothing
        Private _DataCad_atd_W As AggregateParameter = Nothing
        Private _ObsCancel_atd_W As AggregateParameter = Nothing
        Private _UsrCancel_atd_W As AggregateParameter = Nothing
        Private _NumVtwf_atd_W As AggregateParameter = Nothing
        Private _Anexos_atd_W As AggregateParameter = Nothing
        Private _Reincidente_atd_W As AggregateParameter = Nothing
        Private _VlrMaoObra_atd_W As AggregateParameter = Nothing
        Private _Tipo_atd_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter = Nothing

        <System.Runtime.InteropServices.ComVisible(false)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Holds the owning AggregateClause so each property can reach its entity's Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_atd() As AggregateParameter
                Get
                    ' Aggregate parameters are registered without a table name, unlike where
                    ' parameters, which pass QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter("Num_atd", _Atendimento.Parameters.Num_atd)
                    ' Each read appends to the Query's aggregate list, even for a column already
                    ' added through TearOff.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCateg_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodCateg_atd", _Atendimento.Parameters.CodCateg_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Descr_atd", _Atendimento.Parameters.Descr_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrRespon_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrRespon_atd", _Atendimento.Parameters.UsrRespon_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCad_atd", _Atendimento.Parameters.UsrCad_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCcm_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCcm_atd", _Atendimento.Parameters.NumCcm_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Status_atd", _Atendimento.Parameters.Status_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataFim_atd", _Atendimento.Parameters.DataFim_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodPes_atd", _Atendimento.Parameters.CodPes_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RetorAten_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RetorAten_atd", _Atendimento.Parameters.RetorAten_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_atd", _Atendimento.Parameters.Empresa_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Obra_atd", _Atendimento.Parameters.Obra_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProdUnid_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ProdUnid_atd", _Atendimento.Parameters.ProdUnid_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumPer_atd", _Atendimento.Parameters.NumPer_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevista_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataPrevista_atd", _Atendimento.Parameters.DataPrevista_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_atd", _Atendimento.Parameters.DataCad_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsCancel_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ObsCancel_atd", _Atendimento.Parameters.ObsCancel_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCancel_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCancel_atd", _Atendimento.Parameters.UsrCancel_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVtwf_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumVtwf_atd", _Atendimento.Parameters.NumVtwf_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Anexos_atd", _Atendimento.Parameters.Anexos_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Reincidente_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Reincidente_atd", _Atendimento.Parameters.Reincidente_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlrMaoObra_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlrMaoObra_atd", _Atendimento.Parameters.VlrMaoObra_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_atd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Tipo_atd", _Atendimento.Parameters.Tipo_atd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    End Class    

        
	''' <summary>
	''' Wraps one JoinParameter from the Joins list. Conditions live in that parameter's
	''' JoinConditions dictionary, keyed by column, so cached properties, TearOff and
	''' AddJoinCondition all reach the same entries.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinClause

		''' <summary>
		''' The JoinClause only wraps an existing JoinParameter. Result columns and conditions are
		''' stored there, not in the JoinClause.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			' Only the reference is stored, so two JoinClause objects around one JoinParameter
			' edit the same conditions.
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is created once per JoinClause, around the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The result column is added to the joined table's output through its JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The column name is passed as given, with no check against ColumnNames.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Only the result columns on the JoinParameter are cleared; join conditions stay in
			' place.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' This clears every join condition on this JoinParameter, including ones made through the
		''' TearOff properties. The cached _..._J fields are set back to Nothing too.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary is emptied first and then every cache, so no cached property hands
			' back a condition that has left JoinConditions.
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_atd_J = Nothing
			Me._CodCateg_atd_J = Nothing
			Me._Descr_atd_J = Nothing
			Me._UsrRespon_atd_J = Nothing
			Me._UsrCad_atd_J = Nothing
			Me._NumCcm_atd_J = Nothing
			Me._Status_atd_J = Nothing
			Me._DataFim_atd_J = Nothing
			Me._CodPes_atd_J = Nothing
			Me._RetorAten_atd_J = Nothing
			Me._Empresa_atd_J = Nothing
			Me._Obra_atd_J = Nothing
			Me._ProdUnid_atd_J = Nothing
			Me._NumPer_atd_J = Nothing
			Me._DataPrevista_atd_J = Nothing
			Me._DataCad_atd_J = Nothing
			Me._ObsCancel_atd_J = Nothing
			Me._UsrCancel_atd_J = Nothing
			Me._NumVtwf_atd_J = Nothing
			Me._Anexos_atd_J = Nothing
			Me._Reincidente_atd_J = Nothing
			Me._VlrMaoObra_atd_J = Nothing
			Me._Tipo_atd_J = Nothing
		End Sub

		''' <summary>
		''' FromJoinClause names the table whose column is compared. Pass Nothing to key by the bare
		''' column name.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim key As String
			Dim jc As JoinCondition
			
			' With no FromJoinClause, the key is the bare column name, for example "Obra_atd".
			' This is the same key the TearOffJoinParameter properties use, so both paths share
			' one entry per column.
			If FromJoinClause Is Nothing Then 
				' Replace drops every "@"; these parameter names carry only the leading one, so
				' the result is the plain column name.
				key = ColumnParameter.Name.Replace("@", "")
			Else
				' A column from another joined table is keyed with its alias. For alias "A" and
				' parameter "@Obra_atd" the key is "[A].[Obra_atd]".
				key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]" 
			End If

			' An existing condition under the same key is returned unchanged. A second call with a
			' different Operand does not alter the operand already stored.
			If Me._joinparameter.JoinConditions.ContainsKey(key) Then
				' The stored object is returned as is, keeping its existing value and operand.
				jc = Me._joinparameter.JoinConditions(key)
			Else
				' New conditions start with an empty value string and the operand passed in. Equal
				' is the default.
				jc = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If

			' Both branches return jc, so the caller can set its value whether it was found or
			' just created.
			Return jc

		End Function

        ''' <summary>
        ''' TearOff already returns any stored condition, so this cache only skips the lookup;
        ''' ClearJoinConditions sets it back to Nothing.
        ''' </summary>
        Public ReadOnly Property Num_atd() As JoinCondition
            Get
                If _Num_atd_J Is Nothing Then
                    _Num_atd_J = TearOff.Num_atd
                End If
                Return _Num_atd_J
            End Get
        End Property
        ''' <summary>
        ''' A per-JoinClause cache. JoinsProxy builds a new JoinClause on each read, so this starts
        ''' as Nothing each time.
        ''' </summary>
        Private _Num_atd_J As JoinCondition = Nothing

        Public ReadOnly Property CodCateg_atd() As JoinCondition
            Get
                If _CodCateg_atd_J Is Nothing Then
                    _CodCateg_atd_J = TearOff.CodCateg_atd
                End If
                Return _CodCateg_atd_J
            End Get
        End Property
        Private _CodCateg_atd_J As JoinCondition = Nothing

        Public ReadOnly Property Descr_atd() As JoinCondition
            Get
                If _Descr_atd_J Is Nothing Then
                    _Descr_atd_J = TearOff.Descr_atd
                End If
                Return _Descr_atd_J
            End Get
        End Property
        Private _Descr_atd_J As JoinCondition = Nothing

        Public ReadOnly Property UsrRespon_atd() As JoinCondition
            Get
                If _UsrRespon_atd_J Is Nothing Then
                    _UsrRespon_atd_J = TearOff.UsrRespon_atd
                End If
                Return _UsrRespon_atd_J
            End Get
        End Property
        Private _UsrRespon_atd_J As JoinCondition = Nothing

        Public ReadOnly Property UsrCad_atd() As JoinCondition
            Get
                If _UsrCad_atd_J Is Nothing Then
                    _UsrCad_atd_J = TearOff.UsrCad_atd
                End If
                Return _UsrCad_atd_J
            End Get
        End Property
        Private _UsrCad_atd_J As JoinCondition = Nothing

        Public ReadOnly Property NumCcm_atd() As JoinCondition
            Get
                If _NumCcm_atd_J Is Nothing Then
                    _NumCcm_atd_J = TearOff.NumCcm_atd
                End If
                Return _NumCcm_atd_J
            End Get
        End Property
        Private _NumCcm_atd_J As JoinCondition = Nothing

        Public ReadOnly Property Status_atd() As JoinCondition
            Get
                If _Status_atd_J Is Nothing Then
                    _Status_atd_J = TearOff.Status_atd
                End If
                Return _Status_atd_J
            End Get
        End Property
        Private _Status_atd_J As JoinCondition = Nothing

        Public ReadOnly Property DataFim_atd() As JoinCondition
            Get
                If _DataFim_atd_J Is Nothing Then
                    _DataFim_atd_J = TearOff.DataFim_atd
                End If
                Return _DataFim_atd_J
            End Get
        End Property
        Private _DataFim_atd_J As JoinCondition = Nothing

        Public ReadOnly Property CodPes_atd() As JoinCondition
            Get
                If _CodPes_atd_J Is Nothing Then
                    _CodPes_atd_J = TearOff.CodPes_atd
                End If
                Return _CodPes_atd_J
            End Get
        End Property
        Private _CodPes_atd_J As JoinCondition = Nothing

        Public ReadOnly Property RetorAten_atd() As JoinCondition
            Get
                If _RetorAten_atd_J Is Nothing Then
                    _RetorAten_atd_J = TearOff.RetorAten_atd
                End If
                Return _RetorAten_atd_J
            End Get
        End Property
        Private _RetorAten_atd_J As JoinCondition = Nothing

        Public ReadOnly Property Empresa_atd() As JoinCondition
            Get
                If _Empresa_atd_J Is Nothing Then
                    _Empresa_atd_J = TearOff.Empresa_atd
                End If
                Return _Empresa_atd_J
            End Get
        End Property
        Private _Empresa_atd_J As JoinCondition = Nothing

        Public ReadOnly Property Obra_atd() As JoinCondition
            Get
                If _Obra_atd_J Is Nothing Then
                    _Obra_atd_J = TearOff.Obra_atd
                End If
                Return _Obra_atd_J
            End Get
        End Property
        Private _Obra_atd_J As JoinCondition = Nothing

        Public ReadOnly Property ProdUnid_atd() As JoinCondition
            Get
                If _ProdUnid_atd_J Is Nothing Then
                    _ProdUnid_atd_J = TearOff.ProdUnid_atd
                End If
                Return _ProdUnid_atd_J
            End Get
        End Property
        Private _ProdUnid_atd_J As JoinCondition = Nothing

        Public ReadOnly Property NumPer_atd() As JoinCondition
            Get
                If _NumPer_atd_J Is Nothing Then
                    _NumPer_atd_J = TearOff.NumPer_atd
                End If
                Return _NumPer_atd_J
            End Get
        End Property
        Private _NumPer_atd_J As JoinCondition = Nothing

        Public ReadOnly Property DataPrevista_atd() As JoinCondition
            Get
                If _DataPrevista_atd_J Is Nothing Then
                    _DataPrevista_atd_J = TearOff.DataPrevista_atd
                End If
                Return _DataPrevista_atd_J
            End Get
        End Property
        Private _DataPrevista_atd_J As JoinCondition = Nothing

        Public ReadOnly Property DataCad_atd() As JoinCondition
            Get
                If _DataCad_atd_J Is Nothing Then
                    _DataCad_atd_J = TearOff.DataCad_atd
                End If
                Return _DataCad_atd_J
            End Get
        End Property
        Private _DataCad_atd_J As JoinCondition = Nothing

        Public ReadOnly Property ObsCancel_atd() As JoinCondition
            Get
                If _ObsCancel_atd_J Is Nothing Then
                    _ObsCancel_atd_J = TearOff.ObsCancel_atd
                End If
                Return _ObsCancel_atd_J
            End Get
        End Property
        Private _ObsCancel_atd_J As JoinCondition = Nothing

        Public ReadOnly Property UsrCancel_atd() As JoinCondition
            Get
                If _UsrCancel_atd_J Is Nothing Then
                    _UsrCancel_atd_J = TearOff.UsrCancel_atd
                End If
                Return _UsrCancel_atd_J
            End Get
        End Property
        Private _UsrCancel_atd_J As JoinCondition = Nothing

        Public ReadOnly Property NumVtwf_atd() As JoinCondition
            Get
                If _NumVtwf_atd_J Is Nothing Then
                    _NumVtwf_atd_J = TearOff.NumVtwf_atd
                End If
                Return _NumVtwf_atd_J
            End Get
        End Property
        Private _NumVtwf_atd_J As JoinCondition = Nothing

        Public ReadOnly Property Anexos_atd() As JoinCondition
            Get
                If _Anexos_atd_J Is Nothing Then
                    _Anexos_atd_J = TearOff.Anexos_atd
                End If
                Return _Anexos_atd_J
            End Get
        End Property
        Private _Anexos_atd_J As JoinCondition = Nothing

        Public ReadOnly Property Reincidente_atd() As JoinCondition
            Get
                If _Reincidente_atd_J Is Nothing Then
                    _Reincidente_atd_J = TearOff.Reincidente_atd
                End If
                Return _Reincidente_atd_J
            End Get
        End Property
        Private _Reincidente_atd_J As JoinCondition = Nothing

        Public ReadOnly Property VlrMaoObra_atd() As JoinCondition
            Get
                If _VlrMaoObra_atd_J Is Nothing Then
                    _VlrMaoObra_atd_J = TearOff.VlrMaoObra_atd
                End If
                Return _VlrMaoObra_atd_J
            End Get
        End Property
        Private _VlrMaoObra_atd_J As JoinCondition = Nothing

        Public ReadOnly Property Tipo_atd() As JoinCondition
            Get
                If _Tipo_atd_J Is Nothing Then
                    _Tipo_atd_J = TearOff.Tipo_atd
                End If
                Return _Tipo_atd_J
            End Get
        End Property
        Private _Tipo_atd_J As JoinCondition = Nothing

        ''' <summary>
        ''' Shared with the TearOffJoinParameter built from it, so both edit the same
        ''' JoinConditions.
        ''' </summary>
        Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter = Nothing

		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffJoinParameter

			''' <summary>
			''' Receives the JoinParameter directly, not the JoinClause, so it works on the
			''' dictionary without touching the JoinClause caches.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					' Unlike the where tear-offs, a repeated read returns the condition already
					' stored under this column name. No duplicate is added to the join.
					If Me._clause.JoinConditions.ContainsKey("Num_atd") Then
						jc = Me._clause.JoinConditions("Num_atd")
					Else
                        ' Conditions made here carry "Atendimento" as their last argument.
                        ' Conditions made by AddJoinCondition pass Nothing there.
                        jc = New JoinCondition("Num_atd", _Atendimento.Parameters.Num_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property CodCateg_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					' A found condition is returned unchanged, with whatever value and operand it
					' already holds.
					If Me._clause.JoinConditions.ContainsKey("CodCateg_atd") Then
						jc = Me._clause.JoinConditions("CodCateg_atd")
					Else
                        jc = New JoinCondition("CodCateg_atd", _Atendimento.Parameters.CodCateg_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property Descr_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Descr_atd") Then
						jc = Me._clause.JoinConditions("Descr_atd")
					Else
                        jc = New JoinCondition("Descr_atd", _Atendimento.Parameters.Descr_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property UsrRespon_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrRespon_atd") Then
						jc = Me._clause.JoinConditions("UsrRespon_atd")
					Else
                        jc = New JoinCondition("UsrRespon_atd", _Atendimento.Parameters.UsrRespon_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property UsrCad_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrCad_atd") Then
						jc = Me._clause.JoinConditions("UsrCad_atd")
					Else
                        jc = New JoinCondition("UsrCad_atd", _Atendimento.Parameters.UsrCad_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property NumCcm_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumCcm_atd") Then
						jc = Me._clause.JoinConditions("NumCcm_atd")
					Else
                        jc = New JoinCondition("NumCcm_atd", _Atendimento.Parameters.NumCcm_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property Status_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Status_atd") Then
						jc = Me._clause.JoinConditions("Status_atd")
					Else
                        jc = New JoinCondition("Status_atd", _Atendimento.Parameters.Status_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property DataFim_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataFim_atd") Then
						jc = Me._clause.JoinConditions("DataFim_atd")
					Else
                        jc = New JoinCondition("DataFim_atd", _Atendimento.Parameters.DataFim_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property CodPes_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodPes_atd") Then
						jc = Me._clause.JoinConditions("CodPes_atd")
					Else
                        jc = New JoinCondition("CodPes_atd", _Atendimento.Parameters.CodPes_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property RetorAten_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("RetorAten_atd") Then
						jc = Me._clause.JoinConditions("RetorAten_atd")
					Else
                        jc = New JoinCondition("RetorAten_atd", _Atendimento.Parameters.RetorAten_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property Empresa_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_atd") Then
						jc = Me._clause.JoinConditions("Empresa_atd")
					Else
                        jc = New JoinCondition("Empresa_atd", _Atendimento.Parameters.Empresa_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property Obra_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Obra_atd") Then
						jc = Me._clause.JoinConditions("Obra_atd")
					Else
                        jc = New JoinCondition("Obra_atd", _Atendimento.Parameters.Obra_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property ProdUnid_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ProdUnid_atd") Then
						jc = Me._clause.JoinConditions("ProdUnid_atd")
					Else
                        jc = New JoinCondition("ProdUnid_atd", _Atendimento.Parameters.ProdUnid_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property NumPer_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumPer_atd") Then
						jc = Me._clause.JoinConditions("NumPer_atd")
					Else
                        jc = New JoinCondition("NumPer_atd", _Atendimento.Parameters.NumPer_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property DataPrevista_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataPrevista_atd") Then
						jc = Me._clause.JoinConditions("DataPrevista_atd")
					Else
                        jc = New JoinCondition("DataPrevista_atd", _Atendimento.Parameters.DataPrevista_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property DataCad_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataCad_atd") Then
						jc = Me._clause.JoinConditions("DataCad_atd")
					Else
                        jc = New JoinCondition("DataCad_atd", _Atendimento.Parameters.DataCad_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property ObsCancel_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ObsCancel_atd") Then
						jc = Me._clause.JoinConditions("ObsCancel_atd")
					Else
                        jc = New JoinCondition("ObsCancel_atd", _Atendimento.Parameters.ObsCancel_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property UsrCancel_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrCancel_atd") Then
						jc = Me._clause.JoinConditions("UsrCancel_atd")
					Else
                        jc = New JoinCondition("UsrCancel_atd", _Atendimento.Parameters.UsrCancel_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property NumVtwf_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumVtwf_atd") Then
						jc = Me._clause.JoinConditions("NumVtwf_atd")
					Else
                        jc = New JoinCondition("NumVtwf_atd", _Atendimento.Parameters.NumVtwf_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property Anexos_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Anexos_atd") Then
						jc = Me._clause.JoinConditions("Anexos_atd")
					Else
                        jc = New JoinCondition("Anexos_atd", _Atendimento.Parameters.Anexos_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property Reincidente_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Reincidente_atd") Then
						jc = Me._clause.JoinConditions("Reincidente_atd")
					Else
                        jc = New JoinCondition("Reincidente_atd", _Atendimento.Parameters.Reincidente_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property VlrMaoObra_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("VlrMaoObra_atd") Then
						jc = Me._clause.JoinConditions("VlrMaoObra_atd")
					Else
                        jc = New JoinCondition("VlrMaoObra_atd", _Atendimento.Parameters.VlrMaoObra_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property
			Public ReadOnly Property Tipo_atd() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Tipo_atd") Then
						jc = Me._clause.JoinConditions("Tipo_atd")
					Else
                        ' Conditions made here start with Equal and an empty value string, the
                        ' same start as AddJoinCondition with its default operand.
                        jc = New JoinCondition("Tipo_atd", _Atendimento.Parameters.Tipo_atd, "", WhereParameter.Operand.Equal, False, Nothing, "Atendimento")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property


			Private _clause as JoinParameter
			
				    
		End Class

	End Class


	''' <summary>
	''' Adds a typed indexer over the inherited joins list; Contains and Item come from
	''' ListJoinsParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinsProxy
       Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Each read builds a new JoinClause around the stored JoinParameter, so the _..._J caches
        ''' do not survive between reads. Repeated access still reaches the same conditions, because
        ''' they live in JoinConditions.
        ''' </summary>
        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    ' A new wrapper each time, around the same stored JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An alias that was never added gives Nothing, not an exception. Callers must
                    ' check before using the result.
                    Return Nothing
                End If
            End Get
        End Property
     
         	    
	End Class

	''' <summary>
	''' This is the single validation entry for AddNew, Insert and Alter. A new rule added here
	''' applies to all three.
	''' </summary>
	Private Sub ValidaDados(objAtendimentoInfo As AtendimentoInfo)
		' ValidaDadosNotNull is the only check run; any exception it raises goes to the caller of
		' AddNew, Insert or Alter.
		Try

			ValidaDadosNotNull(objAtendimentoInfo)
		

		Catch ex As Exception
			' A bare Throw rethrows the same exception with its original stack trace.
			Throw
		End Try
	End Sub

	''' <summary>
	''' The Delete overloads call this with the key before anything is removed.
	''' </summary>
	Private Sub ValidaDELETE(Num_atd As Integer)
		
		
	End Sub
	
	''' <summary>
	''' All missing fields are gathered first, so one exception names every problem at once. For
	''' example, a null category and description give "CodCateg_atd,Descr_atd,", trailing comma
	''' included.
	''' </summary>
	Private Sub ValidaDadosNotNull(objAtendimentoInfo as AtendimentoInfo)
		' Starts empty; each missing value appends its column name and a comma.
		Dim ValoresInvalidos as String = ""

		Try

			
			' Only the four string columns are checked for Nothing. Integer and byte columns
			' cannot be Nothing here.
			If objAtendimentoInfo.CodCateg_atd Is Nothing then 
				ValoresInvalidos &= "CodCateg_atd,"
			End If

			If objAtendimentoInfo.Descr_atd Is Nothing then 
				ValoresInvalidos &= "Descr_atd,"
			End If

			If objAtendimentoInfo.UsrRespon_atd Is Nothing then 
				ValoresInvalidos &= "UsrRespon_atd,"
			End If

			If objAtendimentoInfo.UsrCad_atd Is Nothing then 
				ValoresInvalidos &= "UsrCad_atd,"
			End If

			
			If objAtendimentoInfo.DataPrevista_atd = "#12:00:00 AM#" then 
				ValoresInvalidos &= "DataPrevista_atd,"
			End If

			If objAtendimentoInfo.DataCad_atd = "#12:00:00 AM#" then 
				ValoresInvalidos &= "DataCad_atd,"
			End If


			' The exception is raised only when at least one name was collected. An Info with all
			' required values passes silently.
			If ValoresInvalidos <> "" Then
				' The first argument is an empty string and the second the collected names; with
				' only UsrCad_atd missing, that is "UsrCad_atd,".
				Throw new ExceptionValoresInvalidos("", ValoresInvalidos)
			End If

		Catch ex as Exception
			Throw
		
		End Try
	End Sub

	''' <summary>
	''' This fills the current row from the Info. Saving is left to the caller.
	''' </summary>
	Public Overloads Sub AddNew(objAtendimentoInfo As AtendimentoInfo)
		Try
				
			
			' Validation runs before any row is added or moved to. A rejected Info leaves the
			' current position and rows untouched.
			ValidaDados(objAtendimentoInfo)

		
			' With rows loaded, an existing row with the same Num_atd is overwritten in place.
			' Only when the lookup ends at Eof is a new row added. With no rows loaded, a new row
			' is always added.
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey positions DefaultView using the Info's key; when it lands on a
				' row, the assignments below overwrite that row.
				Me.FindByPrimaryKey(objAtendimentoInfo)
				' The Eof check follows FindByPrimaryKey. The cursor is at Eof when no loaded row
				' has this Num_atd.
				If DefaultView.Eof Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()

			End If

			' Num_atd, the category, description, the users, NumCcm_atd, Status_atd, CodPes_atd,
			' RetorAten_atd and the two dates are copied directly. The remaining columns go
			' through the null checks below.
			Me.Num_atd = objAtendimentoInfo.Num_atd
			' These four strings are copied without an IsColumnNull test because ValidaDados has
			' already rejected Nothing for each of them.
			Me.CodCateg_atd = objAtendimentoInfo.CodCateg_atd
			Me.Descr_atd = objAtendimentoInfo.Descr_atd
			Me.UsrRespon_atd = objAtendimentoInfo.UsrRespon_atd
			Me.UsrCad_atd = objAtendimentoInfo.UsrCad_atd
			' NumCcm_atd and Status_atd are copied through their typed values with no IsColumnNull
			' test, unlike DataFim_atd below.
			Me.NumCcm_atd = objAtendimentoInfo.NumCcm_atd
			Me.Status_atd = objAtendimentoInfo.Status_atd
			' NULL in the Info is carried over as NULL. Copying the typed value instead would
			' store a default such as 0 or an empty date.
			If objAtendimentoInfo.IsColumnNull(objAtendimentoInfo.ColumnNames.DataFim_atd) Then
				' The column name comes from the Info's ColumnNames; it must give the same text as
				' this entity's constants for SetColumnNull to mark the right column.
				Me.SetColumnNull(objAtendimentoInfo.ColumnNames.DataFim_atd)
			Else
				Me.DataFim_atd = objAtendimentoInfo.DataFim_atd
			End If
			' CodPes_atd and RetorAten_atd, like Num_atd, are always copied as typed values.
			Me.CodPes_atd = objAtendimentoInfo.CodPes_atd
			Me.RetorAten_atd = objAtendimentoInfo.RetorAten_atd
			' Empresa_atd, Obra_atd, ProdUnid_atd and NumPer_atd can be NULL, and each is checked
			' on its own.
			If objAtendimentoInfo.IsColumnNull(objAtendimentoInfo.ColumnNames.Empresa_atd) Then
				Me.SetColumnNull(objAtendimentoInfo.ColumnNames.Empresa_atd)
			Else
				Me.Empresa_atd = objAtendimentoInfo.Empresa_atd
			End If
			If objAtendimentoInfo.IsColumnNull(objAtendimentoInfo.ColumnNames.Obra_atd) Then
				Me.SetColumnNull(objAtendimentoInfo.ColumnNames.Obra_atd)
			Else
				Me.Obra_atd = objAtendimentoInfo.Obra_atd
			End If
			If objAtendimentoInfo.IsColumnNull(objAtendimentoInfo.ColumnNames.ProdUnid_atd) Then
				Me.SetColumnNull(objAtendimentoInfo.ColumnNames.ProdUnid_atd)
			Else
				Me.ProdUnid_atd = objAtendimentoInfo.ProdUnid_atd
			End If
			If objAtendimentoInfo.IsColumnNull(objAtendimentoInfo.ColumnNames.NumPer_atd) Then
				Me.SetColumnNull(objAtendimentoInfo.ColumnNames.NumPer_atd)
			Else
				Me.NumPer_atd = objAtendimentoInfo.NumPer_atd
			End If
			' Both dates are copied without a null check. They are among the values
			' ValidaDadosNotNull looks at.
			Me.DataPrevista_atd = objAtendimentoInfo.DataPrevista_atd
			Me.DataCad_atd = objAtendimentoInfo.DataCad_atd
			' The cancellation columns are copied as NULL when the Info has them as NULL.
			If objAtendimentoInfo.IsColumnNull(objAtendimentoInfo.ColumnNames.ObsCancel_atd) Then
				Me.SetColumnNull(objAtendimentoInfo.ColumnNames.ObsCancel_atd)
			Else
				Me.ObsCancel_atd = objAtendimentoInfo.ObsCancel_atd
			End If
			If objAtendimentoInfo.IsColumnNull(objAtendimentoInfo.ColumnNames.UsrCancel_atd) Then
				Me.SetColumnNull(objAtendimentoInfo.ColumnNames.UsrCancel_atd)
			Else
				Me.UsrCancel_atd = objAtendimentoInfo.UsrCancel_atd
			End If
			If objAtendimentoInfo.IsColumnNull(objAtendimentoInfo.ColumnNames.NumVtwf_atd) Then
				Me.SetColumnNull(objAtendimentoInfo.ColumnNames.NumVtwf_atd)
			Else
				Me.NumVtwf_atd = objAtendimentoInfo.NumVtwf_atd
			End If
			If objAtendimentoInfo.IsColumnNull(objAtendimentoInfo.ColumnNames.Anexos_atd) Then
				Me.SetColumnNull(objAtendimentoInfo.ColumnNames.Anexos_atd)
			Else
				Me.Anexos_atd = objAtendimentoInfo.Anexos_atd
			End If
			If objAtendimentoInfo.IsColumnNull(objAtendimentoInfo.ColumnNames.Reincidente_atd) Then
				Me.SetColumnNull(objAtendimentoInfo.ColumnNames.Reincidente_atd)
			Else
				Me.Reincidente_atd = objAtendimentoInfo.Reincidente_atd
			End If
			' VlrMaoObra_atd is nullable and is carried over as NULL rather than 0.
			If objAtendimentoInfo.IsColumnNull(objAtendimentoInfo.ColumnNames.VlrMaoObra_atd) Then
				Me.SetColumnNull(objAtendimentoInfo.ColumnNames.VlrMaoObra_atd)
			Else
				Me.VlrMaoObra_atd = objAtendimentoInfo.VlrMaoObra_atd
			End If
			If objAtendimentoInfo.IsColumnNull(objAtendimentoInfo.ColumnNames.Tipo_atd) Then
				Me.SetColumnNull(objAtendimentoInfo.ColumnNames.Tipo_atd)
			Else
				Me.Tipo_atd = objAtendimentoInfo.Tipo_atd
			End If

		Catch ex As Exception
			' The rethrow keeps the original exception; a failure partway leaves the row with the
			' assignments made so far.
			Throw

		End Try
  End Sub 
  
  ''' <summary>
  ''' Validation runs before the base insert. An Info missing required values never reaches the
  ''' database.
  ''' </summary>
  Public Sub Insert(objAtendimentoInfo As AtendimentoInfo)
	' Any validation exception stops the method before MyBase.Insert is reached.
	Try
		ValidaDados(objAtendimentoInfo)
		' The base Insert receives the same Info that was validated, with no copy made in between.
		MyBase.Insert(objAtendimentoInfo)

	Catch ex As Exception
		Throw
	
	End Try
  End Sub
  
  ''' <summary>
  ''' The same validation as Insert runs before the base update.
  ''' </summary>
  Public Sub Alter(objAtendimentoInfo As AtendimentoInfo)
	Try
		ValidaDados(objAtendimentoInfo)
		' MyBase.Alter gets the validated Info; which row it changes is decided there.
		MyBase.Alter(objAtendimentoInfo)

	Catch ex As Exception
		Throw
	
	End Try
  End Sub
  
  ''' <summary>
  ''' This deletes by key alone, through the Info-based overload.
  ''' </summary>
  Public Sub Delete(Num_atd As Integer)
	Try
		
		' ValidaDELETE is called with the key first, as in the Info overload.
		ValidaDELETE(Num_atd)
		

		' Only Num_atd is set on this Info. The other fields keep their defaults, since Delete
		' needs only the key.
		Dim objAtendimentoInfo As New AtendimentoInfo()
		

		' Only the key is assigned before the Info goes to the overload below.
		objAtendimentoInfo.Num_atd = Num_atd
		

		' This resolves to Delete(AtendimentoInfo), so ValidaDELETE runs a second time there with
		' the same key.
		Delete(objAtendimentoInfo)


	Catch ex As Exception
		Throw
	
	End Try
  End Sub
  
  ''' <summary>
  ''' The Info only needs Num_atd, which is the value validated and looked up.
  ''' </summary>
  Public Sub Delete(objAtendimentoInfo As AtendimentoInfo)
	' The Delete overloads share this path. Both validate Num_atd before the base delete runs.
	Dim objAtendimentoTempInfo As New Atendimento
	Try
		
		' The key is read from the Info before any delete is attempted.
		ValidaDELETE(objAtendimentoInfo.Num_atd)
		

		' The database delete runs first. The loaded rows are then brought into line, but only if
		' any rows are loaded.
		MyBase.Delete(objAtendimentoInfo)
		' With nothing loaded, there is no local row to remove and no position to restore.
		If Me.RowCount <> 0 Then
			' Verifica se o registro atual foi o que deletamos
			Me.ArmazenarPosicaoEFiltro()

			' The caller's Info is not reused for the lookup; a separate one is built instead.
			Dim objAtendimentoAux As New AtendimentoInfo()

			
			objAtendimentoAux.Num_atd = objAtendimentoInfo.Num_atd

			' The lookup uses an Info carrying only the key, so only Num_atd decides which loaded
			' row is removed.
			Me.FindByPrimaryKey(objAtendimentoAux)
			If Not DefaultView.Eof Then
				' The matching loaded row is removed and AcceptChanges is called, so the removal
				' is not left pending as a change for a later save.
				DefaultView.Delete()
				' AcceptChanges follows the removal at once, so the local rows match the database
				' after the delete that has already run.
				Me.AcceptChanges()
			End If
			' The position and filter are restored even when the row was not found among the
			' loaded rows.
			Me.RestaurarPosicaoFiltro()
		End If
	Catch ex As Exception
		Throw
	
	End Try
 End Sub

  ''' <summary>
  ''' This always returns a new AtendimentoInfo. When a nullable column is NULL, the Info's field is
  ''' not assigned and keeps its default.
  ''' </summary>
  Public Function GetInfoData() As AtendimentoInfo

	' A new Info is built on each call, so changing the returned object does not change this
	' entity's row.
	Dim objAtendimentoInfo as New AtendimentoInfo

	' The fields are copied only when the cursor is on a row. Otherwise the Info is returned with
	' all defaults.
	If Not DefaultView.Eof AndAlso Not DefaultView.Bof Then
		' Num_atd, the four required strings, NumCcm_atd and Status_atd are read with their typed
		' getters and no NULL test.
		objAtendimentoInfo.Num_atd = Num_atd
		objAtendimentoInfo.CodCateg_atd = CodCateg_atd
		objAtendimentoInfo.Descr_atd = Descr_atd
		objAtendimentoInfo.UsrRespon_atd = UsrRespon_atd
		objAtendimentoInfo.UsrCad_atd = UsrCad_atd
		objAtendimentoInfo.NumCcm_atd = NumCcm_atd
		objAtendimentoInfo.Status_atd = Status_atd
		' NULL columns are checked before the typed getter is called. A NULL column leaves the
		' Info field unassigned.
		If Not IsColumnNull(_Atendimento.ColumnNames.DataFim_atd) Then
				objAtendimentoInfo.DataFim_atd = DataFim_atd
		End If
		objAtendimentoInfo.CodPes_atd = CodPes_atd
		objAtendimentoInfo.RetorAten_atd = RetorAten_atd
		If Not IsColumnNull(_Atendimento.ColumnNames.Empresa_atd) Then
				objAtendimentoInfo.Empresa_atd = Empresa_atd
		End If
		If Not IsColumnNull(_Atendimento.ColumnNames.Obra_atd) Then
				objAtendimentoInfo.Obra_atd = Obra_atd
		End If
		If Not IsColumnNull(_Atendimento.ColumnNames.ProdUnid_atd) Then
				objAtendimentoInfo.ProdUnid_atd = ProdUnid_atd
		End If
		If Not IsColumnNull(_Atendimento.ColumnNames.NumPer_atd) Then
				objAtendimentoInfo.NumPer_atd = NumPer_atd
		End If
		' Both dates are read without a NULL test, just as AddNew writes them without one.
		objAtendimentoInfo.DataPrevista_atd = DataPrevista_atd
		objAtendimentoInfo.DataCad_atd = DataCad_atd
		If Not IsColumnNull(_Atendimento.ColumnNames.ObsCancel_atd) Then
				objAtendimentoInfo.ObsCancel_atd = ObsCancel_atd
		End If
		If Not IsColumnNull(_Atendimento.ColumnNames.UsrCancel_atd) Then
				objAtendimentoInfo.UsrCancel_atd = UsrCancel_atd
		End If
		If Not IsColumnNull(_Atendimento.ColumnNames.NumVtwf_atd) Then
				objAtendimentoInfo.NumVtwf_atd = NumVtwf_atd
		End If
		If Not IsColumnNull(_Atendimento.ColumnNames.Anexos_atd) Then
				objAtendimentoInfo.Anexos_atd = Anexos_atd
		End If
		If Not IsColumnNull(_Atendimento.ColumnNames.Reincidente_atd) Then
				objAtendimentoInfo.Reincidente_atd = Reincidente_atd
		End If
		If Not IsColumnNull(_Atendimento.ColumnNames.VlrMaoObra_atd) Then
				objAtendimentoInfo.VlrMaoObra_atd = VlrMaoObra_atd
		End If
		If Not IsColumnNull(_Atendimento.ColumnNames.Tipo_atd) Then
				objAtendimentoInfo.Tipo_atd = Tipo_atd
		End If

	End If

	Return objAtendimentoInfo
  End Function


End Class
