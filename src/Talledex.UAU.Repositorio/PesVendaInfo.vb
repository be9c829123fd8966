' Carries one Int32 and two Boolean values as Overridable properties over private fields, built
' empty or from all three values at once. ColumnNames creates a column-names object on first use
' and returns it on later calls for the same instance.
#Region "Imports"
Imports System

Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

#End Region



<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PesVendaInfo
	Inherits Info
	
	#Region "Variables"
	' Properties
	Private _CodPes_pven As System.Int32
	''' <summary>
	''' Private rather than Protected, so derived classes reach these only through the properties.
	''' Unset, both Booleans read False and the Int32 reads 0.
	''' </summary>
	Private _RecebeBoletoCorreio_pven as System.Boolean
	Private _RecebeBoletoEmail_pven as System.Boolean
	#End Region
	
	Public Sub New()
	End Sub
	
	Public Sub New( _
		ByVal CodPes_pven As System.Int32 _
		, ByVal RecebeBoletoCorreio_pven as System.Boolean _
		, ByVal RecebeBoletoEmail_pven as System.Boolean _
	)                     
		' This explicit base call is what VB would insert anyway. It runs before any property
		' below is assigned, so base-class construction completes first.
		MyBase.New()
            
		' Me. separates each property from the same-named parameter; without it the parameter
		' would be assigned to itself and the field left at its default.
		Me.CodPes_pven	=	CodPes_pven	
		Me.RecebeBoletoCorreio_pven	=	RecebeBoletoCorreio_pven	
		Me.RecebeBoletoEmail_pven	=	RecebeBoletoEmail_pven	

	End Sub                                                                                                                                                                                          
       		
#Region "Public Properties"
	
	
	Public Overridable Property CodPes_pven() As System.Int32
		Get			
				Return _CodPes_pven
		End Get
		Set
               _CodPes_pven = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property RecebeBoletoCorreio_pven() as System.Boolean
		Get			
				Return _RecebeBoletoCorreio_pven
		End Get
		Set
               _RecebeBoletoCorreio_pven = Value
		End Set
	End Property		
		
	
	
	Public Overridable Property RecebeBoletoEmail_pven() as System.Boolean
		Get			
				Return _RecebeBoletoEmail_pven
		End Get
		Set
               _RecebeBoletoEmail_pven = Value
		End Set
	End Property		
		
	#End Region
	
	#Region "Parsing Methods"
	
	#End Region
	
	#Region "Column Names Class"              
	
	Public Function ColumnNames() As _PesVenda.PesVendaColumnNames
		Static columnNamesCache As _PesVenda.PesVendaColumnNames
		' Per-instance lazy cache: the first call builds the names object, and repeat calls on the
		' same object skip construction and return it.
		If columnNamesCache Is Nothing Then		columnNamesCache = New _PesVenda.PesVendaColumnNames()
		Return columnNamesCache
	End Function
	#End Region

End Class
