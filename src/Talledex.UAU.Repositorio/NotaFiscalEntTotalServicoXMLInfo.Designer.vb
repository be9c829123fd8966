Option Strict Off
Option Explicit On
Imports System

	''' <summary>
	''' This object represents the properties and methods of a NotaFiscalEntTotalServicoXML Requirement.
	''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalEntTotalServicoXMLInfo
    Inherits Talledex.UAU.DAL.Info
#Region " Class Member Declarations "
	
	Protected _Identificador_nfets As Integer
	Protected _IdentificadorNFe_nfets As Integer
	Protected _ValTotServ_nfets As Double
	Protected _ValISS_nfets As Double
	Protected _ValIRRF_nfets As Double
	Protected _ValPIS_nfets As Double
	Protected _ValCOFINS_nfets As Double
	Protected _ValCSLL_nfets As Double
	Protected _ValINSS_nfets As Double
#End Region

    Public Sub New()

    End Sub

    Public Sub New(Identificador_nfets As Integer, IdentificadorNFe_nfets As Integer, ValTotServ_nfets As Double, ValISS_nfets As Double, ValIRRF_nfets As Double, ValPIS_nfets As Double, ValCOFINS_nfets As Double, ValCSLL_nfets As Double, ValINSS_nfets As Double)
        Me.Identificador_nfets = Identificador_nfets
        Me.IdentificadorNFe_nfets = IdentificadorNFe_nfets
        Me.ValTotServ_nfets = ValTotServ_nfets
        Me.ValISS_nfets = ValISS_nfets
        Me.ValIRRF_nfets = ValIRRF_nfets
        Me.ValPIS_nfets = ValPIS_nfets
        Me.ValCOFINS_nfets = ValCOFINS_nfets
        Me.ValCSLL_nfets = ValCSLL_nfets
        Me.ValINSS_nfets = ValINSS_nfets
    End Sub
	
	#Region " Class Property Declarations "
	
	Public Overridable Property Identificador_nfets() As Integer
		Get
			Return Me._Identificador_nfets
		End Get
		Set
			Me._Identificador_nfets = value
		End Set
	End Property
	
	Public Overridable Property IdentificadorNFe_nfets() As Integer
		Get
			Return Me._IdentificadorNFe_nfets
		End Get
		Set
			Me._IdentificadorNFe_nfets = value
		End Set
	End Property
	
	Public Overridable Property ValTotServ_nfets() As Double
		Get
			Return Me._ValTotServ_nfets
		End Get
		Set
			Me._ValTotServ_nfets = value
		End Set
	End Property
	
	Public Overridable Property ValISS_nfets() As Double
		Get
			Return Me._ValISS_nfets
		End Get
		Set
			Me._ValISS_nfets = value
		End Set
	End Property
	
	Public Overridable Property ValIRRF_nfets() As Double
		Get
			Return Me._ValIRRF_nfets
		End Get
		Set
			Me._ValIRRF_nfets = value
		End Set
	End Property
	
	Public Overridable Property ValPIS_nfets() As Double
		Get
			Return Me._ValPIS_nfets
		End Get
		Set
			Me._ValPIS_nfets = value
		End Set
	End Property
	
	Public Overridable Property ValCOFINS_nfets() As Double
		Get
			Return Me._ValCOFINS_nfets
		End Get
		Set
			Me._ValCOFINS_nfets = value
		End Set
	End Property
	
	Public Overridable Property ValCSLL_nfets() As Double
		Get
			Return Me._ValCSLL_nfets
		End Get
		Set
			Me._ValCSLL_nfets = value
		End Set
	End Property
	
	Public Overridable Property ValINSS_nfets() As Double
		Get
			Return Me._ValINSS_nfets
		End Get
		Set
			Me._ValINSS_nfets = value
		End Set
	End Property
    Public Function ColumnNames() As _NotaFiscalEntTotalServicoXML.NotaFiscalEntTotalServicoXMLColumnNames
        Static columnNamesCache As _NotaFiscalEntTotalServicoXML.NotaFiscalEntTotalServicoXMLColumnNames

        If columnNamesCache Is Nothing Then
            columnNamesCache = New _NotaFiscalEntTotalServicoXML.NotaFiscalEntTotalServicoXMLColumnNames()
        End If

        Return columnNamesCache

    End Function
#End Region

End Class
