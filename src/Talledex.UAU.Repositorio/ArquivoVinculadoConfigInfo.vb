' Holds seven values behind overridable properties, as a class derived from Info: three strings
' and four Int32 numbers. The backing fields are Protected, so subclasses can bypass the setters.
' The full constructor sets every member through its property, and ColumnNames builds a
' column-names object once per instance.
Imports System.Linq.Expressions
Imports UAU.DAL.UAUAdoDb
Imports UAU.DAL.Criteria
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ArquivoVinculadoConfigInfo
   Inherits Info
   
   ''' <summary>
   ''' A subclass that writes these fields directly skips any overridden setter logic.
   ''' </summary>
   Protected _Num_avc As Int32 
   Protected _ChavePasta_avc As String 
   Protected _ChaveArquivo_avc As String 
   ''' <summary>
   ''' Not validated against any ArquivoCategoriaGruposInfo.Num_acg, so zero or an unmatched number
   ''' is stored as given.
   ''' </summary>
   Protected _NumAcg_avc As Int32 
   Protected _Identificador_avc As String 
   ''' <summary>
   ''' OpcaoPasta_avc and OpcaoArquivo_avc accept any Int32; no list of allowed values is checked.
   ''' </summary>
   Protected _OpcaoPasta_avc As Int32 
   Protected _OpcaoArquivo_avc As Int32 
   
   Public Sub New()
   End Sub
   ''' <summary>
   ''' Assigns through the overridable properties in parameter order.
   ''' </summary>
   Public Sub New(ByVal Num_avc As Int32, ByVal ChavePasta_avc As String, ByVal ChaveArquivo_avc As String, ByVal NumAcg_avc As Int32, ByVal Identificador_avc As String, ByVal OpcaoPasta_avc As Int32, ByVal OpcaoArquivo_avc As Int32)
      Me.Num_avc = Num_avc
      Me.ChavePasta_avc = ChavePasta_avc
      Me.ChaveArquivo_avc = ChaveArquivo_avc
      Me.NumAcg_avc = NumAcg_avc
      Me.Identificador_avc = Identificador_avc
      Me.OpcaoPasta_avc = OpcaoPasta_avc
      Me.OpcaoArquivo_avc = OpcaoArquivo_avc
   End Sub
    
   Public Overridable Property Num_avc() As Int32
      Get
         Return _Num_avc
      End Get
      Set(ByVal Value As Int32)
         _Num_avc = Value
      End Set
   End Property
   
   Public Overridable Property ChavePasta_avc() As String
      Get
         Return _ChavePasta_avc
      End Get
      Set(ByVal Value As String)
         _ChavePasta_avc = Value
      End Set
   End Property
   
   Public Overridable Property ChaveArquivo_avc() As String
      Get
         Return _ChaveArquivo_avc
      End Get
      Set(ByVal Value As String)
         _ChaveArquivo_avc = Value
      End Set
   End Property
   
   Public Overridable Property NumAcg_avc() As Int32
      Get
         Return _NumAcg_avc
      End Get
      Set(ByVal Value As Int32)
         _NumAcg_avc = Value
      End Set
   End Property
   
   Public Overridable Property Identificador_avc() As String
      Get
         Return _Identificador_avc
      End Get
      Set(ByVal Value As String)
         _Identificador_avc = Value
      End Set
   End Property
   
   Public Overridable Property OpcaoPasta_avc() As Int32
      Get
         Return _OpcaoPasta_avc
      End Get
      Set(ByVal Value As Int32)
         _OpcaoPasta_avc = Value
      End Set
   End Property
   
   Public Overridable Property OpcaoArquivo_avc() As Int32
      Get
         Return _OpcaoArquivo_avc
      End Get
      Set(ByVal Value As Int32)
         _OpcaoArquivo_avc = Value
      End Set
   End Property
   
   Private _columnNames As _ArquivoVinculadoConfig.ArquivoVinculadoConfigColumnNames
   
	Public Function ColumnNames() As _ArquivoVinculadoConfig.ArquivoVinculadoConfigColumnNames
		If _columnNames Is Nothing Then
			' Built on the first request; every later call returns this cached object.
			_columnNames = New _ArquivoVinculadoConfig.ArquivoVinculadoConfigColumnNames()
		End If
		Return _columnNames
	End Function

End Class
