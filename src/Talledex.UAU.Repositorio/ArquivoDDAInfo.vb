' Holds ten values behind overridable properties, as a class derived from Info, with a full
' constructor and a lazily built ColumnNames object. Empresa_dda and Banco_dda keep their values
' in Nullable Int16 fields but expose plain Int16, so both must be assigned before they can be
' read. The remaining eight members are ordinary fields that fall back to zero, DateTime.MinValue
' or Nothing after the empty constructor.
Imports System.Linq.Expressions
Imports UAU.DAL.UAUAdoDb
Imports UAU.DAL.Criteria
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ArquivoDDAInfo
   Inherits Info
   
   Private _Id_dda As Int32 
   ''' <summary>
   ''' Nothing after the empty constructor; the setter can give it a value but cannot clear it
   ''' again.
   ''' </summary>
   Private _Empresa_dda As Int16? 
   Private _Banco_dda As Int16? 
   Private _Conta_dda As String 
   Private _UsrCad_dda As String 
   ''' <summary>
   ''' A non-nullable DateTime, so an unset instance reports DateTime.MinValue rather than throwing.
   ''' </summary>
   Private _DataCad_dda As DateTime 
   Private _NomeArquivo_dda As String 
   Private _LocalArquivo_dda As String 
   Private _HeaderArquivo_dda As String 
   ''' <summary>
   ''' Any Byte value from 0 to 255 is accepted; no allowed set is checked here.
   ''' </summary>
   Private _Processamento_dda As Byte 
   
   Public Sub New()
   End Sub
   ''' <summary>
   ''' Takes plain Int16 values for Empresa_dda and Banco_dda, so after this constructor both
   ''' getters succeed; string arguments passed as Nothing stay Nothing.
   ''' </summary>
   Public Sub New(ByVal Id_dda As Int32, ByVal Empresa_dda As Int16, ByVal Banco_dda As Int16, ByVal Conta_dda As String, ByVal UsrCad_dda As String, ByVal DataCad_dda As DateTime, ByVal NomeArquivo_dda As String, ByVal LocalArquivo_dda As String, ByVal HeaderArquivo_dda As String, ByVal Processamento_dda As Byte)
      Me.Id_dda = Id_dda
      Me.Empresa_dda = Empresa_dda
      Me.Banco_dda = Banco_dda
      Me.Conta_dda = Conta_dda
      Me.UsrCad_dda = UsrCad_dda
      Me.DataCad_dda = DataCad_dda
      Me.NomeArquivo_dda = NomeArquivo_dda
      Me.LocalArquivo_dda = LocalArquivo_dda
      Me.HeaderArquivo_dda = HeaderArquivo_dda
      Me.Processamento_dda = Processamento_dda
   End Sub
    
   Public Overridable Property Id_dda() As Int32
      Get
         Return _Id_dda
      End Get
      Set(ByVal Value As Int32)
         _Id_dda = Value
      End Set
   End Property
   
   Public Overridable Property Empresa_dda() As Int16
      Get
         ' .Value on an empty Nullable throws InvalidOperationException. For example, New() then
         ' reading Empresa_dda fails, while after Empresa_dda = 1 it returns 1.
         Return _Empresa_dda.Value
      End Get
      Set(ByVal Value As Int16)
         _Empresa_dda = Value
      End Set
   End Property
   
   Public Overridable Property Banco_dda() As Int16
      Get
         ' Throws on read until a value is set, for the same reason as Empresa_dda.
         Return _Banco_dda.Value
      End Get
      Set(ByVal Value As Int16)
         _Banco_dda = Value
      End Set
   End Property
   
   Public Overridable Property Conta_dda() As String
      Get
         Return _Conta_dda
      End Get
      Set(ByVal Value As String)
         _Conta_dda = Value
      End Set
   End Property
   
   Public Overridable Property UsrCad_dda() As String
      Get
         Return _UsrCad_dda
      End Get
      Set(ByVal Value As String)
         _UsrCad_dda = Value
      End Set
   End Property
   
   Public Overridable Property DataCad_dda() As DateTime
      Get
         Return _DataCad_dda
      End Get
      Set(ByVal Value As DateTime)
         _DataCad_dda = Value
      End Set
   End Property
   
   Public Overridable Property NomeArquivo_dda() As String
      Get
         Return _NomeArquivo_dda
      End Get
      Set(ByVal Value As String)
         _NomeArquivo_dda = Value
      End Set
   End Property
   
   Public Overridable Property LocalArquivo_dda() As String
      Get
         Return _LocalArquivo_dda
      End Get
      Set(ByVal Value As String)
         _LocalArquivo_dda = Value
      End Set
   End Property
   
   Public Overridable Property HeaderArquivo_dda() As String
      Get
         Return _HeaderArquivo_dda
      End Get
      Set(ByVal Value As String)
         _HeaderArquivo_dda = Value
      End Set
   End Property
   
   Public Overridable Property Processamento_dda() As Byte
      Get
         Return _Processamento_dda
      End Get
      Set(ByVal Value As Byte)
         _Processamento_dda = Value
      End Set
   End Property
   
   Private _columnNames As _ArquivoDDA.ArquivoDDAColumnNames
   
	Public Function ColumnNames() As _ArquivoDDA.ArquivoDDAColumnNames
		If _columnNames Is Nothing Then
			' Created only on the first call and reused afterwards for this instance.
			_columnNames = New _ArquivoDDA.ArquivoDDAColumnNames()
		End If
		Return _columnNames
	End Function

End Class
