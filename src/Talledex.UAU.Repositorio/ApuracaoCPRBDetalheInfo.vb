' Holds one ApuracaoCPRBDetalhe row, sixteen values with no Nullable fields, in
' ApuracaoCPRBDetalheInfo, and builds it from an IDataReader row.
' ApuracaoCPRBDetalheInfoBuilder.ConstruirObjeto sets Exists and reads every column by name with
' an explicit conversion, since Option Strict On disallows implicit narrowing from the Object the
' reader returns. It then passes the filled object to the base InfoBuilder.ConstruirObjeto and
' returns it. CarregarInfo is the Overrides entry that makes the same path available to code that
' only knows the InfoBuilder base type. The class stores the amounts as given and computes nothing
' among them.
Option Strict On

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAU.DAL
Imports System.Data

''' <remarks>
''' ''' Classe que encapsula uma linha da tabela <strong>ApuracaoCPRBDetalhe</strong> do banco de dados.
''' </remarks>	
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoCPRBDetalheInfo
	Inherits Info

	#Region "Declarações de Variáveis"

	Private _Num_ApCprbD As Int32
	Private _NumAp_ApCprbD As Int32
	Private _CodEmp_ApCprbD As Int16
	Private _NumInscEstab_ApCprbD As String
	Private _TipoInscEstab_ApCprbD As Byte
	''' <summary>
	''' The Double fields from _RecBruta_ApCprbD to _ValorCPRB_ApCprbD, plus _Adicao_ApCprbD, are
	''' stored independently. Nothing in this class recomputes one from the others, so changing one
	''' leaves the rest as they were.
	''' </summary>
	Private _RecBruta_ApCprbD As Double
	Private _RecDesonerada_ApCprbD As Double
	Private _RecNDesonerada_ApCprbD As Double
	Private _Exclucao_ApCprbD As Double
	Private _BaseCalculo_ApCprbD As Double
	Private _Aliquota_ApCprbD As Double
	Private _ValorCPRB_ApCprbD As Double
	Private _CodAtividade_ApCprbD As String
	''' <summary>
	''' _Desonerada_ApCprbD and _GerarRetificacaoReinf_ApCprbD are Byte, not Boolean, so any value
	''' from 0 to 255 is stored exactly as read.
	''' </summary>
	Private _Desonerada_ApCprbD As Byte
	Private _Adicao_ApCprbD As Double
	Private _GerarRetificacaoReinf_ApCprbD As Byte

	#End Region

	#Region "Construntores"

	''' <remarks>
	''' Cria um nova instância de <see cref="ApuracaoCPRBDetalheInfo">ApuracaoCPRBDetalheInfo</see>
	''' </remarks>		
	Public Sub New()
	End Sub

	''' <remarks>
	''' Cria um nova instância de <see cref="ApuracaoCPRBDetalheInfo">ApuracaoCPRBDetalheInfo</see>
	''' </remarks>		
	Public Sub New(ByVal Num_ApCprbD As Int32, NumAp_ApCprbD As Int32, CodEmp_ApCprbD As Int16, NumInscEstab_ApCprbD As String, TipoInscEstab_ApCprbD As Byte, RecBruta_ApCprbD As Double, RecDesonerada_ApCprbD As Double, RecNDesonerada_ApCprbD As Double, Exclucao_ApCprbD As Double, BaseCalculo_ApCprbD As Double, Aliquota_ApCprbD As Double, ValorCPRB_ApCprbD As Double, CodAtividade_ApCprbD As String, Desonerada_ApCprbD As Byte, Adicao_ApCprbD As Double, GerarRetificacaoReinf_ApCprbD As Byte)
		' Takes sixteen positional parameters, three of them Byte and eight Double. Several
		' adjacent parameters share a type, so a swapped argument still compiles, and the order
		' must be kept exactly. Values are assigned through the Overridable properties, so
		' subclass setter overrides run here.
		MyBase.New()
		Me.Num_ApCprbD = Num_ApCprbD
		Me.NumAp_ApCprbD = NumAp_ApCprbD
		Me.CodEmp_ApCprbD = CodEmp_ApCprbD
		Me.NumInscEstab_ApCprbD = NumInscEstab_ApCprbD
		Me.TipoInscEstab_ApCprbD = TipoInscEstab_ApCprbD
		Me.RecBruta_ApCprbD = RecBruta_ApCprbD
		Me.RecDesonerada_ApCprbD = RecDesonerada_ApCprbD
		Me.RecNDesonerada_ApCprbD = RecNDesonerada_ApCprbD
		Me.Exclucao_ApCprbD = Exclucao_ApCprbD
		Me.BaseCalculo_ApCprbD = BaseCalculo_ApCprbD
		Me.Aliquota_ApCprbD = Aliquota_ApCprbD
		Me.ValorCPRB_ApCprbD = ValorCPRB_ApCprbD
		Me.CodAtividade_ApCprbD = CodAtividade_ApCprbD
		Me.Desonerada_ApCprbD = Desonerada_ApCprbD
		Me.Adicao_ApCprbD = Adicao_ApCprbD
		Me.GerarRetificacaoReinf_ApCprbD = GerarRetificacaoReinf_ApCprbD
	End Sub

	#End Region

	#Region "Métodos de Acesso as Colunas"

	Public Overridable Property Num_ApCprbD() as Int32
		Get
			Return _Num_ApCprbD
		End Get
		Set(value As Int32)
			_Num_ApCprbD = value
		End Set
	End Property

	Public Overridable Property NumAp_ApCprbD() as Int32
		Get
			Return _NumAp_ApCprbD
		End Get
		Set(value As Int32)
			_NumAp_ApCprbD = value
		End Set
	End Property

	Public Overridable Property CodEmp_ApCprbD() as Int16
		Get
			Return _CodEmp_ApCprbD
		End Get
		Set(value As Int16)
			_CodEmp_ApCprbD = value
		End Set
	End Property

	Public Overridable Property NumInscEstab_ApCprbD() as String
		Get
			Return _NumInscEstab_ApCprbD
		End Get
		Set(value As String)
			_NumInscEstab_ApCprbD = value
		End Set
	End Property

	Public Overridable Property TipoInscEstab_ApCprbD() as Byte
		Get
			Return _TipoInscEstab_ApCprbD
		End Get
		Set(value As Byte)
			_TipoInscEstab_ApCprbD = value
		End Set
	End Property

	Public Overridable Property RecBruta_ApCprbD() as Double
		Get
			Return _RecBruta_ApCprbD
		End Get
		Set(value As Double)
			_RecBruta_ApCprbD = value
		End Set
	End Property

	Public Overridable Property RecDesonerada_ApCprbD() as Double
		Get
			Return _RecDesonerada_ApCprbD
		End Get
		Set(value As Double)
			_RecDesonerada_ApCprbD = value
		End Set
	End Property

	Public Overridable Property RecNDesonerada_ApCprbD() as Double
		Get
			Return _RecNDesonerada_ApCprbD
		End Get
		Set(value As Double)
			_RecNDesonerada_ApCprbD = value
		End Set
	End Property

	Public Overridable Property Exclucao_ApCprbD() as Double
		Get
			Return _Exclucao_ApCprbD
		End Get
		Set(value As Double)
			_Exclucao_ApCprbD = value
		End Set
	End Property

	Public Overridable Property BaseCalculo_ApCprbD() as Double
		Get
			Return _BaseCalculo_ApCprbD
		End Get
		Set(value As Double)
			_BaseCalculo_ApCprbD = value
		End Set
	End Property

	Public Overridable Property Aliquota_ApCprbD() as Double
		Get
			Return _Aliquota_ApCprbD
		End Get
		Set(value As Double)
			_Aliquota_ApCprbD = value
		End Set
	End Property

	Public Overridable Property ValorCPRB_ApCprbD() as Double
		Get
			Return _ValorCPRB_ApCprbD
		End Get
		Set(value As Double)
			_ValorCPRB_ApCprbD = value
		End Set
	End Property

   Public Overridable Property CodAtividade_ApCprbD() as String
		Get
			Return _CodAtividade_ApCprbD
		End Get
		Set(value As String)
			_CodAtividade_ApCprbD = value
		End Set
	End Property

	Public Overridable Property Desonerada_ApCprbD() as Byte
		Get
			Return _Desonerada_ApCprbD
		End Get
		Set(value As Byte)
			_Desonerada_ApCprbD = value
		End Set
	End Property

   Public Overridable Property Adicao_ApCprbD() as Double
		Get
			Return _Adicao_ApCprbD
		End Get
		Set(value As Double)
			_Adicao_ApCprbD = value
		End Set
	End Property

   Public Overridable Property GerarRetificacaoReinf_ApCprbD() as Byte
		Get
			Return _GerarRetificacaoReinf_ApCprbD
		End Get
		Set(value As Byte)
			_GerarRetificacaoReinf_ApCprbD = value
		End Set
	End Property


   #End Region

   #Region  "Columns"

       Public Shadows Function ColumnNames() As _ApuracaoCPRBDetalhe.ApuracaoCPRBDetalheColumnNames
           ' A Static local in an instance method, so each ApuracaoCPRBDetalheInfo keeps its own
           ' column-names object, created on its first call.
           Static _columnNames As _ApuracaoCPRBDetalhe.ApuracaoCPRBDetalheColumnNames
           If _columnNames Is Nothing Then _columnNames = New _ApuracaoCPRBDetalhe.ApuracaoCPRBDetalheColumnNames
           Return _columnNames
       End Function

   #End Region
End Class

''' <remarks>
''' Classe responsável por criar uma instância de <see cref="ApuracaoCPRBDetalheInfo">ApuracaoCPRBDetalheInfo</see> a partir de um <see cref="SqlDataReader">SqlDataReader</see>	''' </remarks>
 Partial Public Class ApuracaoCPRBDetalheInfoBuilder
   Inherits InfoBuilder

       #Region "Métodos e Funções"

   Public Shadows Function ConstruirObjeto(dr As IDataReader) As ApuracaoCPRBDetalheInfo
     ' Debug.Assert exists only in debug builds. A release build that reaches here with Nothing
     ' fails later, at dr(...), with a NullReferenceException.
     Debug.assert(Not dr Is Nothing)
     Dim antigo As New ApuracaoCPRBDetalheInfo()
     With antigo
       .Exists = True
       .Num_ApCprbD = CInt(dr("Num_ApCprbD"))
       .NumAp_ApCprbD = CInt(dr("NumAp_ApCprbD"))
       ' CShort throws OverflowException outside -32768 to 32767, for example on a stored 40000.
       .CodEmp_ApCprbD = CShort(dr("CodEmp_ApCprbD"))
       .NumInscEstab_ApCprbD = CStr(dr("NumInscEstab_ApCprbD"))
       ' CByte throws OverflowException outside 0 to 255 and InvalidCastException on DBNull, as do
       ' the other two Byte columns below.
       .TipoInscEstab_ApCprbD = CByte(dr("TipoInscEstab_ApCprbD"))
       ' Each CDbl accepts Decimal, Double or integer column values and yields the nearest Double.
       ' A Decimal amount such as 0.1 becomes the Double closest to it, so exact decimal
       ' comparisons after loading may not hold.
       .RecBruta_ApCprbD = CDbl(dr("RecBruta_ApCprbD"))
       .RecDesonerada_ApCprbD = CDbl(dr("RecDesonerada_ApCprbD"))
       .RecNDesonerada_ApCprbD = CDbl(dr("RecNDesonerada_ApCprbD"))
       .Exclucao_ApCprbD = CDbl(dr("Exclucao_ApCprbD"))
       .BaseCalculo_ApCprbD = CDbl(dr("BaseCalculo_ApCprbD"))
       .Aliquota_ApCprbD = CDbl(dr("Aliquota_ApCprbD"))
       .ValorCPRB_ApCprbD = CDbl(dr("ValorCPRB_ApCprbD"))
       ' CStr throws InvalidCastException on DBNull, so CodAtividade_ApCprbD, like
       ' NumInscEstab_ApCprbD, must be non-null in every row.
       .CodAtividade_ApCprbD = CStr(dr("CodAtividade_ApCprbD"))
       .Desonerada_ApCprbD = CByte(dr("Desonerada_ApCprbD"))
       .Adicao_ApCprbD = CDbl(dr("Adicao_ApCprbD"))
       .GerarRetificacaoReinf_ApCprbD = CByte(dr("GerarRetificacaoReinf_ApCprbD"))
     End With

     ' Called last, once all sixteen properties are filled, with the same object that is then
     ' returned.
     MyBase.ConstruirObjeto(antigo, dr)
     Return antigo
   End Function

   ''' <summary>
   ''' Overrides the base hook. Because ConstruirObjeto above uses Shadows rather than Overrides,
   ''' this is the member through which InfoBuilder-typed code reaches it.
   ''' </summary>
   Public Overrides Function CarregarInfo(dr As IDataReader) As Info
     Return ConstruirObjeto(dr)
   End Function

       #End Region
   End Class
