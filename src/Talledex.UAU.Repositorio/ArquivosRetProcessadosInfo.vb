' Holds eleven values behind overridable properties, as a class derived from Info, with Protected
' backing fields open to subclasses. The types are an Int64 identifier, two strings, two
' DateTimes, two Int16 numbers, two Bytes and two Int32 numbers. The full constructor fills every
' member through its setter. ColumnNames lazily builds one column-names object per instance.
Imports System.Linq.Expressions
Imports UAU.DAL.UAUAdoDb
Imports UAU.DAL.Criteria
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ArquivosRetProcessadosInfo
   Inherits Info
   
   ''' <summary>
   ''' An Int64, so values beyond the Int32 range fit here; callers narrowing it to Int32 would
   ''' overflow above 2147483647.
   ''' </summary>
   Protected _ID_arp As Int64 
   Protected _NomeArquivo_arp As String 
   Protected _OrigemLeitura_arp As Byte 
   ''' <summary>
   ''' No order between HoraInicio_arp and HoraFim_arp is enforced, and no duration is stored.
   ''' HoraFim_arp - HoraInicio_arp yields a TimeSpan, which is negative if the two were set in
   ''' reverse.
   ''' </summary>
   Protected _HoraInicio_arp As DateTime 
   Protected _HoraFim_arp As DateTime 
   Protected _Empresa_arp As Int16 
   Protected _Banco_arp As Int16 
   Protected _UsrLogin_arp As String 
   ''' <summary>
   ''' Kept as given and not counted by this class; zero is also the default after the empty
   ''' constructor.
   ''' </summary>
   Protected _QtdeLinhas_arp As Int32 
   ''' <summary>
   ''' OrigemLeitura_arp and TipoCobranca_arp accept any byte from 0 to 255, and nothing checks them
   ''' against a list of allowed values.
   ''' </summary>
   Protected _TipoCobranca_arp As Byte 
   Protected _NumPadraoCobranca_arp As Int32 
   
   Public Sub New()
   End Sub
   ''' <summary>
   ''' Passes each argument through its overridable property, so subclass setters apply during
   ''' construction.
   ''' </summary>
   Public Sub New(ByVal ID_arp As Int64, ByVal NomeArquivo_arp As String, ByVal OrigemLeitura_arp As Byte, ByVal HoraInicio_arp As DateTime, ByVal HoraFim_arp As DateTime, ByVal Empresa_arp As Int16, ByVal Banco_arp As Int16, ByVal UsrLogin_arp As String, ByVal QtdeLinhas_arp As Int32, ByVal TipoCobranca_arp As Byte, ByVal NumPadraoCobranca_arp As Int32)
      Me.ID_arp = ID_arp
      Me.NomeArquivo_arp = NomeArquivo_arp
      Me.OrigemLeitura_arp = OrigemLeitura_arp
      Me.HoraInicio_arp = HoraInicio_arp
      Me.HoraFim_arp = HoraFim_arp
      Me.Empresa_arp = Empresa_arp
      Me.Banco_arp = Banco_arp
      Me.UsrLogin_arp = UsrLogin_arp
      Me.QtdeLinhas_arp = QtdeLinhas_arp
      Me.TipoCobranca_arp = TipoCobranca_arp
      Me.NumPadraoCobranca_arp = NumPadraoCobranca_arp
   End Sub
    
   Public Overridable Property ID_arp() As Int64
      Get
         Return _ID_arp
      End Get
      Set(ByVal Value As Int64)
         _ID_arp = Value
      End Set
   End Property
   
   Public Overridable Property NomeArquivo_arp() As String
      Get
         Return _NomeArquivo_arp
      End Get
      Set(ByVal Value As String)
         _NomeArquivo_arp = Value
      End Set
   End Property
   
   Public Overridable Property OrigemLeitura_arp() As Byte
      Get
         Return _OrigemLeitura_arp
      End Get
      Set(ByVal Value As Byte)
         _OrigemLeitura_arp = Value
      End Set
   End Property
   
   Public Overridable Property HoraInicio_arp() As DateTime
      Get
         Return _HoraInicio_arp
      End Get
      Set(ByVal Value As DateTime)
         _HoraInicio_arp = Value
      End Set
   End Property
   
   Public Overridable Property HoraFim_arp() As DateTime
      Get
         Return _HoraFim_arp
      End Get
      Set(ByVal Value As DateTime)
         _HoraFim_arp = Value
      End Set
   End Property
   
   Public Overridable Property Empresa_arp() As Int16
      Get
         Return _Empresa_arp
      End Get
      Set(ByVal Value As Int16)
         _Empresa_arp = Value
      End Set
   End Property
   
   Public Overridable Property Banco_arp() As Int16
      Get
         Return _Banco_arp
      End Get
      Set(ByVal Value As Int16)
         _Banco_arp = Value
      End Set
   End Property
   
   Public Overridable Property UsrLogin_arp() As String
      Get
         Return _UsrLogin_arp
      End Get
      Set(ByVal Value As String)
         _UsrLogin_arp = Value
      End Set
   End Property
   
   Public Overridable Property QtdeLinhas_arp() As Int32
      Get
         Return _QtdeLinhas_arp
      End Get
      Set(ByVal Value As Int32)
         _QtdeLinhas_arp = Value
      End Set
   End Property
   
   Public Overridable Property TipoCobranca_arp() As Byte
      Get
         Return _TipoCobranca_arp
      End Get
      Set(ByVal Value As Byte)
         _TipoCobranca_arp = Value
      End Set
   End Property
   
   Public Overridable Property NumPadraoCobranca_arp() As Int32
      Get
         Return _NumPadraoCobranca_arp
      End Get
      Set(ByVal Value As Int32)
         _NumPadraoCobranca_arp = Value
      End Set
   End Property
   
   Private _columnNames As _ArquivosRetProcessados.ArquivosRetProcessadosColumnNames
   
	Public Function ColumnNames() As _ArquivosRetProcessados.ArquivosRetProcessadosColumnNames
		If _columnNames Is Nothing Then
			' The first call creates the object; later calls return the same one from
			' _columnNames.
			_columnNames = New _ArquivosRetProcessados.ArquivosRetProcessadosColumnNames()
		End If
		Return _columnNames
	End Function

End Class
