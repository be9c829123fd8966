' Supplies the column-name and parameter metadata for the _ApuracaoIRPJCSLL entity in four
' parallel forms keyed on the same names. Parameters builds UAUADODB parameters whose names are
' the column names prefixed with "@". ApuracaoIRPJCSLLColumnNames returns each name from an
' instance property for COM and databinding. ColumnNames holds the same names as constants, and
' MyFields keeps UAUADODB.Field references per column. Renaming a column means changing the
' matching string in every region, because nothing here ties them together at compile time.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAUADODB
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ApuracaoIRPJCSLL
	Inherits SqlClientEntity
	
	#Region "Parameters"
	Partial Public Class Parameters
		
		''' <summary>
		''' There is no cached field behind these properties: each read calls CriaADODBAParameter
		''' again, so whether two reads return one shared object depends entirely on that helper.
		''' The monetary columns are all declared as adDouble with 18 and 2 passed as the third and
		''' fourth arguments.
		''' </summary>
		Public Shared ReadOnly Property ValCSLL_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCSLL_aic", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValCSLLretida_aic As UAUADODB.Parameter
			Get
				' Same shape as ValCSLL_aic: the name is "@" plus the column name, typed adDouble
				' with 18 and 2 as the size arguments.
				Return UAUADODBUtil.CriaADODBAParameter("@ValCSLLretida_aic", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValCSLLpagar_aic As UAUADODB.Parameter
			Get
				' The CSLL payable amount uses the same adDouble, 18, 2 declaration as the other
				' CSLL values, so all three stay consistent when passed together.
				Return UAUADODBUtil.CriaADODBAParameter("@ValCSLLpagar_aic", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_aic As UAUADODB.Parameter
			Get
				' This overload is called with a SqlDbType instead of a UAUADODB.DataTypeEnum, so
				' the helper's handling of SqlDbType decides the resulting ADO type; 8 is passed
				' as the size for this VarChar.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_aic", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_aic As UAUADODB.Parameter
			Get
				' Passes 0 as the size, as the Int parameters below do.
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_aic", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumCimpIRPJ_aic As UAUADODB.Parameter
			Get
				' Integer parameters take a size of 0 and no scale argument, unlike the adDouble
				' ones.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCimpIRPJ_aic", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumCimpCSLL_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCimpCSLL_aic", SqlDbType.Int, 0)
			End Get
		End Property
		
		''' <summary>
		''' Returns to the adDouble, 18, 2 form used for every monetary value in this class.
		''' </summary>
		Public Shared ReadOnly Property ValTotExclusao_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotExclusao_aic", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotCreditoIRPJ_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotCreditoIRPJ_aic", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotCreditoCSLL_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotCreditoCSLL_aic", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		
		''' <summary>
		''' The accumulated-credit parameters use the same declaration as the per-period and total
		''' credit ones, so they can be combined without type differences at the parameter level.
		''' </summary>
		Public Shared ReadOnly Property ValAcumuladoCreditoIRPJ_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValAcumuladoCreditoIRPJ_aic", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValAcumuladoCreditoCSLL_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValAcumuladoCreditoCSLL_aic", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValCreditoPeriodoIRPJ_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCreditoPeriodoIRPJ_aic", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValCreditoPeriodoCSLL_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCreditoPeriodoCSLL_aic", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		
		''' <summary>
		''' The six Cap* parameters are VarChar with size 30 passed as the size argument, declared
		''' through the SqlDbType overload like UsrCad_aic.
		''' </summary>
		Public Shared ReadOnly Property CapIRRFRetido_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapIRRFRetido_aic", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property CapIRPJTotal_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapIRPJTotal_aic", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		''' <summary>
		''' Same VarChar, 30 declaration as CapIRRFRetido_aic.
		''' </summary>
		Public Shared ReadOnly Property CapIRPJCredito_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapIRPJCredito_aic", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property CapCSLLRetida_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapCSLLRetida_aic", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property CapCSLLTotal_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapCSLLTotal_aic", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		''' <summary>
		''' Last Cap* parameter; it follows the same VarChar, 30 pattern as the other five.
		''' </summary>
		Public Shared ReadOnly Property CapCSLLCredito_aic As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapCSLLCredito_aic", SqlDbType.VarChar, 30)
			End Get
		End Property
		
	End Class
	#End Region	

	#Region "ApuracaoIRPJCSLLColumnNames"
	
	''' <summary>
	''' Retorns columns as object (for databinding).
	''' </summary>
	<ComClass>  _	
	public Class ApuracaoIRPJCSLLColumnNames 
		
		''' <summary>
		''' Names are exposed as read-only instance properties rather than constants so that the
		''' ComClass attribute can publish them to COM clients and binding code that reads
		''' properties. Each getter returns exactly the column's name, matching the constant of the
		''' same name in ColumnNames.
		''' </summary>
		Public ReadOnly Property Num_aic As String
			Get
				Return "Num_aic"
			End Get
		End Property
		
		Public ReadOnly Property Empresa_aic As String
			Get
				Return "Empresa_aic"
			End Get
		End Property
		
		Public ReadOnly Property Ano_aic As String
			Get
				Return "Ano_aic"
			End Get
		End Property
		
		Public ReadOnly Property Periodo_aic As String
			Get
				Return "Periodo_aic"
			End Get
		End Property
		
		''' <summary>
		''' The revenue totals (operational, financial, other) are returned as plain names; any
		''' change must be mirrored in ColumnNames and MyFields.
		''' </summary>
		Public ReadOnly Property ValTotRecOperacional_aic As String
			Get
				Return "ValTotRecOperacional_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValTotRecFinanceira_aic As String
			Get
				Return "ValTotRecFinanceira_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValTotOutrasReceitas_aic As String
			Get
				Return "ValTotOutrasReceitas_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValTotBaseIRPJ_aic As String
			Get
				Return "ValTotBaseIRPJ_aic"
			End Get
		End Property
		
		''' <summary>
		''' Rate columns carry the Porc prefix and value columns the Val prefix; the returned string
		''' is used verbatim as the column key.
		''' </summary>
		Public ReadOnly Property PorcAliqIRPJ_aic As String
			Get
				Return "PorcAliqIRPJ_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValIRPJ_aic As String
			Get
				Return "ValIRPJ_aic"
			End Get
		End Property
		
		Public ReadOnly Property PorcAliqAdicIRPJ_aic As String
			Get
				Return "PorcAliqAdicIRPJ_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValLimiteAdicIRPJ_aic As String
			Get
				Return "ValLimiteAdicIRPJ_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValAdicIRPJ_aic As String
			Get
				Return "ValAdicIRPJ_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValTotIRPJ_aic As String
			Get
				Return "ValTotIRPJ_aic"
			End Get
		End Property
		
		''' <summary>
		''' Returns the withheld-amount column name with its lowercase "retido" spelling, which must
		''' be kept exactly for name-based lookups.
		''' </summary>
		Public ReadOnly Property ValIRRFretido_aic As String
			Get
				Return "ValIRRFretido_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValIRPJpagar_aic As String
			Get
				Return "ValIRPJpagar_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValTotBaseCSLL_aic As String
			Get
				Return "ValTotBaseCSLL_aic"
			End Get
		End Property
		
		Public ReadOnly Property PorcAliqCSLL_aic As String
			Get
				Return "PorcAliqCSLL_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValCSLL_aic As String
			Get
				Return "ValCSLL_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValCSLLretida_aic As String
			Get
				Return "ValCSLLretida_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValCSLLpagar_aic As String
			Get
				Return "ValCSLLpagar_aic"
			End Get
		End Property
		
		''' <summary>
		''' From here on the names also have a Parameters entry in this file, built as "@" plus this
		''' exact string.
		''' </summary>
		Public ReadOnly Property UsrCad_aic As String
			Get
				Return "UsrCad_aic"
			End Get
		End Property
		
		Public ReadOnly Property DataCad_aic As String
			Get
				Return "DataCad_aic"
			End Get
		End Property
		
		Public ReadOnly Property NumCimpIRPJ_aic As String
			Get
				Return "NumCimpIRPJ_aic"
			End Get
		End Property
		
		Public ReadOnly Property NumCimpCSLL_aic As String
			Get
				Return "NumCimpCSLL_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValTotExclusao_aic As String
			Get
				Return "ValTotExclusao_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValTotCreditoIRPJ_aic As String
			Get
				Return "ValTotCreditoIRPJ_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValTotCreditoCSLL_aic As String
			Get
				Return "ValTotCreditoCSLL_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValAcumuladoCreditoIRPJ_aic As String
			Get
				Return "ValAcumuladoCreditoIRPJ_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValAcumuladoCreditoCSLL_aic As String
			Get
				Return "ValAcumuladoCreditoCSLL_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValCreditoPeriodoIRPJ_aic As String
			Get
				Return "ValCreditoPeriodoIRPJ_aic"
			End Get
		End Property
		
		Public ReadOnly Property ValCreditoPeriodoCSLL_aic As String
			Get
				Return "ValCreditoPeriodoCSLL_aic"
			End Get
		End Property
		
		''' <summary>
		''' Cap* names are returned like the others, with no prefix or transformation.
		''' </summary>
		Public ReadOnly Property CapIRRFRetido_aic As String
			Get
				Return "CapIRRFRetido_aic"
			End Get
		End Property
		
		Public ReadOnly Property CapIRPJTotal_aic As String
			Get
				Return "CapIRPJTotal_aic"
			End Get
		End Property
		
		Public ReadOnly Property CapIRPJCredito_aic As String
			Get
				Return "CapIRPJCredito_aic"
			End Get
		End Property
		
		Public ReadOnly Property CapCSLLRetida_aic As String
			Get
				Return "CapCSLLRetida_aic"
			End Get
		End Property
		
		Public ReadOnly Property CapCSLLTotal_aic As String
			Get
				Return "CapCSLLTotal_aic"
			End Get
		End Property
		
		''' <summary>
		''' Last column name in this class; it matches the last constant in ColumnNames and the last
		''' private field in MyFields.
		''' </summary>
		Public ReadOnly Property CapCSLLCredito_aic As String
			Get
				Return "CapCSLLCredito_aic"
			End Get
		End Property
		
		
	End Class		
	#End Region		

	#Region "ColumnNames"
	''' <summary>
	''' Retorns columns as string (for databind of asp:ListControls).
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public class ColumnNames
	
		
		''' <summary>
		''' These are Const values, so their strings are compiled into any assembly that uses them;
		''' changing a value here requires rebuilding those callers. ComVisible(false) keeps this
		''' class out of COM, where ApuracaoIRPJCSLLColumnNames serves instead.
		''' </summary>
		Public Const Num_aic As String = "Num_aic"
		
		Public Const Empresa_aic As String = "Empresa_aic"
		
		Public Const Ano_aic As String = "Ano_aic"
		
		Public Const Periodo_aic As String = "Periodo_aic"
		
		''' <summary>
		''' The constant's value equals its identifier for every entry, so NameOf and these
		''' constants give the same string.
		''' </summary>
		Public Const ValTotRecOperacional_aic As String = "ValTotRecOperacional_aic"
		
		Public Const ValTotRecFinanceira_aic As String = "ValTotRecFinanceira_aic"
		
		Public Const ValTotOutrasReceitas_aic As String = "ValTotOutrasReceitas_aic"
		
		Public Const ValTotBaseIRPJ_aic As String = "ValTotBaseIRPJ_aic"
		
		Public Const PorcAliqIRPJ_aic As String = "PorcAliqIRPJ_aic"
		
		Public Const ValIRPJ_aic As String = "ValIRPJ_aic"
		
		Public Const PorcAliqAdicIRPJ_aic As String = "PorcAliqAdicIRPJ_aic"
		
		Public Const ValLimiteAdicIRPJ_aic As String = "ValLimiteAdicIRPJ_aic"
		
		Public Const ValAdicIRPJ_aic As String = "ValAdicIRPJ_aic"
		
		Public Const ValTotIRPJ_aic As String = "ValTotIRPJ_aic"
		
		Public Const ValIRRFretido_aic As String = "ValIRRFretido_aic"
		
		Public Const ValIRPJpagar_aic As String = "ValIRPJpagar_aic"
		
		Public Const ValTotBaseCSLL_aic As String = "ValTotBaseCSLL_aic"
		
		Public Const PorcAliqCSLL_aic As String = "PorcAliqCSLL_aic"
		
		Public Const ValCSLL_aic As String = "ValCSLL_aic"
		
		''' <summary>
		''' Keeps the lowercase "retida" spelling, identical to the property and parameter names.
		''' </summary>
		Public Const ValCSLLretida_aic As String = "ValCSLLretida_aic"
		
		Public Const ValCSLLpagar_aic As String = "ValCSLLpagar_aic"
		
		Public Const UsrCad_aic As String = "UsrCad_aic"
		
		Public Const DataCad_aic As String = "DataCad_aic"
		
		Public Const NumCimpIRPJ_aic As String = "NumCimpIRPJ_aic"
		
		Public Const NumCimpCSLL_aic As String = "NumCimpCSLL_aic"
		
		Public Const ValTotExclusao_aic As String = "ValTotExclusao_aic"
		
		Public Const ValTotCreditoIRPJ_aic As String = "ValTotCreditoIRPJ_aic"
		
		Public Const ValTotCreditoCSLL_aic As String = "ValTotCreditoCSLL_aic"
		
		Public Const ValAcumuladoCreditoIRPJ_aic As String = "ValAcumuladoCreditoIRPJ_aic"
		
		Public Const ValAcumuladoCreditoCSLL_aic As String = "ValAcumuladoCreditoCSLL_aic"
		
		Public Const ValCreditoPeriodoIRPJ_aic As String = "ValCreditoPeriodoIRPJ_aic"
		
		Public Const ValCreditoPeriodoCSLL_aic As String = "ValCreditoPeriodoCSLL_aic"
		
		''' <summary>
		''' The Cap* constants close the list in the same order as the properties and parameters
		''' above.
		''' </summary>
		Public Const CapIRRFRetido_aic As String = "CapIRRFRetido_aic"
		
		Public Const CapIRPJTotal_aic As String = "CapIRPJTotal_aic"
		
		Public Const CapIRPJCredito_aic As String = "CapIRPJCredito_aic"
		
		Public Const CapCSLLRetida_aic As String = "CapCSLLRetida_aic"
		
		Public Const CapCSLLTotal_aic As String = "CapCSLLTotal_aic"
		
		Public Const CapCSLLCredito_aic As String = "CapCSLLCredito_aic"
			
	End Class		
	
	#End Region		
	
#Region "MyFields"
	Partial Private Class MyFields
		''' <summary>
		''' Each private field holds a UAUADODB.Field reference and is Nothing until something in
		''' the class assigns it.
		''' </summary>
		Private _UsrCad_aic As UAUADODB.Field
		Private _DataCad_aic As UAUADODB.Field
		Private _NumCimpIRPJ_aic As UAUADODB.Field
		Private _NumCimpCSLL_aic As UAUADODB.Field
		Private _ValTotExclusao_aic As UAUADODB.Field
		Private _ValTotCreditoIRPJ_aic As UAUADODB.Field
		Private _ValTotCreditoCSLL_aic As UAUADODB.Field
		Private _ValAcumuladoCreditoIRPJ_aic As UAUADODB.Field
		Private _ValAcumuladoCreditoCSLL_aic As UAUADODB.Field
		Private _ValCreditoPeriodoIRPJ_aic As UAUADODB.Field
		Private _ValCreditoPeriodoCSLL_aic As UAUADODB.Field
		''' <summary>
		''' The Cap* field references follow the same naming, with a leading underscore before the
		''' column name.
		''' </summary>
		Private _CapIRRFRetido_aic As UAUADODB.Field
		Private _CapIRPJTotal_aic As UAUADODB.Field
		Private _CapIRPJCredito_aic As UAUADODB.Field
		Private _CapCSLLRetida_aic As UAUADODB.Field
		Private _CapCSLLTotal_aic As UAUADODB.Field
		Private _CapCSLLCredito_aic As UAUADODB.Field

		#Region "Properties"
		
		''' <summary>
		''' Auto-implemented properties get hidden backing fields named with a leading underscore,
		''' so declaring an explicit field named _Num_aic (or any other property's name with an
		''' underscore) in this class would collide with them. Each property is Nothing until
		''' assigned.
		''' </summary>
		Public Property Num_aic As UAUADODB.Field
				
		Public Property Empresa_aic As UAUADODB.Field
				
		Public Property Ano_aic As UAUADODB.Field
				
		Public Property Periodo_aic As UAUADODB.Field
				
		Public Property ValTotRecOperacional_aic As UAUADODB.Field
				
		Public Property ValTotRecFinanceira_aic As UAUADODB.Field
				
		Public Property ValTotOutrasReceitas_aic As UAUADODB.Field
				
		Public Property ValTotBaseIRPJ_aic As UAUADODB.Field
				
		''' <summary>
		''' Rate fields and value fields are stored alike as Field references; reading Value from
		''' one that is still Nothing throws a NullReferenceException.
		''' </summary>
		Public Property PorcAliqIRPJ_aic As UAUADODB.Field
				
		Public Property ValIRPJ_aic As UAUADODB.Field
				
		Public Property PorcAliqAdicIRPJ_aic As UAUADODB.Field
				
		Public Property ValLimiteAdicIRPJ_aic As UAUADODB.Field
				
		Public Property ValAdicIRPJ_aic As UAUADODB.Field
				
		Public Property ValTotIRPJ_aic As UAUADODB.Field
				
		Public Property ValIRRFretido_aic As UAUADODB.Field
				
		Public Property ValIRPJpagar_aic As UAUADODB.Field
				
		Public Property ValTotBaseCSLL_aic As UAUADODB.Field
				
		Public Property PorcAliqCSLL_aic As UAUADODB.Field
				
		Public Property ValCSLL_aic As UAUADODB.Field
				
		Public Property ValCSLLretida_aic As UAUADODB.Field
				
		''' <summary>
		''' Last auto-property; the columns after ValCSLLpagar_aic are held only in the explicit
		''' private fields above.
		''' </summary>
		Public Property ValCSLLpagar_aic As UAUADODB.Field
		#End Region
	End Class
#End Region		

End Class
