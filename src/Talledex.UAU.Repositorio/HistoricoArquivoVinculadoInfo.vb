' Holds one record's fields behind overridable properties, set either individually or all together
' by the full constructor. The fields are Protected, so derived classes can read and write them
' directly. That includes checking whether the Nullable _Empresa_harq has a value, which the
' public property cannot report. ColumnNames supplies a per-instance column-name object built on
' first use.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistoricoArquivoVinculadoInfo
Inherits Info
#Region "Member Variables"
  ''' <summary>
  ''' Protected rather than Private, so a derived class writing these fields directly skips any
  ''' property override; the two paths must then be kept consistent by hand.
  ''' </summary>
  Protected _Num_harq As Int32
  Protected _Identificador_harq As String
  Protected _Empresa_harq As Nullable(Of Int16)
  Protected _Acao_harq As Byte
  Protected _Caminho_harq As String
  Protected _UsrCad_harq As String
  Protected _DataCad_harq As DateTime
  Protected _Origem_harq As Byte
#End Region
#Region "Constructors"
  Sub New()
  End Sub
  ''' <summary>
  ''' Goes through the properties, so Empresa_harq is always given a value here; only the empty
  ''' constructor leaves it unset.
  ''' </summary>
  Sub New(ByVal Num_harq As Int32, ByVal Identificador_harq As String, ByVal Empresa_harq As Int16, ByVal Acao_harq As Byte, ByVal Caminho_harq As String, ByVal UsrCad_harq As String, ByVal DataCad_harq As DateTime, ByVal Origem_harq As Byte)
    Me.Num_harq = Num_harq
    Me.Identificador_harq = Identificador_harq
    Me.Empresa_harq = Empresa_harq
    Me.Acao_harq = Acao_harq
    Me.Caminho_harq = Caminho_harq
    Me.UsrCad_harq = UsrCad_harq
    Me.DataCad_harq = DataCad_harq
    Me.Origem_harq = Origem_harq
  End Sub
#End Region
#Region "Campos"
  Public Overridable Property Num_harq() As Int32
    Get
      Return _Num_harq
    End Get
    Set(ByVal Value As Int32)
      _Num_harq = Value
    End Set
  End Property
  Public Overridable Property Identificador_harq() As String
    Get
      Return _Identificador_harq
    End Get
    Set(ByVal Value As String)
      _Identificador_harq = Value
    End Set
  End Property
  Public Overridable Property Empresa_harq() As Int16
    Get
      ' Throws InvalidOperationException while _Empresa_harq is empty; a derived class can test
      ' _Empresa_harq.HasValue first.
      Return _Empresa_harq.Value
    End Get
    Set(ByVal Value As Int16)
      _Empresa_harq = Value
    End Set
  End Property
  Public Overridable Property Acao_harq() As Byte
    Get
      Return _Acao_harq
    End Get
    Set(ByVal Value As Byte)
      _Acao_harq = Value
    End Set
  End Property
  Public Overridable Property Caminho_harq() As String
    Get
      Return _Caminho_harq
    End Get
    Set(ByVal Value As String)
      _Caminho_harq = Value
    End Set
  End Property
  Public Overridable Property UsrCad_harq() As String
    Get
      Return _UsrCad_harq
    End Get
    Set(ByVal Value As String)
      _UsrCad_harq = Value
    End Set
  End Property
  Public Overridable Property DataCad_harq() As DateTime
    Get
      Return _DataCad_harq
    End Get
    Set(ByVal Value As DateTime)
      _DataCad_harq = Value
    End Set
  End Property
  Public Overridable Property Origem_harq() As Byte
    Get
      Return _Origem_harq
    End Get
    Set(ByVal Value As Byte)
      _Origem_harq = Value
    End Set
  End Property
#End Region
#Region "Column Names"
  ''' <summary>
  ''' Built on the first call and reused for the lifetime of this object.
  ''' </summary>
  Public Function ColumnNames() As _HistoricoArquivoVinculado.HistoricoArquivoVinculadoColumnNames
    If (_columnNames Is Nothing) Then _columnNames = New _HistoricoArquivoVinculado.HistoricoArquivoVinculadoColumnNames()
    Return _columnNames
  End Function
  Private _columnNames As _HistoricoArquivoVinculado.HistoricoArquivoVinculadoColumnNames
#End Region
End Class
