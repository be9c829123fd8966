' Maps the VinculoRecebePgtoDivAcompContratoVenda table onto a record-set entity: sixteen columns
' are read and written through typed and string properties on the current row, and ten of them
' form the key used to load, find and delete rows. Callers fill an Info object and pass it to
' AddNew, Insert or Alter, which run ValidaDados first and then hand the data to the
' SqlClientEntity base, whose ADODB commands are built here. Where and Aggregate are lazily
' created builders that register parameters in the base Query; their Reset methods clear both the
' cached builders and the Query's lists. QuerySource, set in the constructor, names the table in
' the SQL built here.
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text

''' <summary>
''' Abstract base for the table's entity; Delete below instantiates the concrete
''' VinculoRecebePgtoDivAcompContratoVenda, and every column property is Overridable so that
''' subclass can intercept reads and writes.
''' </summary>
Public MustInherit Class _VinculoRecebePgtoDivAcompContratoVenda
	Inherits Talledex.UAU.DAL.SqlClientEntity
    #Region "Class Parameters"

    ''' <summary>
    ''' Parameter factory with one property per column. Each read calls CriaADODBAParameter again
    ''' rather than returning a stored object. The insert builder and AddJoinCondition take a
    ''' parameter's Name and remove "@" to get the column name, so the name passed here has to be
    ''' "@" followed by the exact column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters
		Public Shared ReadOnly Property EmpresaRpd_rpdacv() As UAUADODB.Parameter
			Get
				' Integer-family parameters (SmallInt and Int) pass 0 as the size argument; only
				' the VarChar ones pass a real length.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaRpd_rpdacv", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumRecebRpd_rpdacv() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumRecebRpd_rpdacv", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoRpgRpd_rpdacv() As UAUADODB.Parameter
			Get
				' TipoRpgRpd_rpdacv is declared as VarChar with length 1, the narrowest text
				' column of the entity.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoRpgRpd_rpdacv", SqlDbType.VarChar, 1)
			End Get
		End Property
		Public Shared ReadOnly Property NumContRpd_rpdacv() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumContRpd_rpdacv", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumParcRpd_rpdacv() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcRpd_rpdacv", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumVendRpd_rpdacv() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVendRpd_rpdacv", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ObraRpd_rpdacv() As UAUADODB.Parameter
			Get
				' Both work-site columns, ObraRpd_rpdacv here and ObraAcv_rpdacv further down, are
				' declared as VarChar of length 5.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraRpd_rpdacv", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property ParcTypeRpd_rpdacv() As UAUADODB.Parameter
			Get
				' ParcTypeRpd_rpdacv is declared as VarChar(4), and TipoRpd_rpdacv below as
				' VarChar(3); these lengths only go into the parameter declaration and are not
				' checked by the setters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ParcTypeRpd_rpdacv", SqlDbType.VarChar, 4)
			End Get
		End Property
		Public Shared ReadOnly Property TipoRpd_rpdacv() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoRpd_rpdacv", SqlDbType.VarChar, 3)
			End Get
		End Property
		Public Shared ReadOnly Property NumParcGerRpd_rpdacv() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcGerRpd_rpdacv", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property EmpresaAcv_rpdacv() As UAUADODB.Parameter
			Get
				' EmpresaAcv_rpdacv has the same SmallInt type as EmpresaRpd_rpdacv, which matches
				' the Short typed property that reads and writes it.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaAcv_rpdacv", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ObraAcv_rpdacv() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraAcv_rpdacv", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property NumContratoAcv_rpdacv() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumContratoAcv_rpdacv", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumAcompAcv_rpdacv() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAcompAcv_rpdacv", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property PorcTaxaAdm_rpdacv() As UAUADODB.Parameter
			Get
				' The two Double columns take their type from UAUADODB.DataTypeEnum instead of
				' SqlDbType and pass an extra Short argument: 15 here and 6 for
				' ValorTaxaAdm_rpdacv.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcTaxaAdm_rpdacv", UAUADODB.DataTypeEnum.adDouble, 18, 15S)
			End Get
		End Property
		Public Shared ReadOnly Property ValorTaxaAdm_rpdacv() As UAUADODB.Parameter
			Get
				' Same overload as PorcTaxaAdm_rpdacv, with 18 as the third argument and 6S as the
				' fourth instead of 15S.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorTaxaAdm_rpdacv", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property
	End Class

	#End Region	

    #Region "Class Constants"

    ''' <summary>
    ''' Column-name constants used as keys throughout: field lookup, null checks, where, aggregate
    ''' and join builders. Each value must equal the table column and the matching Parameters name
    ''' without "@", otherwise lookups and generated SQL point at a different column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
		Public Const EmpresaRpd_rpdacv As String = "EmpresaRpd_rpdacv"
		Public Const NumRecebRpd_rpdacv As String = "NumRecebRpd_rpdacv"
		Public Const TipoRpgRpd_rpdacv As String = "TipoRpgRpd_rpdacv"
		Public Const NumContRpd_rpdacv As String = "NumContRpd_rpdacv"
		Public Const NumParcRpd_rpdacv As String = "NumParcRpd_rpdacv"
		Public Const NumVendRpd_rpdacv As String = "NumVendRpd_rpdacv"
		Public Const ObraRpd_rpdacv As String = "ObraRpd_rpdacv"
		Public Const ParcTypeRpd_rpdacv As String = "ParcTypeRpd_rpdacv"
		Public Const TipoRpd_rpdacv As String = "TipoRpd_rpdacv"
		Public Const NumParcGerRpd_rpdacv As String = "NumParcGerRpd_rpdacv"
		Public Const EmpresaAcv_rpdacv As String = "EmpresaAcv_rpdacv"
		Public Const ObraAcv_rpdacv As String = "ObraAcv_rpdacv"
		Public Const NumContratoAcv_rpdacv As String = "NumContratoAcv_rpdacv"
		Public Const NumAcompAcv_rpdacv As String = "NumAcompAcv_rpdacv"
		Public Const PorcTaxaAdm_rpdacv As String = "PorcTaxaAdm_rpdacv"
		Public Const ValorTaxaAdm_rpdacv As String = "ValorTaxaAdm_rpdacv"
	End Class

	''' <summary>
	''' COM-exposed twin of ColumnNames: the same sixteen strings returned by instance properties,
	''' because the constants above sit in a class marked ComVisible(False).
	''' </summary>
	<ComClass()> Public Class VinculoRecebePgtoDivAcompContratoVendaColumnNames
		Public ReadOnly Property EmpresaRpd_rpdacv() As String
			Get
				Return "EmpresaRpd_rpdacv"
			End Get
		End Property
		Public ReadOnly Property NumRecebRpd_rpdacv() As String
			Get
				Return "NumRecebRpd_rpdacv"
			End Get
		End Property
		Public ReadOnly Property TipoRpgRpd_rpdacv() As String
			Get
				Return "TipoRpgRpd_rpdacv"
			End Get
		End Property
		Public ReadOnly Property NumContRpd_rpdacv() As String
			Get
				Return "NumContRpd_rpdacv"
			End Get
		End Property
		Public ReadOnly Property NumParcRpd_rpdacv() As String
			Get
				Return "NumParcRpd_rpdacv"
			End Get
		End Property
		Public ReadOnly Property NumVendRpd_rpdacv() As String
			Get
				Return "NumVendRpd_rpdacv"
			End Get
		End Property
		Public ReadOnly Property ObraRpd_rpdacv() As String
			Get
				Return "ObraRpd_rpdacv"
			End Get
		End Property
		Public ReadOnly Property ParcTypeRpd_rpdacv() As String
			Get
				Return "ParcTypeRpd_rpdacv"
			End Get
		End Property
		Public ReadOnly Property TipoRpd_rpdacv() As String
			Get
				Return "TipoRpd_rpdacv"
			End Get
		End Property
		Public ReadOnly Property NumParcGerRpd_rpdacv() As String
			Get
				Return "NumParcGerRpd_rpdacv"
			End Get
		End Property
		Public ReadOnly Property EmpresaAcv_rpdacv() As String
			Get
				Return "EmpresaAcv_rpdacv"
			End Get
		End Property
		Public ReadOnly Property ObraAcv_rpdacv() As String
			Get
				Return "ObraAcv_rpdacv"
			End Get
		End Property
		Public ReadOnly Property NumContratoAcv_rpdacv() As String
			Get
				Return "NumContratoAcv_rpdacv"
			End Get
		End Property
		Public ReadOnly Property NumAcompAcv_rpdacv() As String
			Get
				Return "NumAcompAcv_rpdacv"
			End Get
		End Property
		Public ReadOnly Property PorcTaxaAdm_rpdacv() As String
			Get
				Return "PorcTaxaAdm_rpdacv"
			End Get
		End Property
		Public ReadOnly Property ValorTaxaAdm_rpdacv() As String
			Get
				Return "ValorTaxaAdm_rpdacv"
			End Get
		End Property
	End Class

	''' <summary>
	''' Returns one ColumnNames object per entity instance: the Static local in an instance method
	''' is kept per object, created on the first call and reused afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As VinculoRecebePgtoDivAcompContratoVendaColumnNames
		Static objColumnNames As VinculoRecebePgtoDivAcompContratoVendaColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New VinculoRecebePgtoDivAcompContratoVendaColumnNames()
		End If
		Return objColumnNames
	End Function

	#End Region

	''' <summary>
	''' Every SQL string built in this class (LoadAll, LoadByPrimaryKey, insert and delete) and
	''' every where registration read QuerySource, so it is set before any other member can run.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "VinculoRecebePgtoDivAcompContratoVenda"
	End Sub

	''' <summary>
	''' Parameterless form only forwards to the base. The Info overload further down calls
	''' MyBase.AddNew directly, so an override placed in this method would not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property EmpresaRpd_rpdacv As Short
		Set
				' Column accessors all follow this shape: the per-column Field slot kept in fields
				' and the column name both go to GetField, and the typed helper (SetShort,
				' GetInteger and so on) converts between the Field and the .NET value.
				SetShort(GetField(Me.fields.EmpresaRpd_rpdacv, ColumnNames.EmpresaRpd_rpdacv), value)
		End Set
		Get
				Return GetShort(GetField(Me.fields.EmpresaRpd_rpdacv, ColumnNames.EmpresaRpd_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property NumRecebRpd_rpdacv As Integer
		Set
				SetInteger(GetField(Me.fields.NumRecebRpd_rpdacv, ColumnNames.NumRecebRpd_rpdacv), value)
		End Set
		Get
				Return GetInteger(GetField(Me.fields.NumRecebRpd_rpdacv, ColumnNames.NumRecebRpd_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property TipoRpgRpd_rpdacv As String
		Set
				' Text is handed to SetString unchanged; the VarChar length declared in Parameters
				' is not enforced by this setter.
				SetString(GetField(Me.fields.TipoRpgRpd_rpdacv, ColumnNames.TipoRpgRpd_rpdacv), value)
		End Set
		Get
				Return GetString(GetField(Me.fields.TipoRpgRpd_rpdacv, ColumnNames.TipoRpgRpd_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property NumContRpd_rpdacv As Short
		Set
				SetShort(GetField(Me.fields.NumContRpd_rpdacv, ColumnNames.NumContRpd_rpdacv), value)
		End Set
		Get
				Return GetShort(GetField(Me.fields.NumContRpd_rpdacv, ColumnNames.NumContRpd_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property NumParcRpd_rpdacv As Integer
		Set
				SetInteger(GetField(Me.fields.NumParcRpd_rpdacv, ColumnNames.NumParcRpd_rpdacv), value)
		End Set
		Get
				Return GetInteger(GetField(Me.fields.NumParcRpd_rpdacv, ColumnNames.NumParcRpd_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property NumVendRpd_rpdacv As Integer
		Set
				SetInteger(GetField(Me.fields.NumVendRpd_rpdacv, ColumnNames.NumVendRpd_rpdacv), value)
		End Set
		Get
				Return GetInteger(GetField(Me.fields.NumVendRpd_rpdacv, ColumnNames.NumVendRpd_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property ObraRpd_rpdacv As String
		Set
				SetString(GetField(Me.fields.ObraRpd_rpdacv, ColumnNames.ObraRpd_rpdacv), value)
		End Set
		Get
				Return GetString(GetField(Me.fields.ObraRpd_rpdacv, ColumnNames.ObraRpd_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property ParcTypeRpd_rpdacv As String
		Set
				SetString(GetField(Me.fields.ParcTypeRpd_rpdacv, ColumnNames.ParcTypeRpd_rpdacv), value)
		End Set
		Get
				Return GetString(GetField(Me.fields.ParcTypeRpd_rpdacv, ColumnNames.ParcTypeRpd_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property TipoRpd_rpdacv As String
		Set
				SetString(GetField(Me.fields.TipoRpd_rpdacv, ColumnNames.TipoRpd_rpdacv), value)
		End Set
		Get
				Return GetString(GetField(Me.fields.TipoRpd_rpdacv, ColumnNames.TipoRpd_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property NumParcGerRpd_rpdacv As Integer
		Set
				SetInteger(GetField(Me.fields.NumParcGerRpd_rpdacv, ColumnNames.NumParcGerRpd_rpdacv), value)
		End Set
		Get
				Return GetInteger(GetField(Me.fields.NumParcGerRpd_rpdacv, ColumnNames.NumParcGerRpd_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property EmpresaAcv_rpdacv As Short
		Set
				' EmpresaAcv_rpdacv, ObraAcv_rpdacv, NumContratoAcv_rpdacv, NumAcompAcv_rpdacv and
				' the two taxa columns are outside GetPrimaryKeyFields, so changing them alters a
				' row's data without changing which row LoadByPrimaryKey or Delete will match.
				SetShort(GetField(Me.fields.EmpresaAcv_rpdacv, ColumnNames.EmpresaAcv_rpdacv), value)
		End Set
		Get
				Return GetShort(GetField(Me.fields.EmpresaAcv_rpdacv, ColumnNames.EmpresaAcv_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property ObraAcv_rpdacv As String
		Set
				SetString(GetField(Me.fields.ObraAcv_rpdacv, ColumnNames.ObraAcv_rpdacv), value)
		End Set
		Get
				Return GetString(GetField(Me.fields.ObraAcv_rpdacv, ColumnNames.ObraAcv_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property NumContratoAcv_rpdacv As Integer
		Set
				SetInteger(GetField(Me.fields.NumContratoAcv_rpdacv, ColumnNames.NumContratoAcv_rpdacv), value)
		End Set
		Get
				Return GetInteger(GetField(Me.fields.NumContratoAcv_rpdacv, ColumnNames.NumContratoAcv_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property NumAcompAcv_rpdacv As Integer
		Set
				SetInteger(GetField(Me.fields.NumAcompAcv_rpdacv, ColumnNames.NumAcompAcv_rpdacv), value)
		End Set
		Get
				Return GetInteger(GetField(Me.fields.NumAcompAcv_rpdacv, ColumnNames.NumAcompAcv_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property PorcTaxaAdm_rpdacv As Double
		Set
				' Double values travel through SetDouble and GetDouble; any rounding to the
				' precision declared in Parameters happens outside this class.
				SetDouble(GetField(Me.fields.PorcTaxaAdm_rpdacv, ColumnNames.PorcTaxaAdm_rpdacv), value)
		End Set
		Get
				Return GetDouble(GetField(Me.fields.PorcTaxaAdm_rpdacv, ColumnNames.PorcTaxaAdm_rpdacv))
		End Get
	End Property

        ''' <summary>
    ''' #VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA 
    ''' </summary>
	Public Overridable Property ValorTaxaAdm_rpdacv As Double
		Set
				SetDouble(GetField(Me.fields.ValorTaxaAdm_rpdacv, ColumnNames.ValorTaxaAdm_rpdacv), value)
		End Set
		Get
				Return GetDouble(GetField(Me.fields.ValorTaxaAdm_rpdacv, ColumnNames.ValorTaxaAdm_rpdacv))
		End Get
	End Property


	#Region "String Properties"

	''' <summary>
	''' String mirrors of the typed properties: a null column reads as an empty string, and an empty
	''' string written here sets the column to null, so null and "" map to each other in both
	''' directions.
	''' </summary>
	Public Overridable Property s_EmpresaRpd_rpdacv As String
		Get
				' The null check runs before GetField, so a null column never reaches the
				' numeric-to-text helper.
				If Me.IsColumnNull(ColumnNames.EmpresaRpd_rpdacv) Then
					Return String.Empty
				Else
					Return GetShortAsString(GetField(Me.fields.EmpresaRpd_rpdacv, ColumnNames.EmpresaRpd_rpdacv))
				End If
		End Get
		Set
				' VB's string "=" treats Nothing as equal to String.Empty, so assigning either
				' Nothing or "" lands in SetColumnNull.
				If String.Empty = value Then
					SetColumnNull(ColumnNames.EmpresaRpd_rpdacv)
				Else
					' Non-empty text is converted by SetShortAsString and then stored through the
					' typed EmpresaRpd_rpdacv property, so an override of that property also runs
					' for string writes.
					Me.EmpresaRpd_rpdacv = SetShortAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_NumRecebRpd_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.NumRecebRpd_rpdacv) Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(Me.fields.NumRecebRpd_rpdacv, ColumnNames.NumRecebRpd_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.NumRecebRpd_rpdacv)
				Else
					' Same path for Integer columns: "42" goes through SetIntegerAsString and then
					' the typed NumRecebRpd_rpdacv setter.
					Me.NumRecebRpd_rpdacv = SetIntegerAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_TipoRpgRpd_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.TipoRpgRpd_rpdacv) Then
					Return String.Empty
				Else
					' Text columns still go through GetStringAsString, keeping every s_ getter on
					' the same helper pattern regardless of column type.
					Return GetStringAsString(GetField(Me.fields.TipoRpgRpd_rpdacv, ColumnNames.TipoRpgRpd_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.TipoRpgRpd_rpdacv)
				Else
					' Through this property an empty string always becomes a column null; only the
					' typed TipoRpgRpd_rpdacv setter passes the text to SetString unchanged.
					Me.TipoRpgRpd_rpdacv = SetStringAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_NumContRpd_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.NumContRpd_rpdacv) Then
					Return String.Empty
				Else
					Return GetShortAsString(GetField(Me.fields.NumContRpd_rpdacv, ColumnNames.NumContRpd_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.NumContRpd_rpdacv)
				Else
					Me.NumContRpd_rpdacv = SetShortAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_NumParcRpd_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.NumParcRpd_rpdacv) Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(Me.fields.NumParcRpd_rpdacv, ColumnNames.NumParcRpd_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.NumParcRpd_rpdacv)
				Else
					Me.NumParcRpd_rpdacv = SetIntegerAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_NumVendRpd_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.NumVendRpd_rpdacv) Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(Me.fields.NumVendRpd_rpdacv, ColumnNames.NumVendRpd_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.NumVendRpd_rpdacv)
				Else
					Me.NumVendRpd_rpdacv = SetIntegerAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_ObraRpd_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.ObraRpd_rpdacv) Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(Me.fields.ObraRpd_rpdacv, ColumnNames.ObraRpd_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.ObraRpd_rpdacv)
				Else
					' ObraRpd_rpdacv is part of the key; writing "" here nulls a key column, and
					' ValidaDadosNotNull only checks the Info object, not the row.
					Me.ObraRpd_rpdacv = SetStringAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_ParcTypeRpd_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.ParcTypeRpd_rpdacv) Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(Me.fields.ParcTypeRpd_rpdacv, ColumnNames.ParcTypeRpd_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.ParcTypeRpd_rpdacv)
				Else
					Me.ParcTypeRpd_rpdacv = SetStringAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_TipoRpd_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.TipoRpd_rpdacv) Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(Me.fields.TipoRpd_rpdacv, ColumnNames.TipoRpd_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.TipoRpd_rpdacv)
				Else
					Me.TipoRpd_rpdacv = SetStringAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_NumParcGerRpd_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.NumParcGerRpd_rpdacv) Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(Me.fields.NumParcGerRpd_rpdacv, ColumnNames.NumParcGerRpd_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.NumParcGerRpd_rpdacv)
				Else
					Me.NumParcGerRpd_rpdacv = SetIntegerAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_EmpresaAcv_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.EmpresaAcv_rpdacv) Then
					Return String.Empty
				Else
					Return GetShortAsString(GetField(Me.fields.EmpresaAcv_rpdacv, ColumnNames.EmpresaAcv_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.EmpresaAcv_rpdacv)
				Else
					Me.EmpresaAcv_rpdacv = SetShortAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_ObraAcv_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.ObraAcv_rpdacv) Then
					Return String.Empty
				Else
					Return GetStringAsString(GetField(Me.fields.ObraAcv_rpdacv, ColumnNames.ObraAcv_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.ObraAcv_rpdacv)
				Else
					Me.ObraAcv_rpdacv = SetStringAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_NumContratoAcv_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.NumContratoAcv_rpdacv) Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(Me.fields.NumContratoAcv_rpdacv, ColumnNames.NumContratoAcv_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.NumContratoAcv_rpdacv)
				Else
					Me.NumContratoAcv_rpdacv = SetIntegerAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_NumAcompAcv_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.NumAcompAcv_rpdacv) Then
					Return String.Empty
				Else
					Return GetIntegerAsString(GetField(Me.fields.NumAcompAcv_rpdacv, ColumnNames.NumAcompAcv_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.NumAcompAcv_rpdacv)
				Else
					Me.NumAcompAcv_rpdacv = SetIntegerAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_PorcTaxaAdm_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.PorcTaxaAdm_rpdacv) Then
					Return String.Empty
				Else
					' The text form of a Double comes from GetDoubleAsString, so formatting and
					' decimal separator are decided by that helper, not here.
					Return GetDoubleAsString(GetField(Me.fields.PorcTaxaAdm_rpdacv, ColumnNames.PorcTaxaAdm_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.PorcTaxaAdm_rpdacv)
				Else
					' Reverse conversion for PorcTaxaAdm_rpdacv; the text has to be in whatever
					' form SetDoubleAsString accepts.
					Me.PorcTaxaAdm_rpdacv = SetDoubleAsString(value)
				End If
		End Set
	End Property

	Public Overridable Property s_ValorTaxaAdm_rpdacv As String
		Get
				If Me.IsColumnNull(ColumnNames.ValorTaxaAdm_rpdacv) Then
					Return String.Empty
				Else
					Return GetDoubleAsString(GetField(Me.fields.ValorTaxaAdm_rpdacv, ColumnNames.ValorTaxaAdm_rpdacv))
				End If
		End Get
		Set
				If String.Empty = value Then
					SetColumnNull(ColumnNames.ValorTaxaAdm_rpdacv)
				Else
					' Last of the string mirrors; ValorTaxaAdm_rpdacv follows the same
					' null-to-empty rule as every other s_ property.
					Me.ValorTaxaAdm_rpdacv = SetDoubleAsString(value)
				End If
		End Set
	End Property


	#End Region	

    #Region "Where Clause"

    ''' <summary>
    ''' Cria um objeto WhereClause.
    ''' </summary>
    ''' <returns>Um objeto WhereClause</returns>
    Public ReadOnly Property Where As WhereClause
        Get
            ' Created on first access and kept for the entity's lifetime, so the cached
            ' WhereParameter objects inside it persist between queries until WhereClauseReset
            ' runs.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause

        End Get

    End Property


    ''' <summary>
    ''' Fluent filter builder bound to one entity; it reaches the base Query and QuerySource through
    ''' the BusinessEntity it was built with.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity

        End Sub

		''' <summary>
		''' Lazily built tear-off shared by all cached where properties of this clause.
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
		''' Uncached form of the where properties: every read creates a new WhereParameter and
		''' registers it, which lets a caller put two conditions on the same column, such as a lower
		''' and an upper bound.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property EmpresaRpd_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					' Pairs the column name with a newly obtained Parameters object, so conditions
					' never share one ADODB parameter.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EmpresaRpd_rpdacv, Parameters.EmpresaRpd_rpdacv)
					' Registration happens inside the getter, so merely reading this property adds
					' a condition to the Query under this table's QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRecebRpd_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumRecebRpd_rpdacv, Parameters.NumRecebRpd_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRpgRpd_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoRpgRpd_rpdacv, Parameters.TipoRpgRpd_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContRpd_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumContRpd_rpdacv, Parameters.NumContRpd_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcRpd_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumParcRpd_rpdacv, Parameters.NumParcRpd_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVendRpd_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumVendRpd_rpdacv, Parameters.NumVendRpd_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraRpd_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ObraRpd_rpdacv, Parameters.ObraRpd_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParcTypeRpd_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ParcTypeRpd_rpdacv, Parameters.ParcTypeRpd_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRpd_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoRpd_rpdacv, Parameters.TipoRpd_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGerRpd_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumParcGerRpd_rpdacv, Parameters.NumParcGerRpd_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaAcv_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EmpresaAcv_rpdacv, Parameters.EmpresaAcv_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraAcv_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ObraAcv_rpdacv, Parameters.ObraAcv_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContratoAcv_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumContratoAcv_rpdacv, Parameters.NumContratoAcv_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAcompAcv_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAcompAcv_rpdacv, Parameters.NumAcompAcv_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTaxaAdm_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.PorcTaxaAdm_rpdacv, Parameters.PorcTaxaAdm_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTaxaAdm_rpdacv() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ValorTaxaAdm_rpdacv, Parameters.ValorTaxaAdm_rpdacv)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached forms: the first read goes through TearOff and registers one condition; later
		''' reads return that same object, so setting a value twice through Where.EmpresaRpd_rpdacv
		''' edits one condition instead of adding a second.
		''' </summary>
		Public ReadOnly Property EmpresaRpd_rpdacv() As WhereParameter 
			Get
				If _EmpresaRpd_rpdacv_W Is Nothing Then
					_EmpresaRpd_rpdacv_W = TearOff.EmpresaRpd_rpdacv
				End If
				Return _EmpresaRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property NumRecebRpd_rpdacv() As WhereParameter 
			Get
				If _NumRecebRpd_rpdacv_W Is Nothing Then
					_NumRecebRpd_rpdacv_W = TearOff.NumRecebRpd_rpdacv
				End If
				Return _NumRecebRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property TipoRpgRpd_rpdacv() As WhereParameter 
			Get
				If _TipoRpgRpd_rpdacv_W Is Nothing Then
					_TipoRpgRpd_rpdacv_W = TearOff.TipoRpgRpd_rpdacv
				End If
				Return _TipoRpgRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property NumContRpd_rpdacv() As WhereParameter 
			Get
				If _NumContRpd_rpdacv_W Is Nothing Then
					_NumContRpd_rpdacv_W = TearOff.NumContRpd_rpdacv
				End If
				Return _NumContRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property NumParcRpd_rpdacv() As WhereParameter 
			Get
				If _NumParcRpd_rpdacv_W Is Nothing Then
					_NumParcRpd_rpdacv_W = TearOff.NumParcRpd_rpdacv
				End If
				Return _NumParcRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property NumVendRpd_rpdacv() As WhereParameter 
			Get
				If _NumVendRpd_rpdacv_W Is Nothing Then
					_NumVendRpd_rpdacv_W = TearOff.NumVendRpd_rpdacv
				End If
				Return _NumVendRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property ObraRpd_rpdacv() As WhereParameter 
			Get
				If _ObraRpd_rpdacv_W Is Nothing Then
					_ObraRpd_rpdacv_W = TearOff.ObraRpd_rpdacv
				End If
				Return _ObraRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property ParcTypeRpd_rpdacv() As WhereParameter 
			Get
				If _ParcTypeRpd_rpdacv_W Is Nothing Then
					_ParcTypeRpd_rpdacv_W = TearOff.ParcTypeRpd_rpdacv
				End If
				Return _ParcTypeRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property TipoRpd_rpdacv() As WhereParameter 
			Get
				If _TipoRpd_rpdacv_W Is Nothing Then
					_TipoRpd_rpdacv_W = TearOff.TipoRpd_rpdacv
				End If
				Return _TipoRpd_rpdacv_W
			End Get
		End Property

		''' <summary>
		''' NumParcGerRpd_rpdacv follows the same caching rule; use TearOff.NumParcGerRpd_rpdacv to
		''' add a further condition on it.
		''' </summary>
		Public ReadOnly Property NumParcGerRpd_rpdacv() As WhereParameter 
			Get
				If _NumParcGerRpd_rpdacv_W Is Nothing Then
					_NumParcGerRpd_rpdacv_W = TearOff.NumParcGerRpd_rpdacv
				End If
				Return _NumParcGerRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property EmpresaAcv_rpdacv() As WhereParameter 
			Get
				If _EmpresaAcv_rpdacv_W Is Nothing Then
					_EmpresaAcv_rpdacv_W = TearOff.EmpresaAcv_rpdacv
				End If
				Return _EmpresaAcv_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property ObraAcv_rpdacv() As WhereParameter 
			Get
				If _ObraAcv_rpdacv_W Is Nothing Then
					_ObraAcv_rpdacv_W = TearOff.ObraAcv_rpdacv
				End If
				Return _ObraAcv_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property NumContratoAcv_rpdacv() As WhereParameter 
			Get
				If _NumContratoAcv_rpdacv_W Is Nothing Then
					_NumContratoAcv_rpdacv_W = TearOff.NumContratoAcv_rpdacv
				End If
				Return _NumContratoAcv_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property NumAcompAcv_rpdacv() As WhereParameter 
			Get
				If _NumAcompAcv_rpdacv_W Is Nothing Then
					_NumAcompAcv_rpdacv_W = TearOff.NumAcompAcv_rpdacv
				End If
				Return _NumAcompAcv_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property PorcTaxaAdm_rpdacv() As WhereParameter 
			Get
				If _PorcTaxaAdm_rpdacv_W Is Nothing Then
					_PorcTaxaAdm_rpdacv_W = TearOff.PorcTaxaAdm_rpdacv
				End If
				Return _PorcTaxaAdm_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property ValorTaxaAdm_rpdacv() As WhereParameter 
			Get
				If _ValorTaxaAdm_rpdacv_W Is Nothing Then
					_ValorTaxaAdm_rpdacv_W = TearOff.ValorTaxaAdm_rpdacv
				End If
				Return _ValorTaxaAdm_rpdacv_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the where properties; Nothing means the next read will create and
		''' register a new parameter.
		''' </summary>
		Private _EmpresaRpd_rpdacv_W As WhereParameter = Nothing
		Private _NumRecebRpd_rpdacv_W As WhereParameter = Nothing
		Private _TipoRpgRpd_rpdacv_W As WhereParameter = Nothing
		Private _NumContRpd_rpdacv_W As WhereParameter = Nothing
		Private _NumParcRpd_rpdacv_W As WhereParameter = Nothing
		Private _NumVendRpd_rpdacv_W As WhereParameter = Nothing
		Private _ObraRpd_rpdacv_W As WhereParameter = Nothing
		Private _ParcTypeRpd_rpdacv_W As WhereParameter = Nothing
		Private _TipoRpd_rpdacv_W As WhereParameter = Nothing
		Private _NumParcGerRpd_rpdacv_W As WhereParameter = Nothing
		Private _EmpresaAcv_rpdacv_W As WhereParameter = Nothing
		Private _ObraAcv_rpdacv_W As WhereParameter = Nothing
		Private _NumContratoAcv_rpdacv_W As WhereParameter = Nothing
		Private _NumAcompAcv_rpdacv_W As WhereParameter = Nothing
		Private _PorcTaxaAdm_rpdacv_W As WhereParameter = Nothing
		Private _ValorTaxaAdm_rpdacv_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the sixteen cached parameters and then flushes the Query's where list. Both
		''' halves matter: clearing only the cache would leave old conditions in the Query, and
		''' flushing only the Query would leave cached objects that are no longer registered, so
		''' values set on them would be ignored.
		''' </summary>
		Public Sub WhereClauseReset()


		_EmpresaRpd_rpdacv_W = Nothing
		_NumRecebRpd_rpdacv_W = Nothing
		_TipoRpgRpd_rpdacv_W = Nothing
		_NumContRpd_rpdacv_W = Nothing
		_NumParcRpd_rpdacv_W = Nothing
		_NumVendRpd_rpdacv_W = Nothing
		_ObraRpd_rpdacv_W = Nothing
		_ParcTypeRpd_rpdacv_W = Nothing
		_TipoRpd_rpdacv_W = Nothing
		_NumParcGerRpd_rpdacv_W = Nothing
		_EmpresaAcv_rpdacv_W = Nothing
		_ObraAcv_rpdacv_W = Nothing
		_NumContratoAcv_rpdacv_W = Nothing
		_NumAcompAcv_rpdacv_W = Nothing
		_PorcTaxaAdm_rpdacv_W = Nothing
		_ValorTaxaAdm_rpdacv_W = Nothing
			' Flushes the where parameters on the entity's Query, including any added directly
			' through TearOff, not only the cached ones.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The owning entity; the tear-off reaches Query and QuerySource through this reference.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    #End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Same lazy pattern as Where; the aggregate builder and its cached parameters live as long as
	''' the entity.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause

		End Get
	End Property

	''' <summary>
	''' Aggregate builder: each property yields an AggregateParameter registered in the Query's
	''' aggregate list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause


        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity

        End Sub
        
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				if _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				end if

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property EmpresaRpd_rpdacv() As AggregateParameter
				Get
					' Built like a where parameter, but AddAggregateParameter receives no
					' QuerySource, unlike AddWhereParemeter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaRpd_rpdacv, Parameters.EmpresaRpd_rpdacv)
					' Each read of a tear-off property appends another aggregate entry, so reading
					' it twice requests the column twice.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRecebRpd_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRecebRpd_rpdacv, Parameters.NumRecebRpd_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRpgRpd_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoRpgRpd_rpdacv, Parameters.TipoRpgRpd_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContRpd_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContRpd_rpdacv, Parameters.NumContRpd_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcRpd_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcRpd_rpdacv, Parameters.NumParcRpd_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVendRpd_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVendRpd_rpdacv, Parameters.NumVendRpd_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraRpd_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraRpd_rpdacv, Parameters.ObraRpd_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParcTypeRpd_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParcTypeRpd_rpdacv, Parameters.ParcTypeRpd_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRpd_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoRpd_rpdacv, Parameters.TipoRpd_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGerRpd_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGerRpd_rpdacv, Parameters.NumParcGerRpd_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaAcv_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaAcv_rpdacv, Parameters.EmpresaAcv_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraAcv_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraAcv_rpdacv, Parameters.ObraAcv_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContratoAcv_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContratoAcv_rpdacv, Parameters.NumContratoAcv_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAcompAcv_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAcompAcv_rpdacv, Parameters.NumAcompAcv_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTaxaAdm_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTaxaAdm_rpdacv, Parameters.PorcTaxaAdm_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTaxaAdm_rpdacv() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTaxaAdm_rpdacv, Parameters.ValorTaxaAdm_rpdacv)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached aggregate form: registers once on first read and returns the same object
		''' afterwards.
		''' </summary>
		Public ReadOnly Property EmpresaRpd_rpdacv() As AggregateParameter 
			Get
				If _EmpresaRpd_rpdacv_W Is Nothing Then
					_EmpresaRpd_rpdacv_W = TearOff.EmpresaRpd_rpdacv
				End If
				Return _EmpresaRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property NumRecebRpd_rpdacv() As AggregateParameter 
			Get
				If _NumRecebRpd_rpdacv_W Is Nothing Then
					_NumRecebRpd_rpdacv_W = TearOff.NumRecebRpd_rpdacv
				End If
				Return _NumRecebRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property TipoRpgRpd_rpdacv() As AggregateParameter 
			Get
				If _TipoRpgRpd_rpdacv_W Is Nothing Then
					_TipoRpgRpd_rpdacv_W = TearOff.TipoRpgRpd_rpdacv
				End If
				Return _TipoRpgRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property NumContRpd_rpdacv() As AggregateParameter 
			Get
				If _NumContRpd_rpdacv_W Is Nothing Then
					_NumContRpd_rpdacv_W = TearOff.NumContRpd_rpdacv
				End If
				Return _NumContRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property NumParcRpd_rpdacv() As AggregateParameter 
			Get
				If _NumParcRpd_rpdacv_W Is Nothing Then
					_NumParcRpd_rpdacv_W = TearOff.NumParcRpd_rpdacv
				End If
				Return _NumParcRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property NumVendRpd_rpdacv() As AggregateParameter 
			Get
				If _NumVendRpd_rpdacv_W Is Nothing Then
					_NumVendRpd_rpdacv_W = TearOff.NumVendRpd_rpdacv
				End If
				Return _NumVendRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property ObraRpd_rpdacv() As AggregateParameter 
			Get
				If _ObraRpd_rpdacv_W Is Nothing Then
					_ObraRpd_rpdacv_W = TearOff.ObraRpd_rpdacv
				End If
				Return _ObraRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property ParcTypeRpd_rpdacv() As AggregateParameter 
			Get
				If _ParcTypeRpd_rpdacv_W Is Nothing Then
					_ParcTypeRpd_rpdacv_W = TearOff.ParcTypeRpd_rpdacv
				End If
				Return _ParcTypeRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property TipoRpd_rpdacv() As AggregateParameter 
			Get
				If _TipoRpd_rpdacv_W Is Nothing Then
					_TipoRpd_rpdacv_W = TearOff.TipoRpd_rpdacv
				End If
				Return _TipoRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property NumParcGerRpd_rpdacv() As AggregateParameter 
			Get
				If _NumParcGerRpd_rpdacv_W Is Nothing Then
					_NumParcGerRpd_rpdacv_W = TearOff.NumParcGerRpd_rpdacv
				End If
				Return _NumParcGerRpd_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property EmpresaAcv_rpdacv() As AggregateParameter 
			Get
				If _EmpresaAcv_rpdacv_W Is Nothing Then
					_EmpresaAcv_rpdacv_W = TearOff.EmpresaAcv_rpdacv
				End If
				Return _EmpresaAcv_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property ObraAcv_rpdacv() As AggregateParameter 
			Get
				If _ObraAcv_rpdacv_W Is Nothing Then
					_ObraAcv_rpdacv_W = TearOff.ObraAcv_rpdacv
				End If
				Return _ObraAcv_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property NumContratoAcv_rpdacv() As AggregateParameter 
			Get
				If _NumContratoAcv_rpdacv_W Is Nothing Then
					_NumContratoAcv_rpdacv_W = TearOff.NumContratoAcv_rpdacv
				End If
				Return _NumContratoAcv_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property NumAcompAcv_rpdacv() As AggregateParameter 
			Get
				If _NumAcompAcv_rpdacv_W Is Nothing Then
					_NumAcompAcv_rpdacv_W = TearOff.NumAcompAcv_rpdacv
				End If
				Return _NumAcompAcv_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property PorcTaxaAdm_rpdacv() As AggregateParameter 
			Get
				If _PorcTaxaAdm_rpdacv_W Is Nothing Then
					_PorcTaxaAdm_rpdacv_W = TearOff.PorcTaxaAdm_rpdacv
				End If
				Return _PorcTaxaAdm_rpdacv_W
			End Get
		End Property

		Public ReadOnly Property ValorTaxaAdm_rpdacv() As AggregateParameter 
			Get
				If _ValorTaxaAdm_rpdacv_W Is Nothing Then
					_ValorTaxaAdm_rpdacv_W = TearOff.ValorTaxaAdm_rpdacv
				End If
				Return _ValorTaxaAdm_rpdacv_W
			End Get
		End Property

		Private _EmpresaRpd_rpdacv_W As AggregateParameter = Nothing
		Private _NumRecebRpd_rpdacv_W As AggregateParameter = Nothing
		Private _TipoRpgRpd_rpdacv_W As AggregateParameter = Nothing
		Private _NumContRpd_rpdacv_W As AggregateParameter = Nothing
		Private _NumParcRpd_rpdacv_W As AggregateParameter = Nothing
		Private _NumVendRpd_rpdacv_W As AggregateParameter = Nothing
		Private _ObraRpd_rpdacv_W As AggregateParameter = Nothing
		Private _ParcTypeRpd_rpdacv_W As AggregateParameter = Nothing
		Private _TipoRpd_rpdacv_W As AggregateParameter = Nothing
		Private _NumParcGerRpd_rpdacv_W As AggregateParameter = Nothing
		Private _EmpresaAcv_rpdacv_W As AggregateParameter = Nothing
		Private _ObraAcv_rpdacv_W As AggregateParameter = Nothing
		Private _NumContratoAcv_rpdacv_W As AggregateParameter = Nothing
		Private _NumAcompAcv_rpdacv_W As AggregateParameter = Nothing
		Private _PorcTaxaAdm_rpdacv_W As AggregateParameter = Nothing
		Private _ValorTaxaAdm_rpdacv_W As AggregateParameter = Nothing
		''' <summary>
		''' Mirror of WhereClauseReset for aggregates: the caches are dropped and the Query's
		''' aggregate list is flushed, so later reads register fresh parameters.
		''' </summary>
		Public Sub AggregateClauseReset()

		_EmpresaRpd_rpdacv_W = Nothing
		_NumRecebRpd_rpdacv_W = Nothing
		_TipoRpgRpd_rpdacv_W = Nothing
		_NumContRpd_rpdacv_W = Nothing
		_NumParcRpd_rpdacv_W = Nothing
		_NumVendRpd_rpdacv_W = Nothing
		_ObraRpd_rpdacv_W = Nothing
		_ParcTypeRpd_rpdacv_W = Nothing
		_TipoRpd_rpdacv_W = Nothing
		_NumParcGerRpd_rpdacv_W = Nothing
		_EmpresaAcv_rpdacv_W = Nothing
		_ObraAcv_rpdacv_W = Nothing
		_NumContratoAcv_rpdacv_W = Nothing
		_NumAcompAcv_rpdacv_W = Nothing
		_PorcTaxaAdm_rpdacv_W = Nothing
		_ValorTaxaAdm_rpdacv_W = Nothing
			' Flushes the aggregate list itself, so entries added through TearOff are removed as
			' well as cached ones.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	#End Region	

	#Region "Join Clause"

	''' <summary>
	''' Wrapper over one JoinParameter, exposing this table's columns as join conditions and result
	''' columns; the JoinParameter holds the real state, and this object only caches conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause
		Private _joinparameter As JoinParameter
		Public Sub New(Byval JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
	
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				if _tearOff Is Nothing then
					' The tear-off receives the JoinParameter, not this JoinClause, so its lookups
					' and additions go straight to JoinConditions.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				end if

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column from the joined table to the query's result through the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinParameter's conditions and the sixteen cached ones together; keeping
		''' cached conditions after the clear would hand out objects no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._EmpresaRpd_rpdacv_J = Nothing
			Me._NumRecebRpd_rpdacv_J = Nothing
			Me._TipoRpgRpd_rpdacv_J = Nothing
			Me._NumContRpd_rpdacv_J = Nothing
			Me._NumParcRpd_rpdacv_J = Nothing
			Me._NumVendRpd_rpdacv_J = Nothing
			Me._ObraRpd_rpdacv_J = Nothing
			Me._ParcTypeRpd_rpdacv_J = Nothing
			Me._TipoRpd_rpdacv_J = Nothing
			Me._NumParcGerRpd_rpdacv_J = Nothing
			Me._EmpresaAcv_rpdacv_J = Nothing
			Me._ObraAcv_rpdacv_J = Nothing
			Me._NumContratoAcv_rpdacv_J = Nothing
			Me._NumAcompAcv_rpdacv_J = Nothing
			Me._PorcTaxaAdm_rpdacv_J = Nothing
			Me._ValorTaxaAdm_rpdacv_J = Nothing
		End Sub

		''' <summary>
		''' Returns the join condition for ColumnParameter, reusing an existing one with the same
		''' column name. When FromJoinClause is given, the name is qualified with that clause's
		''' JoinedAlias.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim jc As JoinCondition
				
			Dim columnName As String
			If FromJoinClause Is Nothing Then
				' With no source clause the name is just the parameter name minus "@":
				' Parameters.ObraRpd_rpdacv gives "ObraRpd_rpdacv", the same key the tear-off
				' properties use, so both paths find the same condition.
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause whose JoinedAlias is "v", Parameters.ObraRpd_rpdacv gives
				' "[v].[ObraRpd_rpdacv]", a different key from the unqualified one.
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
	
			
			' On a repeated column name the existing condition is returned as it is; the Operand
			' passed on this call does not replace the one it was created with.
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				jc = Me._joinparameter.JoinConditions(columnName)
			Else
				' New conditions get Nothing as the third argument and the caller's Operand; the
				' tear-off properties pass "" and Equal instead.
				jc = New JoinCondition(columnName, ColumnParameter, Nothing, Operand)				
				Me._joinparameter.AddJoinCondition(jc)
			End If
			
			Return jc
			
		End Function   
	
		#Region "JoinCondition TearOff's"
		''' <summary>
		''' Join conditions keyed by bare column name; looked up first, so reads never add a
		''' duplicate to JoinConditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public class TearOffJoinParameter

			Public Sub New(Byval clause As JoinParameter)
				Me._clause = clause
			End Sub
				
			Public ReadOnly Property EmpresaRpd_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					' Lookup uses the same string given to the new JoinCondition below, so a
					' second read returns the stored condition.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaRpd_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.EmpresaRpd_rpdacv)
					Else
			
						' New condition always uses Operand.Equal and carries the table name as
						' the last argument; the other arguments are fixed defaults.
						jc = new JoinCondition(ColumnNames.EmpresaRpd_rpdacv, Parameters.EmpresaRpd_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property NumRecebRpd_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumRecebRpd_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.NumRecebRpd_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.NumRecebRpd_rpdacv, Parameters.NumRecebRpd_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property TipoRpgRpd_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoRpgRpd_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.TipoRpgRpd_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.TipoRpgRpd_rpdacv, Parameters.TipoRpgRpd_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property NumContRpd_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumContRpd_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.NumContRpd_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.NumContRpd_rpdacv, Parameters.NumContRpd_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property NumParcRpd_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcRpd_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.NumParcRpd_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.NumParcRpd_rpdacv, Parameters.NumParcRpd_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property NumVendRpd_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVendRpd_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.NumVendRpd_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.NumVendRpd_rpdacv, Parameters.NumVendRpd_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property ObraRpd_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraRpd_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.ObraRpd_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.ObraRpd_rpdacv, Parameters.ObraRpd_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property ParcTypeRpd_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ParcTypeRpd_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.ParcTypeRpd_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.ParcTypeRpd_rpdacv, Parameters.ParcTypeRpd_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property TipoRpd_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoRpd_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.TipoRpd_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.TipoRpd_rpdacv, Parameters.TipoRpd_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property NumParcGerRpd_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcGerRpd_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.NumParcGerRpd_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.NumParcGerRpd_rpdacv, Parameters.NumParcGerRpd_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property EmpresaAcv_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaAcv_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.EmpresaAcv_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.EmpresaAcv_rpdacv, Parameters.EmpresaAcv_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property ObraAcv_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraAcv_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.ObraAcv_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.ObraAcv_rpdacv, Parameters.ObraAcv_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property NumContratoAcv_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumContratoAcv_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.NumContratoAcv_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.NumContratoAcv_rpdacv, Parameters.NumContratoAcv_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property NumAcompAcv_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAcompAcv_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.NumAcompAcv_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.NumAcompAcv_rpdacv, Parameters.NumAcompAcv_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property PorcTaxaAdm_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcTaxaAdm_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.PorcTaxaAdm_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.PorcTaxaAdm_rpdacv, Parameters.PorcTaxaAdm_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property

			Public ReadOnly Property ValorTaxaAdm_rpdacv() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorTaxaAdm_rpdacv) Then
						jc = Me._clause.JoinConditions(ColumnNames.ValorTaxaAdm_rpdacv)
					Else
			
						jc = new JoinCondition(ColumnNames.ValorTaxaAdm_rpdacv, Parameters.ValorTaxaAdm_rpdacv, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoRecebePgtoDivAcompContratoVenda")
						Me._clause.AddJoinCondition(jc)
			
					End If
					
					Return jc
			
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Cached join condition; the tear-off already avoids duplicates, so the cache only saves
		''' the dictionary lookup.
		''' </summary>
		Public ReadOnly Property EmpresaRpd_rpdacv() As JoinCondition
			Get
				If _EmpresaRpd_rpdacv_J Is Nothing Then
					_EmpresaRpd_rpdacv_J = TearOff.EmpresaRpd_rpdacv
				End If
				Return _EmpresaRpd_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property NumRecebRpd_rpdacv() As JoinCondition
			Get
				If _NumRecebRpd_rpdacv_J Is Nothing Then
					_NumRecebRpd_rpdacv_J = TearOff.NumRecebRpd_rpdacv
				End If
				Return _NumRecebRpd_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property TipoRpgRpd_rpdacv() As JoinCondition
			Get
				If _TipoRpgRpd_rpdacv_J Is Nothing Then
					_TipoRpgRpd_rpdacv_J = TearOff.TipoRpgRpd_rpdacv
				End If
				Return _TipoRpgRpd_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property NumContRpd_rpdacv() As JoinCondition
			Get
				If _NumContRpd_rpdacv_J Is Nothing Then
					_NumContRpd_rpdacv_J = TearOff.NumContRpd_rpdacv
				End If
				Return _NumContRpd_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property NumParcRpd_rpdacv() As JoinCondition
			Get
				If _NumParcRpd_rpdacv_J Is Nothing Then
					_NumParcRpd_rpdacv_J = TearOff.NumParcRpd_rpdacv
				End If
				Return _NumParcRpd_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property NumVendRpd_rpdacv() As JoinCondition
			Get
				If _NumVendRpd_rpdacv_J Is Nothing Then
					_NumVendRpd_rpdacv_J = TearOff.NumVendRpd_rpdacv
				End If
				Return _NumVendRpd_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property ObraRpd_rpdacv() As JoinCondition
			Get
				If _ObraRpd_rpdacv_J Is Nothing Then
					_ObraRpd_rpdacv_J = TearOff.ObraRpd_rpdacv
				End If
				Return _ObraRpd_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property ParcTypeRpd_rpdacv() As JoinCondition
			Get
				If _ParcTypeRpd_rpdacv_J Is Nothing Then
					_ParcTypeRpd_rpdacv_J = TearOff.ParcTypeRpd_rpdacv
				End If
				Return _ParcTypeRpd_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property TipoRpd_rpdacv() As JoinCondition
			Get
				If _TipoRpd_rpdacv_J Is Nothing Then
					_TipoRpd_rpdacv_J = TearOff.TipoRpd_rpdacv
				End If
				Return _TipoRpd_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property NumParcGerRpd_rpdacv() As JoinCondition
			Get
				If _NumParcGerRpd_rpdacv_J Is Nothing Then
					_NumParcGerRpd_rpdacv_J = TearOff.NumParcGerRpd_rpdacv
				End If
				Return _NumParcGerRpd_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property EmpresaAcv_rpdacv() As JoinCondition
			Get
				If _EmpresaAcv_rpdacv_J Is Nothing Then
					_EmpresaAcv_rpdacv_J = TearOff.EmpresaAcv_rpdacv
				End If
				Return _EmpresaAcv_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property ObraAcv_rpdacv() As JoinCondition
			Get
				If _ObraAcv_rpdacv_J Is Nothing Then
					_ObraAcv_rpdacv_J = TearOff.ObraAcv_rpdacv
				End If
				Return _ObraAcv_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property NumContratoAcv_rpdacv() As JoinCondition
			Get
				If _NumContratoAcv_rpdacv_J Is Nothing Then
					_NumContratoAcv_rpdacv_J = TearOff.NumContratoAcv_rpdacv
				End If
				Return _NumContratoAcv_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property NumAcompAcv_rpdacv() As JoinCondition
			Get
				If _NumAcompAcv_rpdacv_J Is Nothing Then
					_NumAcompAcv_rpdacv_J = TearOff.NumAcompAcv_rpdacv
				End If
				Return _NumAcompAcv_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property PorcTaxaAdm_rpdacv() As JoinCondition
			Get
				If _PorcTaxaAdm_rpdacv_J Is Nothing Then
					_PorcTaxaAdm_rpdacv_J = TearOff.PorcTaxaAdm_rpdacv
				End If
				Return _PorcTaxaAdm_rpdacv_J
			End Get
		End Property

		Public ReadOnly Property ValorTaxaAdm_rpdacv() As JoinCondition
			Get
				If _ValorTaxaAdm_rpdacv_J Is Nothing Then
					_ValorTaxaAdm_rpdacv_J = TearOff.ValorTaxaAdm_rpdacv
				End If
				Return _ValorTaxaAdm_rpdacv_J
			End Get
		End Property


		Private _EmpresaRpd_rpdacv_J As JoinCondition = Nothing

		Private _NumRecebRpd_rpdacv_J As JoinCondition = Nothing

		Private _TipoRpgRpd_rpdacv_J As JoinCondition = Nothing

		Private _NumContRpd_rpdacv_J As JoinCondition = Nothing

		Private _NumParcRpd_rpdacv_J As JoinCondition = Nothing

		Private _NumVendRpd_rpdacv_J As JoinCondition = Nothing

		Private _ObraRpd_rpdacv_J As JoinCondition = Nothing

		Private _ParcTypeRpd_rpdacv_J As JoinCondition = Nothing

		Private _TipoRpd_rpdacv_J As JoinCondition = Nothing

		Private _NumParcGerRpd_rpdacv_J As JoinCondition = Nothing

		Private _EmpresaAcv_rpdacv_J As JoinCondition = Nothing

		Private _ObraAcv_rpdacv_J As JoinCondition = Nothing

		Private _NumContratoAcv_rpdacv_J As JoinCondition = Nothing

		Private _NumAcompAcv_rpdacv_J As JoinCondition = Nothing

		Private _PorcTaxaAdm_rpdacv_J As JoinCondition = Nothing

		Private _ValorTaxaAdm_rpdacv_J As JoinCondition = Nothing 

		Private _tearOff As TearOffJoinParameter
	End Class

	#End Region	

	#Region "JoinsProxy"
	''' <summary>
	''' Join list for this entity. Indexing by alias builds a new JoinClause around the stored
	''' JoinParameter on every access, so JoinClause caches do not survive between two indexer
	''' calls, but the conditions stored in JoinConditions do.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An unknown alias returns Nothing, so callers must check the result before using
				' it.
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else 
					Return Nothing
				End If
			End Get
		End Property

	End Class
	#End Region

    #Region "Data Value Methods"

	''' <summary>
    ''' Carrega todos os registros
    ''' </summary>

       Public  Function LoadAll() As Boolean
			' Loads every row with an unparameterised SELECT on QuerySource; the result is
			' whatever the base LoadFromSql reports.
			Return MyBase.LoadFromSql("SELECT * FROM " + me.QuerySource)
       End Function


            
	''' <summary>
    ''' Caso não encontre nenhum registro retorna vazio
    ''' </summary>
	''' <param name="EmpresaRpd_rpdacv">
    ''' Caso não encontre nenhum registro retorna vazio
    ''' </param>            
	''' <param name="NumContRpd_rpdacv">
    ''' Caso não encontre nenhum registro retorna vazio
    ''' </param>            
	''' <param name="NumParcGerRpd_rpdacv">
    ''' Caso não encontre nenhum registro retorna vazio
    ''' </param>            
	''' <param name="NumParcRpd_rpdacv">
    ''' Caso não encontre nenhum registro retorna vazio
    ''' </param>            
	''' <param name="NumRecebRpd_rpdacv">
    ''' Caso não encontre nenhum registro retorna vazio
    ''' </param>            
	''' <param name="NumVendRpd_rpdacv">
    ''' Caso não encontre nenhum registro retorna vazio
    ''' </param>            
	''' <param name="ObraRpd_rpdacv">
    ''' Caso não encontre nenhum registro retorna vazio
    ''' </param>            
	''' <param name="ParcTypeRpd_rpdacv">
    ''' Caso não encontre nenhum registro retorna vazio
    ''' </param>            
	''' <param name="TipoRpd_rpdacv">
    ''' Caso não encontre nenhum registro retorna vazio
    ''' </param>            
	''' <param name="TipoRpgRpd_rpdacv">
    ''' Caso não encontre nenhum registro retorna vazio
    ''' </param>            
	''' <returns>
    ''' Boolean - Caso encontre algum registro retorna verdadeiro
    ''' </returns>
	Public Overridable Function LoadByPrimaryKey(
		ByVal EmpresaRpd_rpdacv As Short , 
		ByVal NumContRpd_rpdacv As Short , 
		ByVal NumParcGerRpd_rpdacv As Integer , 
		ByVal NumParcRpd_rpdacv As Integer , 
		ByVal NumRecebRpd_rpdacv As Integer , 
		ByVal NumVendRpd_rpdacv As Integer , 
		ByVal ObraRpd_rpdacv As String , 
		ByVal ParcTypeRpd_rpdacv As String , 
		ByVal TipoRpd_rpdacv As String , 
		ByVal TipoRpgRpd_rpdacv As String ) As Boolean


	' Values are added in table column order, not in the argument order of this method;
	' CriaDeclaracaoParametros turns this list into the declaration text put ahead of the SELECT.
	Dim listaParametros As ListDictionary = New ListDictionary
	Dim wherePrimaryKey As String = ""
		listaParametros.Add(Parameters.EmpresaRpd_rpdacv, EmpresaRpd_rpdacv)
		listaParametros.Add(Parameters.NumRecebRpd_rpdacv, NumRecebRpd_rpdacv)
		listaParametros.Add(Parameters.TipoRpgRpd_rpdacv, TipoRpgRpd_rpdacv)
		listaParametros.Add(Parameters.NumContRpd_rpdacv, NumContRpd_rpdacv)
		listaParametros.Add(Parameters.NumParcRpd_rpdacv, NumParcRpd_rpdacv)
		listaParametros.Add(Parameters.NumVendRpd_rpdacv, NumVendRpd_rpdacv)
		listaParametros.Add(Parameters.ObraRpd_rpdacv, ObraRpd_rpdacv)
		listaParametros.Add(Parameters.ParcTypeRpd_rpdacv, ParcTypeRpd_rpdacv)
		listaParametros.Add(Parameters.TipoRpd_rpdacv, TipoRpd_rpdacv)
		listaParametros.Add(Parameters.NumParcGerRpd_rpdacv, NumParcGerRpd_rpdacv)

		' sqlcmd starts with the parameter declarations so the WHERE text that follows can refer
		' to those names.
		Dim sqlcmd As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		' The key predicate is not in sqlcmd yet; it comes from GetWherePrimaryKey and is appended
		' only in the return line.
		sqlcmd = sqlcmd & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

		' GetWherePrimaryKey builds the predicate over the ten key columns, which must match the
		' declared names above.
		wherePrimaryKey = Me.GetWherePrimaryKey()

		' Declarations, SELECT and predicate are joined here and executed together with the
		' parameter values; the Boolean result comes from LoadFromSql.
		Return MyBase.LoadFromSql(sqlcmd & wherePrimaryKey, listaParametros)


	End Function


    #End Region	

	#Region "Insert"
	''' <summary>
	''' Cria um Command para Insert já com os parâmteros authomaticos
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' Text command whose column list and placeholders both come from the parameters appended
		' by CreateParameters.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strParam as new StringBuilder()
		Dim strValues as new StringBuilder()


		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters always appends sixteen parameters, so the string builders below are
		' never empty when trimmed.
		Call CreateParameters(cmd) 
		For Each p As UAUADODB.Parameter In cmd.Parameters
			strParam.Append("[")
			' Column name recovered from the parameter name, for example "@ObraRpd_rpdacv" gives
			' "[ObraRpd_rpdacv],".
			strParam.Append(p.Name.Replace("@", ""))
			strParam.Append("],")
			strValues.Append("?,")
		Next
		' Removes the trailing comma from each builder. With only two parameters this would give
		' "INSERT INTO [table] ([EmpresaRpd_rpdacv],[NumRecebRpd_rpdacv]) VALUES (?,?)"; the
		' positional "?" marks match the parameters because both lists come from one loop.
		cmd.CommandText  = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strParam.ToString(0, strParam.Length -1), strValues.ToString(0, strValues.Length -1))
		Return cmd

	End Function
	#End Region	
		
	#Region "Update"

	''' <summary>
	''' Cria um Command para Update já com os parâmteros authomaticos
	''' Na CLAUSULA WHERE na Chave Primaria
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		' Uses the same sixteen parameters as insert; the SQL text itself is produced by the base
		' GetSQLUpdate from that collection.
		Dim cmd As UAUADODB.Command  = New UAUADODB.CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		Call CreateParameters(cmd)
		' The parameter order from CreateParameters is what GetSQLUpdate sees, so reordering
		' CreateParameters changes the update as well.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	
	End Function 
		
	#End Region

	#Region "Delete"
	''' <summary>
	''' Cria um Command para DELETE já com os parâmteros 
	''' Clausula WHERE 100% dos campos que compoe a PK
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strDelete As New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()


		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


		' Only the ten key columns are bound, in the same order as LoadByPrimaryKey adds them; the
		' six non-key columns play no part in the delete.
		cmd.Parameters.Append(Parameters.EmpresaRpd_rpdacv)
		cmd.Parameters.Append(Parameters.NumRecebRpd_rpdacv)
		cmd.Parameters.Append(Parameters.TipoRpgRpd_rpdacv)
		cmd.Parameters.Append(Parameters.NumContRpd_rpdacv)
		cmd.Parameters.Append(Parameters.NumParcRpd_rpdacv)
		cmd.Parameters.Append(Parameters.NumVendRpd_rpdacv)
		cmd.Parameters.Append(Parameters.ObraRpd_rpdacv)
		cmd.Parameters.Append(Parameters.ParcTypeRpd_rpdacv)
		cmd.Parameters.Append(Parameters.TipoRpd_rpdacv)
		cmd.Parameters.Append(Parameters.NumParcGerRpd_rpdacv)
		' Declaration text for the bound parameters starts the command, and the DELETE is appended
		' after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			
		' GetWherePrimaryKey supplies the condition, so the delete hits only the row matching all
		' ten key values.
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
	End Function
	#End Region	
			
	#Region "CreateParameters"
    	
	''' <summary>
	''' Cria a lista de parâmetros que esta entidade possui
	''' Esses parâmetros são a base de todos os outros comandos
	''' INSERT, UPDATE, SELECT
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' Single source of the full parameter list for insert and update; a new column needs an
        ' entry here, in Parameters, ColumnNames and MyFields to be written.
        cmd.Parameters.Append(Parameters.EmpresaRpd_rpdacv)
        cmd.Parameters.Append(Parameters.NumRecebRpd_rpdacv)
        cmd.Parameters.Append(Parameters.TipoRpgRpd_rpdacv)
        cmd.Parameters.Append(Parameters.NumContRpd_rpdacv)
        cmd.Parameters.Append(Parameters.NumParcRpd_rpdacv)
        cmd.Parameters.Append(Parameters.NumVendRpd_rpdacv)
        cmd.Parameters.Append(Parameters.ObraRpd_rpdacv)
        cmd.Parameters.Append(Parameters.ParcTypeRpd_rpdacv)
        cmd.Parameters.Append(Parameters.TipoRpd_rpdacv)
        cmd.Parameters.Append(Parameters.NumParcGerRpd_rpdacv)
        cmd.Parameters.Append(Parameters.EmpresaAcv_rpdacv)
        cmd.Parameters.Append(Parameters.ObraAcv_rpdacv)
        cmd.Parameters.Append(Parameters.NumContratoAcv_rpdacv)
        cmd.Parameters.Append(Parameters.NumAcompAcv_rpdacv)
        cmd.Parameters.Append(Parameters.PorcTaxaAdm_rpdacv)
        cmd.Parameters.Append(Parameters.ValorTaxaAdm_rpdacv)
 
	End Sub
	#End Region

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The ten key columns in alphabetical order, which is also the argument order of
        ' LoadByPrimaryKey, Delete and ValidaDELETE, though it differs from the column order used
        ' when binding parameters.
        Return New String() {"EmpresaRpd_rpdacv", "NumContRpd_rpdacv", "NumParcGerRpd_rpdacv", "NumParcRpd_rpdacv", "NumRecebRpd_rpdacv", "NumVendRpd_rpdacv", "ObraRpd_rpdacv", "ParcTypeRpd_rpdacv", "TipoRpd_rpdacv", "TipoRpgRpd_rpdacv"}
    End Function

    Public Sub Item(ByVal Index As Integer)
        Dim x As Integer
        ' Index is zero-based. An Index at or past RowCount rewinds and steps RowCount - 1 times,
        ' leaving the cursor on the last row. An Index of 0 or less leaves it on the first row.
        ' With RowCount 5 and Index 2, Rewind and two MoveNext calls stop on the third row.
        If Index >= RowCount Then
            Rewind()
            ' With RowCount 0, Index >= RowCount holds for any Index of 0 or more, and the loop
            ' from 0 to -2 never runs, so only Rewind is called.
            For x = 0 To RowCount - 2
                MoveNext()
            Next
            Exit Sub
        Else
            If Index <= 0 Then
                Rewind()
                Exit Sub
            End If
        End If
        Rewind()

        Dim i As Integer
        For i = 0 To Index - 1
            MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Created on first access and registered once with the base Query through SetJoins; aliases
    ''' added later to this proxy are seen by the Query because it holds the same object.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

	#Region "ValidaDados"
	''' <summary>
	''' Single validation entry used by AddNew, Insert and Alter; at present it applies only the
	''' not-null check on the Info object.
	''' </summary>
	Private Sub ValidaDados(ByVal objVinculoRecebePgtoDivAcompContratoVendaInfo as VinculoRecebePgtoDivAcompContratoVendaInfo)
		Try

			'***** INCIO_VALIDACAO_VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA_D *****
			Call ValidaDadosNotNull(objVinculoRecebePgtoDivAcompContratoVendaInfo)
			'***** FIM_VALIDACAO_VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA_D *****
	
		Catch ex As Exception
			' A bare Throw rethrows the original exception with its stack trace, so callers see
			' the ExceptionValoresInvalidos raised below unchanged.
			Throw
		End Try
	End Sub
	#End Region

	#Region "ValidaDELETE"
	''' <summary>
	''' Receives the ten key values in key-field order; both Delete overloads call it before
	''' anything is removed, so a rule added between its markers runs on every delete through those
	''' overloads.
	''' </summary>
	Private Sub ValidaDELETE(ByVal EmpresaRpd_rpdacv As Short , ByVal NumContRpd_rpdacv As Short , ByVal NumParcGerRpd_rpdacv As Integer , ByVal NumParcRpd_rpdacv As Integer , ByVal NumRecebRpd_rpdacv As Integer , ByVal NumVendRpd_rpdacv As Integer , ByVal ObraRpd_rpdacv As String , ByVal ParcTypeRpd_rpdacv As String , ByVal TipoRpd_rpdacv As String , ByVal TipoRpgRpd_rpdacv As String )

		'****** INICIO_VALIDACAO_VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA_DEL *****

		'***** FIM_VALIDACAO_VINCULO_RECEBE_PGTO_DIV_ACOMP_CONTRATO_VENDA_DEL *****

	End Sub
	#End Region

        #Region "ValidaDados Not Null"
    ''' <summary>
    ''' Checks only the five text columns for Nothing and reports all missing ones in one exception
    ''' instead of stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVinculoRecebePgtoDivAcompContratoVendaInfo As VinculoRecebePgtoDivAcompContratoVendaInfo)
        Dim sPropriedadesNull As String = ""

        Try
			If objVinculoRecebePgtoDivAcompContratoVendaInfo.TipoRpgRpd_rpdacv Is Nothing Then
				' Names build up with trailing commas: if TipoRpgRpd_rpdacv and ObraAcv_rpdacv are
				' both Nothing the list becomes "TipoRpgRpd_rpdacv,ObraAcv_rpdacv,". An empty
				' string is not Nothing and passes.
				sPropriedadesNull = sPropriedadesNull & "TipoRpgRpd_rpdacv,"
			End If
			If objVinculoRecebePgtoDivAcompContratoVendaInfo.ObraRpd_rpdacv Is Nothing Then
				sPropriedadesNull = sPropriedadesNull & "ObraRpd_rpdacv,"
			End If
			If objVinculoRecebePgtoDivAcompContratoVendaInfo.ParcTypeRpd_rpdacv Is Nothing Then
				sPropriedadesNull = sPropriedadesNull & "ParcTypeRpd_rpdacv,"
			End If
			If objVinculoRecebePgtoDivAcompContratoVendaInfo.TipoRpd_rpdacv Is Nothing Then
				sPropriedadesNull = sPropriedadesNull & "TipoRpd_rpdacv,"
			End If
			If objVinculoRecebePgtoDivAcompContratoVendaInfo.ObraAcv_rpdacv Is Nothing Then
				sPropriedadesNull = sPropriedadesNull & "ObraAcv_rpdacv,"
			End If
            ' Throws only when at least one name was collected, so a fully filled Info object
            ' returns silently.
            If sPropriedadesNull <> "" Then            
                Throw New ExceptionValoresInvalidos("", sPropriedadesNull)
            End If
        Catch ex As Exception
            Throw

        End Try
    End Sub
        #End Region

    #Region "Insert, Update, AddNew, Delete"
    ''' <summary>
    ''' Faz um UPDATE ou ADDNEW dependendo da exixtencia do registro.
    ''' </summary>
	''' <param name="objVinculoRecebePgtoDivAcompContratoVendaInfo">
	''' A classe de VinculoRecebePgtoDivAcompContratoVendaInfo com dados para serem salvos
	''' </param>
    Public Overloads Sub AddNew(ByVal objVinculoRecebePgtoDivAcompContratoVendaInfo as VinculoRecebePgtoDivAcompContratoVendaInfo)
        Try
            Call ValidaDados(objVinculoRecebePgtoDivAcompContratoVendaInfo)

            ' Works on the rows already loaded in this entity, not on the database: with rows
            ' present it searches them for the Info key and adds a row only when none matches.
            If MyClass.RowCount <> 0 Then
                ' FindByPrimaryKey takes the key values from the Info object; a DefaultView at EOF
                ' afterwards is treated as "not found".
                Call MyBase.FindByPrimaryKey(objVinculoRecebePgtoDivAcompContratoVendaInfo)
                ' When a match exists the cursor stays on it and the assignments below overwrite
                ' that row instead of adding a duplicate.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If 

			' All sixteen columns are copied, key columns included, onto whichever row is current:
			' the found one or the new one.
			Me.EmpresaRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.EmpresaRpd_rpdacv
			Me.NumRecebRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.NumRecebRpd_rpdacv
			Me.TipoRpgRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.TipoRpgRpd_rpdacv
			Me.NumContRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.NumContRpd_rpdacv
			Me.NumParcRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.NumParcRpd_rpdacv
			Me.NumVendRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.NumVendRpd_rpdacv
			Me.ObraRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.ObraRpd_rpdacv
			Me.ParcTypeRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.ParcTypeRpd_rpdacv
			Me.TipoRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.TipoRpd_rpdacv
			Me.NumParcGerRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.NumParcGerRpd_rpdacv
			Me.EmpresaAcv_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.EmpresaAcv_rpdacv
			Me.ObraAcv_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.ObraAcv_rpdacv
			Me.NumContratoAcv_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.NumContratoAcv_rpdacv
			Me.NumAcompAcv_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.NumAcompAcv_rpdacv
			Me.PorcTaxaAdm_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.PorcTaxaAdm_rpdacv
			Me.ValorTaxaAdm_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.ValorTaxaAdm_rpdacv
        Catch ex As Exception
            Throw
        End Try    
    End Sub
   
    ''' <summary>
    ''' Faz um INSERT.
    ''' </summary>
	''' <param name="objVinculoRecebePgtoDivAcompContratoVendaInfo">
	''' A classe de VinculoRecebePgtoDivAcompContratoVendaInfo com dados para serem salvos
	''' </param>
    Public Overloads Sub Insert(ByVal objVinculoRecebePgtoDivAcompContratoVendaInfo as VinculoRecebePgtoDivAcompContratoVendaInfo)
        Try
            Call ValidaDados(objVinculoRecebePgtoDivAcompContratoVendaInfo)
            ' Validation runs before the base Insert, so an Info object missing a required text
            ' column raises ExceptionValoresInvalidos and nothing is written.
            MyBase.Insert(objVinculoRecebePgtoDivAcompContratoVendaInfo)
        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Faz um UPDATE.
    ''' </summary>
	''' <param name="objVinculoRecebePgtoDivAcompContratoVendaInfo">
	''' A classe de VinculoRecebePgtoDivAcompContratoVendaInfo com dados para serem salvos
	''' </param>
    Public Overloads Sub Alter(ByVal objVinculoRecebePgtoDivAcompContratoVendaInfo as VinculoRecebePgtoDivAcompContratoVendaInfo)
        Try
            Call ValidaDados(objVinculoRecebePgtoDivAcompContratoVendaInfo)
            ' Same order as Insert: validate first, then the base Alter with the whole Info
            ' object.
            MyBase.Alter(objVinculoRecebePgtoDivAcompContratoVendaInfo)
        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Faz um DELETE.
    ''' </summary>
    Public Overloads Sub Delete(ByVal EmpresaRpd_rpdacv As Short , ByVal NumContRpd_rpdacv As Short , ByVal NumParcGerRpd_rpdacv As Integer , ByVal NumParcRpd_rpdacv As Integer , ByVal NumRecebRpd_rpdacv As Integer , ByVal NumVendRpd_rpdacv As Integer , ByVal ObraRpd_rpdacv As String , ByVal ParcTypeRpd_rpdacv As String , ByVal TipoRpd_rpdacv As String , ByVal TipoRpgRpd_rpdacv As String )
		Try
			' Validation receives the raw key values before any Info object is built.
			Call ValidaDELETE( EmpresaRpd_rpdacv ,  NumContRpd_rpdacv ,  NumParcGerRpd_rpdacv ,  NumParcRpd_rpdacv ,  NumRecebRpd_rpdacv ,  NumVendRpd_rpdacv ,  ObraRpd_rpdacv ,  ParcTypeRpd_rpdacv ,  TipoRpd_rpdacv ,  TipoRpgRpd_rpdacv )

			' Only the ten key fields are set; the non-key fields of this Info object keep their
			' defaults, which is enough because the delete matches on the key alone.
			Dim objVinculoRecebePgtoDivAcompContratoVendaInfo as New VinculoRecebePgtoDivAcompContratoVendaInfo()
			objVinculoRecebePgtoDivAcompContratoVendaInfo.EmpresaRpd_rpdacv = EmpresaRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.NumRecebRpd_rpdacv = NumRecebRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.TipoRpgRpd_rpdacv = TipoRpgRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.NumContRpd_rpdacv = NumContRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.NumParcRpd_rpdacv = NumParcRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.NumVendRpd_rpdacv = NumVendRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.ObraRpd_rpdacv = ObraRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.ParcTypeRpd_rpdacv = ParcTypeRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.TipoRpd_rpdacv = TipoRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.NumParcGerRpd_rpdacv = NumParcGerRpd_rpdacv
			' Delegates to the Info overload, so ValidaDELETE runs a second time there with the
			' same values.
			Call Delete(objVinculoRecebePgtoDivAcompContratoVendaInfo)
		Catch ex As Exception
            Throw
        End Try
	End Sub

    ''' <summary>
    ''' Faz um DELETE.
    ''' </summary>
	''' <param name="objVinculoRecebePgtoDivAcompContratoVendaInfo">
	''' A classe de VinculoRecebePgtoDivAcompContratoVendaInfo com dados para serem deletados
	''' </param>
    Public Overloads Sub Delete(ByVal objVinculoRecebePgtoDivAcompContratoVendaInfo as VinculoRecebePgtoDivAcompContratoVendaInfo)
        Dim objVinculoRecebePgtoDivAcompContratoVenda as New VinculoRecebePgtoDivAcompContratoVenda()
        Try
			Call ValidaDELETE(objVinculoRecebePgtoDivAcompContratoVendaInfo.EmpresaRpd_rpdacv, objVinculoRecebePgtoDivAcompContratoVendaInfo.NumContRpd_rpdacv, objVinculoRecebePgtoDivAcompContratoVendaInfo.NumParcGerRpd_rpdacv, objVinculoRecebePgtoDivAcompContratoVendaInfo.NumParcRpd_rpdacv, objVinculoRecebePgtoDivAcompContratoVendaInfo.NumRecebRpd_rpdacv, objVinculoRecebePgtoDivAcompContratoVendaInfo.NumVendRpd_rpdacv, objVinculoRecebePgtoDivAcompContratoVendaInfo.ObraRpd_rpdacv, objVinculoRecebePgtoDivAcompContratoVendaInfo.ParcTypeRpd_rpdacv, objVinculoRecebePgtoDivAcompContratoVendaInfo.TipoRpd_rpdacv, objVinculoRecebePgtoDivAcompContratoVendaInfo.TipoRpgRpd_rpdacv)

            ' Deletes through the base first; the loaded rows below are adjusted afterwards so the
            ' in-memory set matches.
            MyBase.Delete(objVinculoRecebePgtoDivAcompContratoVendaInfo)            
            '-------EXCLUI O RECORDSET SECUNDARIO
            If Me.RowCount <> 0 Then
                'ARMAZENO CODIGO E FILTRO ANTERIOR PARA RESTAURAR DEPOIS DA EXCLUSAO SECUNDARIA
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate key-only Info object is used for the search so the lookup depends
                ' only on the ten key fields.
                Dim objChaveVinculoRecebePgtoDivAcompContratoVenda As New VinculoRecebePgtoDivAcompContratoVendaInfo

				objChaveVinculoRecebePgtoDivAcompContratoVenda.EmpresaRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.EmpresaRpd_rpdacv
				objChaveVinculoRecebePgtoDivAcompContratoVenda.NumRecebRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.NumRecebRpd_rpdacv
				objChaveVinculoRecebePgtoDivAcompContratoVenda.TipoRpgRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.TipoRpgRpd_rpdacv
				objChaveVinculoRecebePgtoDivAcompContratoVenda.NumContRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.NumContRpd_rpdacv
				objChaveVinculoRecebePgtoDivAcompContratoVenda.NumParcRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.NumParcRpd_rpdacv
				objChaveVinculoRecebePgtoDivAcompContratoVenda.NumVendRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.NumVendRpd_rpdacv
				objChaveVinculoRecebePgtoDivAcompContratoVenda.ObraRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.ObraRpd_rpdacv
				objChaveVinculoRecebePgtoDivAcompContratoVenda.ParcTypeRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.ParcTypeRpd_rpdacv
				objChaveVinculoRecebePgtoDivAcompContratoVenda.TipoRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.TipoRpd_rpdacv
				objChaveVinculoRecebePgtoDivAcompContratoVenda.NumParcGerRpd_rpdacv = objVinculoRecebePgtoDivAcompContratoVendaInfo.NumParcGerRpd_rpdacv
                ' Searches only the rows loaded in this entity, not the database.
                MyBase.FindByPrimaryKey(objChaveVinculoRecebePgtoDivAcompContratoVenda)
                ' A row is removed only when the key is found among the loaded rows; otherwise the
                ' set is left untouched.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' Commits the local removal right after Delete on the default view, before the
                    ' saved position and filter are restored.
                    Me.AcceptChanges()
                End If
                'RESTAURO CODIGO E FILTRO ANTERIOR
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw

        End Try
    End Sub
    #End Region

    #Region "GetInfoData"
    ''' <summary>
    ''' Retorna um objeto VinculoRecebePgtoDivAcompContratoVendaInfo com preenchido com os valores
    ''' do registro posicionada atualmente
    ''' </summary>
    ''' <returns>Um objeto VinculoRecebePgtoDivAcompContratoVendaInfo preenchido com os valores do 
    ''' registro posicionada atualmente</returns>
	Public Function GetInfoData() As VinculoRecebePgtoDivAcompContratoVendaInfo

        ' A new Info object is built on each call, so changing it does not touch the row; pass it
        ' to AddNew or Alter to write changes back.
        Dim objVinculoRecebePgtoDivAcompContratoVendaInfo as New VinculoRecebePgtoDivAcompContratoVendaInfo()

        ' EOF or BOF means there is no current row. In that case an Info object with no field
        ' assigned is returned, never Nothing, so a Nothing check cannot detect a missing row.
        If Not(MyClass.DefaultView.EOF or MyClass.DefaultView.BOF) Then

			' Values come through the typed properties, so any subclass override of them shapes
			' what the Info object receives.
			objVinculoRecebePgtoDivAcompContratoVendaInfo.EmpresaRpd_rpdacv = Me.EmpresaRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.NumRecebRpd_rpdacv = Me.NumRecebRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.TipoRpgRpd_rpdacv = Me.TipoRpgRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.NumContRpd_rpdacv = Me.NumContRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.NumParcRpd_rpdacv = Me.NumParcRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.NumVendRpd_rpdacv = Me.NumVendRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.ObraRpd_rpdacv = Me.ObraRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.ParcTypeRpd_rpdacv = Me.ParcTypeRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.TipoRpd_rpdacv = Me.TipoRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.NumParcGerRpd_rpdacv = Me.NumParcGerRpd_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.EmpresaAcv_rpdacv = Me.EmpresaAcv_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.ObraAcv_rpdacv = Me.ObraAcv_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.NumContratoAcv_rpdacv = Me.NumContratoAcv_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.NumAcompAcv_rpdacv = Me.NumAcompAcv_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.PorcTaxaAdm_rpdacv = Me.PorcTaxaAdm_rpdacv
			objVinculoRecebePgtoDivAcompContratoVendaInfo.ValorTaxaAdm_rpdacv = Me.ValorTaxaAdm_rpdacv

        End If

        Return objVinculoRecebePgtoDivAcompContratoVendaInfo

    End Function
    #End Region

    #Region "Variaveis internas"

    ''' <summary>
    ''' Backing field for the lazy Where property; it stays Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' One ADODB Field slot per column, handed to GetField by every typed accessor together with
	''' the column's name.
	''' </summary>
	Private Class MyFields
		Public Property EmpresaRpd_rpdacv As UAUADODB.Field 
		Public Property NumRecebRpd_rpdacv As UAUADODB.Field 
		Public Property TipoRpgRpd_rpdacv As UAUADODB.Field 
		Public Property NumContRpd_rpdacv As UAUADODB.Field 
		Public Property NumParcRpd_rpdacv As UAUADODB.Field 
		Public Property NumVendRpd_rpdacv As UAUADODB.Field 
		Public Property ObraRpd_rpdacv As UAUADODB.Field 
		Public Property ParcTypeRpd_rpdacv As UAUADODB.Field 
		Public Property TipoRpd_rpdacv As UAUADODB.Field 
		Public Property NumParcGerRpd_rpdacv As UAUADODB.Field 
		Public Property EmpresaAcv_rpdacv As UAUADODB.Field 
		Public Property ObraAcv_rpdacv As UAUADODB.Field 
		Public Property NumContratoAcv_rpdacv As UAUADODB.Field 
		Public Property NumAcompAcv_rpdacv As UAUADODB.Field 
		Public Property PorcTaxaAdm_rpdacv As UAUADODB.Field 
		Public Property ValorTaxaAdm_rpdacv As UAUADODB.Field 
	End Class

	''' <summary>
	''' Created with the entity, so the Field slots belong to one entity instance and are shared by
	''' all its accessors.
	''' </summary>
	Private fields as new MyFields()

    '- For aggregates
    Private _aggregateClause As AggregateClause = nothing
    ''' <summary>
    ''' Backing field for Joins; the proxy is created and passed to SetJoins only on first access.
    ''' </summary>
    Private _joins As JoinsProxy = nothing
    #End Region

End Class
